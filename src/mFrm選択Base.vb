Imports Oracle.DataAccess.Client

''' <summary>
''' The tickable code + name list shared by this program's own selection dialogs (クラス・レポート・品番).
''' The derived dialog reads the rows, says which codes were ticked before and takes the result;
''' this form shows them; Space (the list's own key) toggles a tick, Enter = OK, Esc = Cancel.
''' OK sets mblnOutFlag True and hands every listed row with its tick to subStore; Cancel or the
''' close box leaves mblnOutFlag False and the members as they were.
''' </summary>
Public MustInherit Class mFrm選択Base
    Inherits Form

    Public mstr名称 As String
    Public mblnOutFlag As Boolean

    ''' <summary>One listed row: code (as text), name and, after OK, its tick.</summary>
    Protected Class 選択Row
        Public Code As String
        Public Name As String
        Public Ticked As Boolean
    End Class

    Private ReadOnly lvwList As New ListView
    Private ReadOnly btnOK As New Button
    Private ReadOnly btnCancel As New Button

    Protected Sub New()
        With lvwList
            .Dock = DockStyle.Fill
            .View = View.Details
            .CheckBoxes = True
            .FullRowSelect = True
            .GridLines = True
            .HideSelection = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
            .Columns.Add("コード", 90)
            .Columns.Add("名称", 320)
        End With

        Dim pnlButtons As New FlowLayoutPanel With {
            .Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(4)}
        subAddButton(pnlButtons, btnCancel, "キャンセル", AddressOf btnCancel_Click)
        subAddButton(pnlButtons, btnOK, "OK", AddressOf btnOK_Click)
        subAddButton(pnlButtons, New Button, "全解除", Sub() subTickAll(False))
        subAddButton(pnlButtons, New Button, "全選択", Sub() subTickAll(True))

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

    ''' <summary>Reads the rows to list.</summary>
    Protected MustOverride Function fncReadRows() As List(Of 選択Row)

    ''' <summary>Codes ticked before (as text, matched with 選択Row.Code).</summary>
    Protected MustOverride Function fncPrevious() As IEnumerable(Of String)

    ''' <summary>Takes every listed row with its tick.</summary>
    Protected MustOverride Sub subStore(ByVal rows As List(Of 選択Row))

    ''' <summary>Runs a query on the program's connection with :KAISYA bound to the company and
    ''' the given parameters; reads columns CD and NM.</summary>
    Protected Function fncQuery(ByVal strSQL As String, ByVal ParamArray params() As OracleParameter) As List(Of 選択Row)
        Dim cmd As New OracleCommand(strSQL, gobjCommDB.mcnnMate)
        cmd.BindByName = True
        cmd.Parameters.Add(New OracleParameter("KAISYA", gintIni会社))
        For Each prm As OracleParameter In params
            cmd.Parameters.Add(prm)
        Next

        Dim rows As New List(Of 選択Row)
        Dim rdr As OracleDataReader = cmd.ExecuteReader()
        Try
            While rdr.Read()
                rows.Add(New 選択Row With {
                    .Code = CStr(rdr.Item("CD")).Trim(),
                    .Name = If(IsDBNull(rdr.Item("NM")), "", CStr(rdr.Item("NM")).Trim())})
            End While
        Finally
            rdr.Close()
        End Try
        Return rows
    End Function

    ''' <summary>An end of 0 or below the start means no upper limit.</summary>
    Protected Shared Function fncRangeEnd(ByVal intS As Integer, ByVal intE As Integer) As Integer
        Return If(intE <= 0 OrElse intE < intS, Integer.MaxValue, intE)
    End Function

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        mblnOutFlag = False
        Text = mstr名称
        Dim prev As New HashSet(Of String)(If(fncPrevious(), Enumerable.Empty(Of String)()))

        lvwList.BeginUpdate()
        Try
            For Each r As 選択Row In fncReadRows()
                Dim itm As New ListViewItem(New String() {r.Code, r.Name})
                itm.Tag = r
                itm.Checked = prev.Contains(r.Code)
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

    Private Sub subTickAll(ByVal blnTick As Boolean)
        For Each itm As ListViewItem In lvwList.Items
            itm.Checked = blnTick
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim rows As New List(Of 選択Row)
        For Each itm As ListViewItem In lvwList.Items
            Dim r As 選択Row = DirectCast(itm.Tag, 選択Row)
            r.Ticked = itm.Checked
            rows.Add(r)
        Next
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

End Class
