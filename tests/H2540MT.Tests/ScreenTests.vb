Imports System.IO
Imports SalesGridLayout
Imports Xunit

''' <summary>Start, no data yet, F3/F13, F1, basis switch, keys, and the screen definition file.</summary>
<Collection("screen")>
Public Class ScreenTests
    Inherits ScreenTest

    <Fact>
    Public Sub Start_OpensWithHeadPanelDefaultsAndKeys()
        ' Gives staff 7 from the settings file a name for head panel slot 9.
        Sql("INSERT INTO TANTO VALUES (1, 7, '山田')")
        OnUi(Sub()
                 StartScreen()
                 Dim head = Ctl(Of cntHaedPanel.cntHeadPanel)("CntHP")
                 Assert.Equal("ファーストセラー", head.mcntHP_NAME(0))
                 Assert.Equal("H2540MT", head.mcntHP_NAME(1))
                 Assert.StartsWith("Ver ", head.mcntHP_NAME(2))
                 ' Slots 4, 6 and 8 must show 2, 3 and 7, the values ScreenTest writes into the
                 ' settings file.
                 Assert.Equal({"2", "3", "7", "山田"}, {head.mcntHP_NAME(4), head.mcntHP_NAME(6), head.mcntHP_NAME(8), head.mcntHP_NAME(9)})

                 ' txt指定日 and txt投入期間_T default to today, and txt投入期間_F to the first of this
                 ' month.
                 Assert.Equal(Format(Today, "yyyy/MM/dd"), Ctl(Of TextBox)("txt指定日").Text)
                 Assert.Equal(Format(Today, "yyyy/MM/01"), Ctl(Of TextBox)("txt投入期間_F").Text)
                 Assert.Equal(Format(Today, "yyyy/MM/dd"), Ctl(Of TextBox)("txt投入期間_T").Text)
                 Assert.Equal("1", Ctl(Of TextBox)("txt開始週").Text)
                 Assert.False(Ctl(Of TextBox)("txt開始週").Enabled)
                 Assert.Equal("0", Ctl(Of TextBox)("txtTanto").Text)
                 Assert.Equal("指定なし", Ctl(Of Label)("lblTantoNM").Text)
                 Assert.Equal("0件", Ctl(Of Label)("lbl選択件数_店舗").Text)
                 Assert.Equal("未設定", Ctl(Of Label)("lbl選択件数_売上数").Text)
                 Assert.Equal("PDF", Ctl(Of Label)("lblPrinter").Text)
                 Assert.Same(Ctl(Of TextBox)("txt指定日"), Form.ActiveControl)
                 Assert.Equal("指定日を設定してください。", FP.mcntFPstrMsg.Trim)

                 ' Collects which of the 24 function keys are enabled, and only these ten are
                 ' expected before any search.
                 Dim enabled = Enumerable.Range(1, 24).Where(Function(k) FP.mcntFPintF_FUNC(k)).ToArray
                 Assert.Equal({1, 3, 5, 6, 7, 8, 9, 12, 13, 17}, enabled)
                 Assert.Equal("実行", FP.mcntFPstrF_NAME(12))
             End Sub)
        ' Starting with no definition file must write one.
        Assert.True(File.Exists(DefinitionFile))
    End Sub

    <Fact>
    Public Sub ScreenDefinition_IsReadBackAndABrokenOneClosesWithMessage90()
        OnUi(Sub()
                 StartScreen()
                 Form.Close()
             End Sub)
        ' Rewrites the saved definition in Shift_JIS, swapping the title padded with three spaces
        ' for one with 改 and a single space. Both take 3 bytes in Shift_JIS, so the width is
        ' unchanged, and the restart must show the new title.
        File.WriteAllText(DefinitionFile, File.ReadAllText(DefinitionFile, Text.Encoding.GetEncoding("Shift_JIS")).Replace("ファーストセラー   ", "ファーストセラー改 "), Text.Encoding.GetEncoding("Shift_JIS"))
        OnUi(Sub()
                 StartScreen()
                 Assert.Equal("ファーストセラー改", Ctl(Of cntHaedPanel.cntHeadPanel)("CntHP").mcntHP_NAME(0))
                 Form.Close()
             End Sub)

        ' A file that is not valid XML must raise the message and leave the form closed or hidden.
        File.WriteAllText(DefinitionFile, "<broken")
        OnUi(Sub()
                 StartScreen()
                 Assert.Contains("画面定義ファイルが読み込めません。", Messages)
                 Assert.True(Form.IsDisposed OrElse Not Form.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub OutputKeys_BeforeASearch_AskForASearchFirst()
        OnUi(Sub()
                 StartScreen()
                 ' Each of keys 5 to 8 must raise the same message when nothing has been searched.
                 ' Pump(20) gives the message timer time to answer the last box.
                 For Each key As Integer In {5, 6, 7, 8}
                     Press(key)
                 Next
                 Pump(20)
             End Sub)
        Assert.Equal(4, Messages.Count)
        Assert.All(Messages, Sub(m) Assert.Equal("印刷するデータを検索してから行います。", m))
    End Sub

    <Fact>
    Public Sub F3_ResetsConditionsAndEmptiesGrid_F13_ClearsConditionsOnly()
        ' F13 clears the conditions but keeps the searched row. F3 then also empties the grid and
        ' gdtbMain and resets the date to today.
        AddProduct()
        OnUi(Sub()
                 StartAndSearch()
                 Assert.Equal(1, Grid.RowCount)
                 Type("txtTanto", "7")
                 Ctl(Of RadioButton)("rbn_投入日").Checked = True
                 ' Sets a maker condition directly in the global, so F13 can be seen to clear it.
                 gudt検索条件.strMAKER_CD = "10" : gudt検索条件.intmaker_Sel = 1
                 Press(13)
                 Assert.Equal(1, Grid.RowCount)
                 Assert.Equal("", gudt検索条件.strMAKER_CD)
                 Assert.Equal("0", Ctl(Of TextBox)("txtTanto").Text)
                 Assert.True(Ctl(Of RadioButton)("rbn_指定日").Checked)

                 Type("txt指定日", "2026/12/10")
                 Press(3)
                 Assert.Equal(0, Grid.RowCount)
                 Assert.Equal(0, gdtbMain.Rows.Count)
                 Assert.Equal(Format(Today, "yyyy/MM/dd"), Ctl(Of TextBox)("txt指定日").Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub F1_ClosesAndSavesStaffLevelAndLastCsvFolder()
        OnUi(Sub()
                 StartScreen()
                 ' F1 must write these globals back, with the staff number zero-padded to five
                 ' digits (42 becomes "00042").
                 glngIni担当者 = 42
                 gstrIniCSV_WRITE_PATHLast = "/tmp/last"
                 Press(1)
                 Assert.True(Form.IsDisposed OrElse Not Form.Visible)
             End Sub)
        Dim saved = File.ReadAllText(Path.Combine(AppDir, "INI", "初期設定.xml"))
        Assert.Contains("<Xml担当者>00042</Xml担当者>", saved)
        Assert.Contains("<Xml担当Level>1</Xml担当Level>", saved)
        Assert.Contains("<XmlCSV_WRITE_PATHLast>/tmp/last</XmlCSV_WRITE_PATHLast>", saved)
    End Sub

    <Fact>
    Public Sub BasisSwitch_EnablesWeekAndPeriodOnlyForIntroDateBasis()
        OnUi(Sub()
                 StartScreen()
                 ' These three fields are enabled only while rbn_投入日 is checked.
                 Dim fields = {"txt開始週", "txt投入期間_F", "txt投入期間_T"}
                 Ctl(Of RadioButton)("rbn_投入日").Checked = True
                 Assert.All(fields, Sub(n) Assert.True(Ctl(Of TextBox)(n).Enabled))
                 Ctl(Of RadioButton)("rbn_指定日").Checked = True
                 Assert.All(fields, Sub(n) Assert.False(Ctl(Of TextBox)(n).Enabled))
             End Sub)
    End Sub

    <Fact>
    Public Sub Keys_ShiftShowsSecondPage_UpDownMoveOn()
        OnUi(Sub()
                 StartScreen()
                 ' Holding Shift switches the key panel to its second page, which has a different
                 ' first caption, and releasing it returns to the first page.
                 KeyDown(Keys.ShiftKey)
                 Assert.Contains("クリア", FP.btn1.Text)
                 KeyUp(Keys.ShiftKey)
                 Assert.Contains("戻る", FP.btn1.Text)

                 ' Down moves focus away from txt指定日, and Up brings it back.
                 KeyDown(Keys.Down)
                 Pump()
                 Assert.NotSame(Ctl(Of TextBox)("txt指定日"), Form.ActiveControl)
                 KeyDown(Keys.Up)
                 Pump()
                 Assert.Same(Ctl(Of TextBox)("txt指定日"), Form.ActiveControl)
             End Sub)
    End Sub
End Class
