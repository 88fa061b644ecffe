Imports System.IO
Imports SalesGridLayout
Imports Xunit

''' <summary>CSV (F8), PDF (F7), print (F6), detail print (F5), after a search.</summary>
Public Class OutputTests
    Inherits ScreenTest

    ''' <summary>
    ''' Seeds two products and one URIAGE_J row for code 4900000000011, so the searched grid holds
    ''' one product with sales and one (CD-2) with none.
    ''' </summary>
    Public Sub New()
        AddProduct()
        AddProduct(4900000000028, "CD-2")
        Sql("INSERT INTO URIAGE_J VALUES (1, 1, 4900000000011, 20261208, 4, 2000, 3600)")
    End Sub

    ''' <summary>Answers the save dialog with a file name (Nothing: Cancel).</summary>
    Private Sub SaveAs(ByVal fileName As String)
        ' Must be called before the key press that opens the save dialog. It clicks Cancel when
        ' fileName is Nothing; otherwise it types the name into the combo box found by its
        ' prefilled text and clicks Save.
        Answer(Of Form)(Sub(d)
                            Dim buttons = d.Controls.OfType(Of Button)()
                            If fileName Is Nothing Then
                                buttons.First(Function(b) b.Text = "Cancel").PerformClick()
                                Return
                            End If
                            d.Controls.OfType(Of ComboBox)().First(Function(c) c.Text.StartsWith("ファーストセラー")).Text = fileName
                            buttons.First(Function(b) b.Text = "Save").PerformClick()
                        End Sub)
    End Sub

    ''' <summary>
    ''' Removes any leftover file from an earlier run, so a file found afterwards was written by
    ''' this test; File.Delete does not throw when the file is missing.
    ''' </summary>
    Private Shared Function TempFile(ByVal name As String) As String
        Dim file = Path.Combine(Path.GetTempPath(), name)
        IO.File.Delete(file)
        Return file
    End Function

    <Fact>
    Public Sub F8_WritesTitleHeaderAndRowsInGridOrder()
        Dim csv = TempFile("h2540mt_test.csv")
        OnUi(Sub()
                 StartAndSearch()
                 ClickHeader("URIAGE_KOSU")
                 ClickHeader("URIAGE_KOSU")
                 SaveAs(csv)
                 Press(8)
                 Assert.Equal(0, gobjCommDB.mintCSV_Write_Status)
             End Sub)
        Dim lines = File.ReadAllLines(csv, Text.Encoding.GetEncoding("Shift_JIS"))
        Assert.Equal(4, lines.Length)
        Assert.Equal("ファーストセラー(H2540MT)", lines(0))
        Assert.StartsWith("商品コード,品番,商品名 カラー サイズ,導入数,売上数,現在庫,消化率,週,", lines(1))
        Assert.StartsWith("4900000000028,CD-2,", lines(2))
        ' 10 introduced and 4 sold give 6 in stock and a sell-through of 4 / 10 = 40.0%.
        Assert.StartsWith("4900000000011,AB-1,シャツ  ,10,4,6,40.0%,当週,4,6,40.0%,", lines(3))
        Assert.EndsWith(",20,10,1,1,7,1,1", lines(3))
        ' After status 0, the folder of the picked file must also be stored as the last CSV
        ' folder.
        Assert.Equal(gstrIniCSV_WRITE_PATHLast, Path.GetDirectoryName(csv))
    End Sub

    <Fact>
    Public Sub F8_CancelAndWrongExtension_TellTheirMessages()
        Dim txt = TempFile("h2540mt_test.txt")
        OnUi(Sub()
                 StartAndSearch()
                 SaveAs(Nothing)
                 Press(8)
                 Assert.Equal(1, gobjCommDB.mintCSV_Write_Status)
                 SaveAs(txt)
                 Press(8)
                 Assert.Equal(2, gobjCommDB.mintCSV_Write_Status)
             End Sub)
        Assert.False(File.Exists(txt))
    End Sub

    <Fact>
    Public Sub F7_WritesAPdfOfTheRows()
        Dim pdf = TempFile("h2540mt_test.pdf")
        OnUi(Sub()
                 StartAndSearch()
                 SaveAs(pdf)
                 Press(7)
                 Pump(50)
             End Sub)
        Dim text = RunTool("pdftotext", pdf & " -")
        Assert.Contains("4900000000011", text)
        Assert.Contains("4900000000028", text)
    End Sub

    <Fact>
    Public Sub F6_PrintsOnTheDefaultPrinter()
        Dim outDir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim started = Now.AddSeconds(-1)
        OnUi(Sub()
                 StartAndSearch()
                 Press(6)
                 Pump(50)
             End Sub)
        Dim printed As FileInfo = Nothing
        While printed Is Nothing AndAlso Now < started.AddSeconds(40)
            Threading.Thread.Sleep(500)
            If Directory.Exists(outDir) Then printed = New DirectoryInfo(outDir).GetFiles("*.pdf").FirstOrDefault(Function(f) f.LastWriteTime >= started)
        End While
        Assert.True(printed IsNot Nothing, String.Join("/", Messages))
        Assert.Matches("Pages: +1\b", RunTool("pdfinfo", printed.FullName))
    End Sub

    <Fact>
    Public Sub F5_ShowsTheReportPagesInAViewer()
        Dim pages As Integer = 0
        OnUi(Sub()
                 StartAndSearch()
                 Answer(Of mFrmRptPrint)(Sub(d)
                                             Pump(20)
                                             pages = Find(Of GrapeCity.ActiveReports.Viewer.Win.Viewer)(d).Document.Pages.Count
                                             d.Close()
                                         End Sub)
                 Press(5)
             End Sub)
        Assert.Equal(1, pages)
    End Sub

    ''' <summary>
    ''' Reads all of standard output before WaitForExit, so a full pipe cannot stall the tool. The
    ''' tool must be found on the PATH.
    ''' </summary>
    Private Shared Function RunTool(ByVal tool As String, ByVal args As String) As String
        Dim info As New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            Dim output = p.StandardOutput.ReadToEnd
            p.WaitForExit()
            Return output
        End Using
    End Function
End Class
