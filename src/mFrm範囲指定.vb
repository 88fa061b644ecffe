''' <summary>
''' 範囲指定画面の設定: 見出し、指定できる範囲(初期値の From・To)、ガイダンス。
''' </summary>
Public Class mFrm範囲指定Setting
    Public ReadOnly mstr見出し As String
    ''' <summary>
    ''' mlngMin is checked only against From and mlngMax only against To. Because From must not
    ''' exceed To, those two checks bound both values.
    ''' </summary>
    Public ReadOnly mlngMin As Long
    Public ReadOnly mlngMax As Long
    Public ReadOnly mstrガイダンス As String

    Public Sub New(ByVal str見出し As String, ByVal lngMin As Long, ByVal lngMax As Long, ByVal strガイダンス As String)
        ' The trimmed heading is used in the dialog title.
        mstr見出し = str見出し.Trim
        mlngMin = lngMin
        mlngMax = lngMax
        ' The trimmed guidance is shown above the inputs and again as the message when input is
        ' rejected.
        mstrガイダンス = strガイダンス.Trim
    End Sub
End Class

''' <summary>
''' From～To の範囲を入力する画面。範囲外や From > To はガイダンスを出して受け付けない。
''' </summary>
Public Class mFrm範囲指定
    Inherits Form

    Private ReadOnly mobjSetting As mFrm範囲指定Setting
    Private WithEvents txtFrom As New TextBox
    Private WithEvents txtTo As New TextBox
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    ''' <summary>
    ''' FromValue and ToValue start as the values passed in and change only on an accepted OK. A
    ''' cancelled dialog therefore returns the original range.
    ''' </summary>
    Public Property FromValue As Long
    Public Property ToValue As Long

    Public Sub New(ByVal objSetting As mFrm範囲指定Setting, ByVal lngFrom As Long, ByVal lngTo As Long)
        Dim lblGuide As New Label
        Dim lblTo As New Label

        mobjSetting = objSetting
        FromValue = lngFrom
        ToValue = lngTo

        Text = objSetting.mstr見出し & " 範囲指定"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(330, 110)

        lblGuide.Text = objSetting.mstrガイダンス
        lblGuide.Location = New Point(10, 10)
        lblGuide.AutoSize = True
        lblTo.Text = "～"
        lblTo.Location = New Point(118, 43)
        lblTo.AutoSize = True
        txtFrom.SetBounds(10, 40, 100, 22)
        txtTo.SetBounds(140, 40, 100, 22)
        ' The initial values are shown as given, without checking them against the range.
        txtFrom.Text = lngFrom.ToString
        txtTo.Text = lngTo.ToString
        txtFrom.TextAlign = HorizontalAlignment.Right
        txtTo.TextAlign = HorizontalAlignment.Right
        btnOK.Text = "OK"
        btnOK.SetBounds(160, 75, 75, 25)
        btnCancel.Text = "キャンセル"
        btnCancel.SetBounds(245, 75, 75, 25)
        btnCancel.DialogResult = DialogResult.Cancel
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {lblGuide, txtFrom, lblTo, txtTo, btnOK, btnCancel})
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim lngFrom, lngTo As Long
        ' Long.TryParse accepts surrounding spaces and a sign but no thousands separators. With a
        ' range of 1 to 999: "5" to "3" fails because From exceeds To, "0" to "10" fails the
        ' minimum, "1" to "1000" fails the maximum, and "1" to "999" is accepted.
        If Not Long.TryParse(txtFrom.Text, lngFrom) OrElse Not Long.TryParse(txtTo.Text, lngTo) _
            OrElse lngFrom < mobjSetting.mlngMin OrElse lngTo > mobjSetting.mlngMax OrElse lngFrom > lngTo Then
            MessageBox.Show(mobjSetting.mstrガイダンス, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Returning without setting DialogResult keeps the dialog open and puts the cursor
            ' back in From.
            txtFrom.Focus()
            Return
        End If
        FromValue = lngFrom
        ToValue = lngTo
        ' Setting DialogResult closes a dialog shown with ShowDialog.
        DialogResult = DialogResult.OK
    End Sub
End Class
