Imports System.IO
Imports SalesGridLayout
Imports Xunit

''' <summary>Picture, detail screen, price change (F9), environment settings (F17), calendar.</summary>
Public Class RowActionTests
    Inherits ScreenTest

    ''' <summary>
    ''' Both products share the default part number "AB-1" and maker 10 but have different JAN
    ''' codes, which is why the detail screen test expects two grid rows.
    ''' </summary>
    Public Sub New()
        AddProduct()
        AddProduct(4900000000028)
    End Sub

    <Fact>
    Public Sub CurrentRowShowsItsPicture_ClickOpensTheViewer()
        Directory.CreateDirectory(Path.Combine(AppDir, "images", "10"))
        ' A solid red 300x200 picture gives a size to compare and a colour that one screen pixel
        ' can be checked against.
        Using picture As New Bitmap(300, 200), paint = Graphics.FromImage(picture)
            paint.Clear(Color.Red)
            picture.Save(Path.Combine(AppDir, "images", "10", "AB-1.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        Dim shown As Size
        Dim drawn As Color
        OnUi(Sub()
                 StartAndSearch()
                 Dim box = Ctl(Of PictureBox)("PictureBox1")
                 ' The picture box may be filled only after more message processing, so the loop
                 ' polls up to 50 Pump rounds. Each round is ten 10 ms sleeps, so this waits at
                 ' most about 5 seconds, and Image is still Nothing if that time runs out.
                 For i As Integer = 1 To 50
                     If box.Image IsNot Nothing Then Exit For
                     Pump()
                 Next
                 Assert.Equal(New Size(300, 200), box.Image.Size)
                 ' The handler is registered before the click because the viewer opens modally and
                 ' the click call returns only once the viewer is closed.
                 Answer(Of ImageViewer)(Sub(d)
                                            shown = d.Image.Size
                                            Pump()
                                            Dim viewBox = Find(Of PictureBox)(d)
                                            ' Copying one screen pixel at the centre of the
                                            ' viewer's picture box checks what was actually
                                            ' painted, not just the Image property. The Pump
                                            ' before it gives the viewer time to paint.
                                            Using shot As New Bitmap(1, 1), screen = Graphics.FromImage(shot)
                                                screen.CopyFromScreen(viewBox.PointToScreen(New Point(viewBox.Width \ 2, viewBox.Height \ 2)), Point.Empty, shot.Size)
                                                drawn = shot.GetPixel(0, 0)
                                            End Using
                                            d.Close()
                                        End Sub)
                 ' OnClick is protected, so it is invoked by reflection to raise Click as a mouse
                 ' click would.
                 GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
             End Sub)
        Assert.Equal(New Size(300, 200), shown)
        ' JPEG is lossy and alters pure red slightly, so the check uses thresholds rather than
        ' exact equality.
        Assert.True(drawn.R > 200 AndAlso drawn.G < 60, "the viewer shows " & drawn.ToString)
    End Sub

    <Fact>
    Public Sub DoubleClickOnARow_OpensTheDetailScreenOfItsMakerAndPartNumber()
        Dim rows As Integer = 0
        OnUi(Sub()
                 StartAndSearch()
                 ' The double-click on row 0 must open the detail form for maker 10 and "AB-1".
                 ' Its grid row count is copied out and checked after OnUi returns.
                 Answer(Of H8410MT.frmH8410MT)(Sub(d)
                                                   Assert.Equal(10, d.mintMAKER)
                                                   Assert.Equal("AB-1", d.mstrHINBAN)
                                                   rows = Find(Of DataGridView)(d).Rows.Count
                                                   d.Close()
                                               End Sub)
                 ClickRow(0, twice:=True)
             End Sub)
        ' One row for each of the two seeded JAN codes under AB-1.
        Assert.Equal(2, rows)
    End Sub

    <Fact>
    Public Sub F9_StartsThePriceChangeWithMakerAndPartNumber_ScreenOffUntilItEnds()
        OnUi(Sub()
                 StartAndSearch()
                 Press(9)
                 ' The main form must be disabled while the external price change program runs.
                 Assert.False(Form.Enabled)
             End Sub)
        ' Finds the launched program by scanning every process's command line for "H8221MT.exe".
        ' First throws when none matches, which fails the test.
        Dim started = Process.GetProcesses().Select(Function(p) Tuple.Create(p, CommandLine(p))).First(Function(t) t.Item2.Contains("H8221MT.exe"))
        Assert.Contains("-maker 10 -hinban AB-1", started.Item2)
        ' Killing the process ends the price change, after which the form must enable itself
        ' again. The loop polls up to 100 Pump rounds, about 10 seconds of sleeps.
        started.Item1.Kill()
        OnUi(Sub()
                 For i As Integer = 1 To 100
                     If Form.Enabled Then Exit For
                     Pump()
                 Next
                 Assert.True(Form.Enabled)
             End Sub)
    End Sub

    ''' <summary>
    ''' Reads the command line from the Linux /proc file system, whose arguments are separated by
    ''' NUL characters.
    ''' </summary>
    Private Shared Function CommandLine(ByVal p As Process) As String
        Try
            ' Replacing the NULs with spaces gives one string in which "-maker 10 -hinban AB-1"
            ' can be matched. If the process has exited or /proc is absent, an IOException is
            ' raised and "" is returned.
            Return File.ReadAllText("/proc/" & p.Id & "/cmdline").Replace(ChrW(0), " ")
        Catch ex As IOException
            Return ""
        End Try
    End Function

    <Fact>
    Public Sub F17_SetsPrinterAndCsvFolder_UsedAtOnceAndKeptAfterRestart()
        OnUi(Sub()
                 StartScreen()
                 ' The settings dialog is answered by choosing printer "PDF", putting /tmp/csvdir
                 ' in its first TextBox and accepting.
                 Answer(Of frmH2540MT_設定)(Sub(d)
                                              Find(Of ComboBox)(d).SelectedItem = "PDF"
                                              d.Controls.OfType(Of TextBox)().First.Text = "/tmp/csvdir"
                                              d.AcceptButton.PerformClick()
                                          End Sub)
                 Press(17)
                 ' The new printer must reach the global and head panel slot 11 at once. F1 then
                 ' closes the screen, which ScreenTests shows saves the settings, and a fresh
                 ' StartScreen must read both values back.
                 Assert.Equal("PDF", gstrPrinterNm)
                 Assert.Equal("PDF", Ctl(Of cntHaedPanel.cntHeadPanel)("CntHP").mcntHP_NAME(11))
                 Press(1)
                 StartScreen()
                 Assert.Equal("PDF", gstrPrinterNm)
                 Assert.Equal("/tmp/csvdir", gstrIniCSV_WRITE_PATH)
             End Sub)
    End Sub

    <Fact>
    Public Sub Calendar_FromTheLabel_WritesThePickedDate()
        OnUi(Sub()
                 StartScreen()
                 ' Answer(Of Form) takes the first visible form other than the main one, here the
                 ' calendar opened by the label click. Enter confirms 2026/11/03, which must
                 ' appear in txt指定日 as yyyy/MM/dd.
                 Answer(Of Form)(Sub(d)
                                     Find(Of MonthCalendar)(d).SetDate(#11/3/2026#)
                                     GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d, {New KeyEventArgs(Keys.Enter)})
                                 End Sub)
                 GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Of Label)("lbl指定日"), {EventArgs.Empty})
                 Assert.Equal("2026/11/03", Ctl(Of TextBox)("txt指定日").Text)
             End Sub)
    End Sub
End Class
