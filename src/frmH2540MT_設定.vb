''' <summary>
''' 動作環境設定(F17): プリンター、CSV出力フォルダ(前回のフォルダを使うか)、PDF出力フォルダ。
''' OK でプリンターは画面定義に、フォルダは設定ファイルに保存し、すぐに使う。
''' </summary>
Public Class frmH2540MT_設定
    Inherits Form

    ''' <summary>
    ''' The first list entry is an empty string, so there is always a choice meaning "no named
    ''' printer". The preview and print form passes that empty name on.
    ''' </summary>
    Private WithEvents cboPrinter As New ComboBox
    Private WithEvents txtCSV As New TextBox
    Private WithEvents chkCSVLast As New CheckBox
    Private WithEvents txtPDF As New TextBox
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    Public Sub New()
        Text = "動作環境設定"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(480, 170)

        Dim intY As Integer = 12
        ' The empty caption keeps a blank label beside the checkbox, so the labels fall at Y = 15,
        ' 45, 75 and 105. These line up with the controls placed at Y = 12, 42, 72 and 102.
        For Each strCaption As String In {"プリンター:", "CSV出力先:", "", "PDF出力先:"}
            Controls.Add(New Label With {.Text = strCaption, .Location = New Point(10, intY + 3), .AutoSize = True})
            intY += 30
        Next
        cboPrinter.DropDownStyle = ComboBoxStyle.DropDownList
        cboPrinter.SetBounds(100, 12, 370, 22)
        cboPrinter.Items.Add("")
        For Each strPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cboPrinter.Items.Add(strPrinter)
        Next
        ' If the saved printer is no longer installed, its name is not among the items. The
        ' selection then falls back to the empty entry, so the list is never left with nothing
        ' selected.
        cboPrinter.SelectedItem = If(cboPrinter.Items.Contains(gstrPrinterNm), gstrPrinterNm, "")
        txtCSV.SetBounds(100, 42, 370, 22)
        txtCSV.Text = gstrIniCSV_WRITE_PATH
        chkCSVLast.Text = "前回のCSV出力先を使う"
        chkCSVLast.SetBounds(100, 72, 370, 22)
        ' The setting is held as an integer, and only the value 1 counts as ticked. Any other
        ' stored value shows the box unticked.
        chkCSVLast.Checked = (gintIniCSV_WRITE_Last = 1)
        txtPDF.SetBounds(100, 102, 370, 22)
        txtPDF.Text = gstrIniPDF_PATH
        btnOK.Text = "OK"
        btnOK.SetBounds(310, 135, 75, 25)
        btnCancel.Text = "キャンセル"
        btnCancel.SetBounds(395, 135, 75, 25)
        ' Cancel closes the dialog through its DialogResult and leaves every global untouched. OK
        ' has no DialogResult of its own, so its Click handler decides when the dialog closes.
        btnCancel.DialogResult = DialogResult.Cancel
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {cboPrinter, txtCSV, chkCSVLast, txtPDF, btnOK, btnCancel})
    End Sub

    ''' <summary>
    ''' The globals are set first and then copied into gobjCommDB.Xml初期設定. The "last folder" flag is
    ''' stored there as the string "1" or "0". Setting DialogResult last is what closes the modal
    ''' dialog.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        gstrIniCSV_WRITE_PATH = txtCSV.Text.Trim
        gintIniCSV_WRITE_Last = If(chkCSVLast.Checked, 1, 0)
        gstrIniPDF_PATH = txtPDF.Text.Trim
        With gobjCommDB.Xml初期設定
            .XmlCSV_WRITE_PATH = gstrIniCSV_WRITE_PATH
            .XmlCSV_WRITE_Last = gintIniCSV_WRITE_Last.ToString
            .XmlPDF_PATH = gstrIniPDF_PATH
        End With
        ' When no main form is found, the folder settings are still saved, but the chosen printer
        ' is not applied.
        Dim frmMain As frmH2540MT = fncMainForm()
        If frmMain IsNot Nothing Then
            ' The empty entry is passed as an empty string, not Nothing.
            frmMain.subプリンター設定(CStr(cboPrinter.SelectedItem))
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class
