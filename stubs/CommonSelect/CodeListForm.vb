' Stand-in for the maker's shared selection dialogs: the code + name list form they all build on.
Imports Oracle.DataAccess.Client

Namespace CommonSelect

    ''' <summary>One listed row: code, name and (after OK) whether it was ticked.</summary>
    Public Class CodeRow
        Public Code As Long
        Public Name As String
        Public Ticked As Boolean
    End Class

    ''' <summary>Code, name and tick; the result row of the 季節・仕入先・メーカー dialogs.</summary>
    Public Structure CD_SETDef
        Public intCd As Integer
        Public strNM As String
        Public blnSEL As Boolean
    End Structure

    ''' <summary>
    ''' A dialog listing code + name rows of one master. The program keeps one instance and shows it
    ''' again and again, so the list is read afresh each time the form becomes visible.
    ''' Ticking (selection dialogs): Space (the list's own key) toggles a tick, Enter = OK returns every row
    ''' with its tick. Picking (master lookup): Enter or a double-click returns the selected row.
    ''' Esc or the close box returns nothing (mblnOutFlag False).
    ''' </summary>
    Public MustInherit Class CodeListForm
        Inherits Form

        Public gobjcommDB As clsCommDB.clsCommDB
        Public mstr名称 As String
        Public mblnOutFlag As Boolean

        Private ReadOnly mblnTick As Boolean
        Private ReadOnly lvwList As New ListView
        Private ReadOnly btnOK As New Button
        Private ReadOnly btnCancel As New Button

        Protected Sub New(ByVal blnTick As Boolean)
            mblnTick = blnTick

            With lvwList
                .Dock = DockStyle.Fill
                .View = View.Details
                .CheckBoxes = blnTick
                .MultiSelect = blnTick
                .FullRowSelect = True
                .GridLines = True
                .HideSelection = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .Columns.Add("コード", 90)
                .Columns.Add("名称", 320)
            End With
            AddHandler lvwList.DoubleClick, AddressOf lvwList_DoubleClick

            Dim pnlButtons As New FlowLayoutPanel With {
                .Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(4)}
            subAddButton(pnlButtons, btnCancel, "キャンセル", AddressOf btnCancel_Click)
            subAddButton(pnlButtons, btnOK, If(blnTick, "OK", "選択"), AddressOf btnOK_Click)

            Controls.Add(lvwList)
            Controls.Add(pnlButtons)
            AcceptButton = btnOK
            CancelButton = btnCancel
            ClientSize = New Size(440, 440)
            MinimumSize = New Size(360, 240)
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
        End Sub

#Region "派生クラスが決めるもの"
        ''' <summary>Reads the rows to list (columns CD and NM).</summary>
        Protected MustOverride Function fncReadRows() As List(Of CodeRow)

        ''' <summary>Codes ticked by the previous pick.</summary>
        Protected Overridable Function fncPrevious() As IEnumerable(Of Long)
            Return Enumerable.Empty(Of Long)()
        End Function

        ''' <summary>Takes the result: every listed row (ticking) or the picked row (picking).</summary>
        Protected MustOverride Sub subStore(ByVal rows As List(Of CodeRow))

        Protected Overridable Function fncCaption() As String
            Return mstr名称
        End Function

        Protected Overridable Function fncKaisya() As Integer
            Return CInt(gobjcommDB.Xml初期設定.Xml会社)
        End Function
#End Region

#Region "DB"
        ''' <summary>
        ''' Runs a query with :KAISYA, :CD_S and :CD_E bound. An end of 0 or below the start means
        ''' no upper limit.
        ''' </summary>
        Protected Function fncReadRange(ByVal strSQL As String, ByVal lngS As Long, ByVal lngE As Long) As List(Of CodeRow)
            If lngE <= 0 OrElse lngE < lngS Then lngE = Integer.MaxValue
            Dim cmd As New OracleCommand(strSQL, gobjcommDB.mcnnMate)
            cmd.BindByName = True
            cmd.Parameters.Add(New OracleParameter("KAISYA", fncKaisya()))
            cmd.Parameters.Add(New OracleParameter("CD_S", lngS))
            cmd.Parameters.Add(New OracleParameter("CD_E", lngE))

            Dim rows As New List(Of CodeRow)
            Dim rdr As OracleDataReader = cmd.ExecuteReader()
            Try
                While rdr.Read()
                    rows.Add(New CodeRow With {
                        .Code = CLng(rdr.Item("CD")),
                        .Name = If(IsDBNull(rdr.Item("NM")), "", CStr(rdr.Item("NM")).Trim())})
                End While
            Finally
                rdr.Close()
            End Try
            Return rows
        End Function
#End Region

#Region "画面"
        Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible Then subFill()
        End Sub

        Private Sub subFill()
            mblnOutFlag = False
            Text = fncCaption()
            Dim prev As New HashSet(Of Long)(If(fncPrevious(), Enumerable.Empty(Of Long)()))

            lvwList.BeginUpdate()
            lvwList.Items.Clear()
            Try
                For Each r As CodeRow In fncReadRows()
                    Dim itm As New ListViewItem(New String() {r.Code.ToString(), r.Name})
                    itm.Tag = r
                    itm.Checked = mblnTick AndAlso prev.Contains(r.Code)
                    lvwList.Items.Add(itm)
                Next
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                lvwList.EndUpdate()
            End Try

            If lvwList.Items.Count > 0 Then
                lvwList.Items(0).Selected = True
                lvwList.Items(0).Focused = True
            End If
            lvwList.Select()
        End Sub

        Private Sub subAddButton(ByVal pnl As Control, ByVal btn As Button, ByVal strText As String, ByVal handler As EventHandler)
            btn.Text = strText
            btn.Size = New Size(84, 28)
            AddHandler btn.Click, handler
            pnl.Controls.Add(btn)
        End Sub

        Private Sub lvwList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
            If Not mblnTick Then btnOK.PerformClick()
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim rows As New List(Of CodeRow)
            If mblnTick Then
                For Each itm As ListViewItem In lvwList.Items
                    Dim r As CodeRow = DirectCast(itm.Tag, CodeRow)
                    r.Ticked = itm.Checked
                    rows.Add(r)
                Next
            Else
                If lvwList.SelectedItems.Count = 0 Then Return
                rows.Add(DirectCast(lvwList.SelectedItems(0).Tag, CodeRow))
            End If
            subStore(rows)
            mblnOutFlag = True
            DialogResult = DialogResult.OK
            If Not Modal Then Close()
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
            mblnOutFlag = False
            DialogResult = DialogResult.Cancel
            If Not Modal Then Close()
        End Sub
#End Region

    End Class

End Namespace
