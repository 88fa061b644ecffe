Imports Oracle.DataAccess.Client

''' <summary>
''' 選択画面(クラス・レポート・品番)の共通部: コードと名称の一覧にチェックを付けて選ぶ。
''' Space でチェック切替、Enter で OK、Esc でキャンセル。
''' OK: mblnOutFlag = True、全行をチェック付きで subStore に渡す。
''' キャンセル・閉じる: mblnOutFlag = False、メンバーはそのまま。
''' </summary>
Public MustInherit Class mFrm選択Base
    Inherits Form

    ''' <summary>
    ''' The caller sets mstr名称 before showing the form, and OnLoad uses it as the window title.
    ''' </summary>
    Public mstr名称 As String
    ''' <summary>
    ''' Reset to False in OnLoad and set to True only after subStore runs in OK. Closing with the
    ''' window's close box therefore reports False.
    ''' </summary>
    Public mblnOutFlag As Boolean

    ''' <summary>一覧の一行(コード・名称・OK 時のチェック)</summary>
    Protected Class 選択Row
        ''' <summary>
        ''' Holds the trimmed CD text. fncPrevious must return codes in exactly this form, because
        ''' they are matched by plain string equality.
        ''' </summary>
        Public strCd As String
        Public strNM As String
        Public blnSEL As Boolean
    End Class

    ''' <summary>
    ''' Space toggling a tick is the ListView's own behaviour when CheckBoxes is on, so no key
    ''' handler is needed.
    ''' </summary>
    Private ReadOnly lvwList As New ListView
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    Protected Sub New()
        Dim pnlButton As New FlowLayoutPanel

        lvwList.Dock = DockStyle.Fill
        lvwList.View = View.Details
        lvwList.CheckBoxes = True
        lvwList.FullRowSelect = True
        lvwList.GridLines = True
        ' Keeps the selected row highlighted while focus is on a button.
        lvwList.HideSelection = False
        lvwList.HeaderStyle = ColumnHeaderStyle.Nonclickable
        lvwList.Columns.Add("コード", 90)
        lvwList.Columns.Add("名称", 320)

        pnlButton.Dock = DockStyle.Bottom
        pnlButton.Height = 40
        ' With right-to-left flow, the Cancel button, added first, sits at the right edge and OK
        ' sits to its left.
        pnlButton.FlowDirection = FlowDirection.RightToLeft
        pnlButton.Padding = New Padding(4)
        btnCancel.Text = "キャンセル"
        btnCancel.Size = New Size(84, 28)
        btnOK.Text = "OK"
        btnOK.Size = New Size(84, 28)
        pnlButton.Controls.Add(btnCancel)
        pnlButton.Controls.Add(btnOK)

        Controls.Add(lvwList)
        Controls.Add(pnlButton)
        ' Enter fires OK and Esc fires Cancel from anywhere on the form, including inside the
        ' list.
        AcceptButton = btnOK
        CancelButton = btnCancel
        ClientSize = New Size(440, 440)
        MinimumSize = New Size(360, 240)
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
    End Sub

    ''' <summary>一覧に出す行を読む</summary>
    Protected MustOverride Function fncReadRows() As List(Of 選択Row)

    ''' <summary>前回チェックしたコード(選択Row.strCd と比べる)</summary>
    Protected MustOverride Function fncPrevious() As List(Of String)

    ''' <summary>一覧の全行をチェック付きで受け取る</summary>
    Protected MustOverride Sub subStore(ByVal lstRow As List(Of 選択Row))

    ''' <summary>SQL を実行し CD・NM 列を読む(:KAISYA は会社コード)</summary>
    Protected Function fncQuery(ByVal strSQL As String, ByVal ParamArray prmParam() As OracleParameter) As List(Of 選択Row)
        ' Uses gobjCommDB.mcnnMate as it is; this method neither opens nor closes the connection.
        Dim cmdSQL As New OracleCommand(strSQL, gobjCommDB.mcnnMate)
        Dim drwData As OracleDataReader
        Dim lstRow As New List(Of 選択Row)
        Dim objRow As 選択Row

        ' Binding by name matches :KAISYA and the subclass parameters by name rather than by the
        ' order they were added. The subclass SQL can therefore place them anywhere.
        cmdSQL.BindByName = True
        ' :KAISYA is always bound from gintIni会社, so each subclass query filters on it.
        cmdSQL.Parameters.Add(New OracleParameter("KAISYA", gintIni会社))
        For Each objParam As OracleParameter In prmParam
            cmdSQL.Parameters.Add(objParam)
        Next

        drwData = cmdSQL.ExecuteReader()
        Try
            While drwData.Read()
                objRow = New 選択Row
                ' Codes are trimmed so that padded values compare equal to the codes from
                ' fncPrevious.
                objRow.strCd = CStr(drwData.Item("CD")).Trim()
                ' A NULL name is shown as an empty string.
                If IsDBNull(drwData.Item("NM")) Then
                    objRow.strNM = ""
                Else
                    objRow.strNM = CStr(drwData.Item("NM")).Trim()
                End If
                lstRow.Add(objRow)
            End While
        Finally
            ' The reader is closed even when reading fails. The exception then reaches the Catch
            ' in OnLoad.
            drwData.Close()
        End Try
        Return lstRow
    End Function

    ''' <summary>終了が 0 以下か開始より小さいときは上限なし</summary>
    Protected Shared Function fncRangeEnd(ByVal intS As Integer, ByVal intE As Integer) As Integer
        ' For example: start 5 and end 9 gives 9; start 5 and end 3 gives Integer.MaxValue; start
        ' 5 and end 0 gives Integer.MaxValue.
        Return If(intE <= 0 OrElse intE < intS, Integer.MaxValue, intE)
    End Function

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Dim lstPrevious As List(Of String)
        Dim lviItem As ListViewItem

        MyBase.OnLoad(e)
        mblnOutFlag = False
        Text = mstr名称
        ' The previous codes are read before the rows, so each row can be ticked as it is added.
        lstPrevious = fncPrevious()

        ' BeginUpdate stops the list from redrawing for each row. The Finally block ends the
        ' update even if the query fails.
        lvwList.BeginUpdate()
        Try
            For Each objRow As 選択Row In fncReadRows()
                lviItem = New ListViewItem(New String() {objRow.strCd, objRow.strNM})
                lviItem.Tag = objRow
                lviItem.Checked = lstPrevious.Contains(objRow.strCd)
                lvwList.Items.Add(lviItem)
            Next
        Catch ex As Exception
            ' On a query error the message is shown, and the form stays open with whatever rows
            ' were added before the failure.
            MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            lvwList.EndUpdate()
        End Try

        If lvwList.Items.Count > 0 Then
            ' Selecting and focusing the first row lets Space tick it at once, without a click.
            lvwList.Items(0).Selected = True
            lvwList.Items(0).Focused = True
        End If
        lvwList.Select()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim lstRow As New List(Of 選択Row)
        Dim objRow As 選択Row

        For Each lviItem As ListViewItem In lvwList.Items
            ' Tag holds the same 選択Row that was listed, so the tick is written into that object
            ' before it is passed on.
            objRow = DirectCast(lviItem.Tag, 選択Row)
            objRow.blnSEL = lviItem.Checked
            lstRow.Add(objRow)
        Next
        ' subStore runs before the flag and DialogResult are set. The caller's fields are
        ' therefore updated by the time the dialog returns OK.
        subStore(lstRow)
        mblnOutFlag = True
        DialogResult = DialogResult.OK
        ' A modal dialog closes when DialogResult is set. When the form is shown modelessly, it
        ' has to be closed explicitly.
        If Not Modal Then Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Cancel never calls subStore, so the public selection fields keep their input values.
        mblnOutFlag = False
        DialogResult = DialogResult.Cancel
        If Not Modal Then Close()
    End Sub

End Class
