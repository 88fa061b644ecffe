Imports GrapeCity.ActiveReports.Viewer.Win
Imports GrapeCity.ActiveReports.Export.Pdf.Section

''' <summary>
''' 帳票の出力画面。開くと gdtbMain(今の行順)で rptH2540MT を作成し、gintPrintType に従って
''' 1:プレビュー表示(閉じるまで表示。ビューアの[印刷]で gstrPrinterNm に印刷)、
''' 2:gstrPrinterNm(空なら通常使うプリンター)に印刷して閉じる、
''' 3:gobjCommDB.mstrCSV_Write_File_Name にPDFを書き出して閉じる。
''' 作成中はメイン画面のFキーパネルの進捗バーを進める。
''' </summary>
Public Class mFrmRptPrint
    Inherits Form

    ''' <summary>
    ''' The viewer is created for every print type but added to the form only for preview.
    ''' FormClosed clears its Document in all cases.
    ''' </summary>
    Private ReadOnly mViewer As New Viewer() With {.Dock = DockStyle.Fill}
    Private ReadOnly mlblStatus As New Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Private mReport As rptH2540MT
    Private mMain As frmH2540MT
    ''' <summary>
    ''' Counts the detail rows formatted so far. It starts at 0 for each new instance of this form.
    ''' </summary>
    Private mintRowsDone As Integer

    Public Sub New()
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        KeyPreview = True
    End Sub

    Private Sub mFrmRptPrint_Load(sender As Object, e As EventArgs) Handles Me.Load
        mMain = fncMainForm()

        If gintPrintType = 1 Then
            Text = gHeaderTitle & " 明細印刷"
            Dim rctArea As Rectangle = Screen.FromControl(Me).WorkingArea
            ' The preview size is capped at the screen's working area. On a working area of 1024 x
            ' 728 the window becomes 1024 x 728; on a larger screen it is 1240 x 900.
            Size = New Size(Math.Min(1240, rctArea.Width), Math.Min(900, rctArea.Height))
            mViewer.PrinterName = gstrPrinterNm
            Controls.Add(mViewer)
        Else
            Text = gHeaderTitle
            FormBorderStyle = FormBorderStyle.FixedDialog
            ' With no control box, the user cannot close the status window. Shown closes it after
            ' printing or export finishes.
            ControlBox = False
            ClientSize = New Size(320, 90)
            mlblStatus.Text = If(gintPrintType = 3, "PDFを出力しています。", "印刷しています。")
            Controls.Add(mlblStatus)
        End If

        Try
            mReport = New rptH2540MT()
            mReport.DataSource = gdtbMain
            ' The handler is attached before Run, so every detail row formatted during Run
            ' advances the progress bar.
            AddHandler mReport.Detail.Format, AddressOf Detail_Format
            ' Resets the bar to 0 of the row count before the report starts.
            subProgress_Set(gdtbMain.Rows.Count, 0)
            mReport.Run()
            ' Only the preview needs the viewer to hold the document. Print and PDF use
            ' mReport.Document directly in Shown.
            If gintPrintType = 1 Then mViewer.Document = mReport.Document
        Catch ex As Exception
            MessageBox.Show("帳票を作成できませんでした。" & vbCrLf & ex.Message, gHeaderTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A Nothing report tells Shown that building failed, so it only closes the form.
            mReport = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Shown fires after the window first appears, so the status text is visible during the
    ''' blocking print or export. A working preview returns here and stays open. Every other case,
    ''' including a failed preview, ends in Close.
    ''' </summary>
    Private Sub mFrmRptPrint_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If gintPrintType = 1 AndAlso mReport IsNot Nothing Then Return

        If mReport IsNot Nothing Then
            ' Forces the status label to paint before Print or Export blocks the UI thread.
            Refresh()
            Try
                Select Case gintPrintType
                    Case 2
                        mReport.Document.Print(gstrPrinterNm)
                    Case 3
                        Dim objPdf As New PdfExport()
                        objPdf.Export(mReport.Document, gobjCommDB.mstrCSV_Write_File_Name)
                End Select
            Catch ex As Exception
                Dim strMsg As String = If(gintPrintType = 3, "PDFを出力できませんでした。", "印刷できませんでした。")
                MessageBox.Show(strMsg & vbCrLf & ex.Message, gHeaderTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        Close()
    End Sub

    'プレビューは Esc でも閉じる
    Private Sub mFrmRptPrint_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview, set in the constructor, lets the form see Esc before the viewer control
        ' takes it.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub mFrmRptPrint_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If mReport IsNot Nothing Then
            ' The document is detached from the viewer before the report is disposed, so the
            ' viewer is not left holding a disposed document.
            mViewer.Document = Nothing
            mReport.Dispose()
            mReport = Nothing
        End If
    End Sub

    '明細1行を作るたびに進捗バーを進める
    Private Sub Detail_Format(sender As Object, e As EventArgs)
        mintRowsDone += 1
        ' With 250 rows, the tenth detail row shows 10 of 250. The total is read again from
        ' gdtbMain on each call.
        subProgress_Set(gdtbMain.Rows.Count, mintRowsDone)
    End Sub

    '進捗バーに件数と済んだ件数を出す
    Private Sub subProgress_Set(ByVal intTotal As Integer, ByVal intDone As Integer)
        ' When no main form was found, progress updates are skipped without error.
        If mMain Is Nothing Then Return
        mMain.CntFP.mcntFPintPbar(0) = intTotal
        mMain.CntFP.mcntFPintPbar(1) = intDone
        mMain.CntFP.cntsubFP_Disp(6)
    End Sub

End Class
