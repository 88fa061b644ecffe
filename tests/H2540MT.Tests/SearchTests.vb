Imports SalesGridLayout
Imports Xunit

''' <summary>Search (F12), 売上数 range, buyer lookup, sort.</summary>
Public Class SearchTests
    Inherits ScreenTest

    ''' <summary>
    ''' Product AB-1 (intro 2026/11/18): bought 10 on 11/20 and 5 on 12/01, sold 2 on 11/25, 3 on 12/02, 4 on 12/08.
    ''' </summary>
    Private Sub AddSales()
        ' AddProduct already adds the first purchase of 10 on 20261120.
        AddProduct()
        Sql("INSERT INTO SIIRE_J VALUES (1, 1, 4900000000011, 20261201, 5, 2500, 5000)")
        Sql("INSERT INTO URIAGE_J VALUES (1, 1, 4900000000011, 20261125, 2, 1000, 2000)")
        Sql("INSERT INTO URIAGE_J VALUES (1, 1, 4900000000011, 20261202, 3, 1500, 3000)")
        Sql("INSERT INTO URIAGE_J VALUES (1, 1, 4900000000011, 20261208, 4, 2000, 3600)")
        Sql("INSERT INTO BAISJ_M2 VALUES (1, 1, 4900000000011, 20261205, 900, 0)")
    End Sub

    Private Function Row(ByVal i As Integer) As DataRow
        Return gdtbMain.Rows(i)
    End Function

    ''' <summary>
    ''' Returns week n's label, sales, stock and SYOKARITU columns as one array, so a whole week
    ''' compares in one Assert.Equal.
    ''' </summary>
    Private Shared Function Week(ByVal r As DataRow, ByVal n As Integer) As Object()
        Return {r("WEEK" & n), r("WEEK" & n & "_URIAGE"), r("WEEK" & n & "_ZAIKO"), r("WEEK" & n & "_SYOKARITU")}
    End Function

    <Fact>
    Public Sub F12_AsOfDate_PerProductCode_GivesWeeklyFigures()
        AddSales()
        OnUi(Sub() StartAndSearch())
        Assert.Equal(1, gdtbMain.Rows.Count)
        Dim r = Row(0)
        Assert.Equal(4900000000011L, r("JAN"))
        Assert.Equal("AB-1", r("HINBAN"))
        ' Bought 10+5=15 and sold 2+3+4=9, so stock is 15-9=6 and SYOKARITU is 9/15=60.
        Assert.Equal({15D, 9D, 6D, 60D}, {r("SIIRE_KOSU"), r("URIAGE_KOSU"), r("ZAIKO_KOSU"), r("SYOKARITU")})
        ' Weeks count back from 12/10 in seven-day steps, newest first. This week (12/04-12/10)
        ' holds the sale of 4.
        Assert.Equal({"当週", 4D, 6D, 60D}, Week(r, 0))
        ' Week 11/27-12/03 has the sale of 3. Stock is 15-5=10, and 5/15 gives 33.3, which fits
        ' cumulative sales over cumulative purchases.
        Assert.Equal({"1週前", 3D, 10D, 33.3D}, Week(r, 1))
        ' Week 11/20-11/26 has the sale of 2, with stock 10-2=8 and 2/10=20.
        Assert.Equal({"2週前", 2D, 8D, 20D}, Week(r, 2))
        ' Nothing was bought before 11/20, so stock is 0 and the rate is DBNull rather than a
        ' division by zero.
        Assert.Equal({"3週前", 0D, 0D, CObj(DBNull.Value)}, Week(r, 3))
        ' TONYUBI is the product's SSDATE 20261118. ZAIRYU_NISSU 22 counts 12 days to the end of
        ' November plus 10 days into December.
        Assert.Equal(#11/18/2026#, r("TONYUBI"))
        Assert.Equal(22L, r("ZAIRYU_NISSU"))
        Assert.Equal(#12/5/2026#, r("BAIHENBI"))
        ' URIAGE_KINGAKU is 2000+3000+3600=8600, and ARARIEKI is 8600-9×500=4100.
        Assert.Equal({500D, 1200D, 1000D, 8600D, 4100D}, {r("DKIN"), r("TOSYO_UKIN"), r("BAIHEN_UKIN"), r("URIAGE_KINGAKU"), r("ARARIEKI")})
        Assert.Equal(1, Grid.RowCount)
        Assert.Equal("AB-1", Grid.Rows(0).Cells("HINBAN").Value)
    End Sub

    <Fact>
    Public Sub F12_IntroDateBasis_PerPartNumber_CountsWeeksFromIntroAndKeepsToPeriod()
        AddSales()
        ' A second JAN under AB-1 joins the first when grouping by part number. ZZ-9, introduced
        ' 20261001, falls outside the 11/01-11/30 period and must be dropped.
        AddProduct(4900000000028, "AB-1", ssdate:=20261118)
        AddProduct(4900000000035, "ZZ-9", ssdate:=20261001)
        OnUi(Sub()
                 StartScreen()
                 Ctl(Of RadioButton)("rbn_投入日").Checked = True
                 Ctl(Of RadioButton)("rbn_品番").Checked = True
                 Type("txt指定日", "2026/12/10")
                 Type("txt投入期間_F", "2026/11/01")
                 Type("txt投入期間_T", "2026/11/30")
                 Type("txt開始週", "1")
                 Press(12)
             End Sub)
        Assert.Equal(1, gdtbMain.Rows.Count)
        Dim r = Row(0)
        Assert.Equal("AB-1", r("HINBAN"))
        ' Purchases are 15 from AddSales plus 10 for the second JAN, 25 in all. Sales are 9, so
        ' stock is 16.
        Assert.Equal({25D, 9D, 16D}, {r("SIIRE_KOSU"), r("URIAGE_KOSU"), r("ZAIKO_KOSU")})
        ' Weeks count from the 11/18 intro, newest first. Week 4 onward (12/16... no sales after
        ' 12/08) has 0 sold and rate 9/25=36. Week 3 (12/02-12/08) sold 7, with stock 16 and 36.
        ' Week 2 (11/25-12/01) sold 2 against 25 bought, giving stock 23 and 8. Week 1 bought 20
        ' and sold none.
        Assert.Equal({"4週～", 0D, 16D, 36D}, Week(r, 0))
        Assert.Equal({"3週目", 7D, 16D, 36D}, Week(r, 1))
        Assert.Equal({"2週目", 2D, 23D, 8D}, Week(r, 2))
        Assert.Equal({"1週目", 0D, 20D, 0D}, Week(r, 3))
    End Sub

    <Fact>
    Public Sub F12_BadConditions_ShowAMessageAndDoNotSearch()
        ' An empty date must keep focus on txt指定日. A period whose start (12/01) is after its end
        ' (11/01) must raise the second message, and neither press searches.
        AddSales()
        OnUi(Sub()
                 StartScreen()
                 Type("txt指定日", "")
                 Press(12)
                 Pump(20)
                 Assert.Same(Ctl(Of TextBox)("txt指定日"), Form.ActiveControl)

                 Type("txt指定日", "2026/12/10")
                 Ctl(Of RadioButton)("rbn_投入日").Checked = True
                 Type("txt投入期間_F", "2026/12/01")
                 Type("txt投入期間_T", "2026/11/01")
                 Press(12)
                 Pump(20)
             End Sub)
        Assert.Equal({"指定日を設定してください。", "投入期間の範囲が正しくありません。"}, Messages.Select(Function(m) m.Trim))
        Assert.Equal(0, gdtbMain.Rows.Count)
    End Sub

    <Fact>
    Public Sub SalesRange_SetInItsDialog_DropsRowsOutside()
        ' AB-1 sells 9 and CD-2 sells 1 by 12/10, so a lower bound of 5 keeps only AB-1.
        AddSales()
        AddProduct(4900000000028, "CD-2")
        Sql("INSERT INTO URIAGE_J VALUES (1, 1, 4900000000028, 20261209, 1, 500, 1000)")
        OnUi(Sub()
                 StartScreen()
                 Type("txt指定日", "2026/12/10")
                 Answer(Of mFrm範囲指定)(Sub(d)
                                          ' Only the first box, the lower bound, is filled.
                                          d.Controls.OfType(Of TextBox)().First.Text = "5"
                                          d.AcceptButton.PerformClick()
                                      End Sub)
                 Form.btn選択_売上数.PerformClick()
                 Assert.Equal("設定済", Ctl(Of Label)("lbl選択件数_売上数").Text)
                 Press(12)
             End Sub)
        Assert.Equal({"AB-1"}, gdtbMain.Rows.Cast(Of DataRow).Select(Function(r) r("HINBAN")))
    End Sub

    <Fact>
    Public Sub SalesRange_RefusesFromAboveTo()
        OnUi(Sub()
                 StartScreen()
                 Answer(Of mFrm範囲指定)(Sub(d)
                                          Dim boxes = d.Controls.OfType(Of TextBox)().ToArray
                                          ' A lower bound of 9 above an upper bound of 3 must be
                                          ' refused with one message, keep the dialog open and
                                          ' leave the label 未設定 after Cancel.
                                          boxes(0).Text = "9" : boxes(1).Text = "3"
                                          d.AcceptButton.PerformClick()
                                          Pump(20)
                                          Assert.True(d.Visible)
                                          d.CancelButton.PerformClick()
                                      End Sub)
                 Form.btn選択_売上数.PerformClick()
                 Assert.Equal("未設定", Ctl(Of Label)("lbl選択件数_売上数").Text)
             End Sub)
        Assert.Single(Messages)
    End Sub

    <Fact>
    Public Sub BuyerLookup_HomePicksFromMaster_TypedCodeShowsName_AndNarrowsSearch()
        AddSales()
        AddProduct(4900000000028, "CD-2")
        ' Moves CD-2 to staff 8, so picking 8 must narrow the search to CD-2 alone.
        Sql("UPDATE SYOHN SET TANTO = 8 WHERE CD = 4900000000028")
        Sql("INSERT INTO TANTO VALUES (1, 7, '山田'), (1, 8, '佐藤')")
        OnUi(Sub()
                 StartScreen()
                 Type("txt指定日", "2026/12/10")
                 Dim tanto = Ctl(Of TextBox)("txtTanto")
                 tanto.Focus()
                 Answer(Of FrmMs_Get.mFrmMs_Get)(Sub(d)
                                                     ' Item 1 is 8/佐藤 when the list follows the inserted
                                                     ' code order. Home on txtTanto opens the lookup.
                                                     Find(Of ListView)(d).Items(1).Selected = True
                                                     d.AcceptButton.PerformClick()
                                                 End Sub)
                 GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tanto, {New KeyEventArgs(Keys.Home)})
                 Assert.Equal("8", tanto.Text)
                 Assert.Equal("佐藤", Ctl(Of Label)("lblTantoNM").Text)
                 Press(12)
                 Assert.Equal({"CD-2"}, gdtbMain.Rows.Cast(Of DataRow).Select(Function(r) r("HINBAN")))

                 tanto.Text = "7"
                 GetType(Control).GetMethod("OnValidated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tanto, {EventArgs.Empty})
                 Assert.Equal("山田", Ctl(Of Label)("lblTantoNM").Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub BuyerList_TwoPicksInARow_FillCodeAndName_AndKeepTheComboWidth()
        Sql("INSERT INTO TANTO VALUES (1, 7, '山田'), (1, 8, '佐藤')")
        OnUi(Sub()
                 StartScreen()
                 Dim combo = Ctl(Of ComboBox)("cboTanto")
                 Dim width = combo.Width
                 Dim raise = Sub(handler As String) GetType(ComboBox).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {EventArgs.Empty})
                 For Each pick In {New String() {"8", "佐藤"}, New String() {"7", "山田"}}
                     raise("OnDropDown")
                     ' Index is the code minus 7, so "8" gives 1 and "7" gives 0, with the list in
                     ' code order.
                     combo.SelectedIndex = CInt(pick(0)) - 7
                     raise("OnSelectionChangeCommitted")
                     raise("OnDropDownClosed")
                     Assert.Equal(pick, {Ctl(Of TextBox)("txtTanto").Text, Ctl(Of Label)("lblTantoNM").Text})
                     Assert.Equal(width, combo.Width)
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub HeaderClick_SortsDescendingThenAscending()
        AddSales()
        AddProduct(4900000000028, "CD-2")
        Sql("INSERT INTO URIAGE_J VALUES (1, 1, 4900000000028, 20261209, 1, 500, 1000)")
        OnUi(Sub()
                 StartAndSearch()
                 ' AB-1 sold 9 and CD-2 sold 1, so the first click sorts descending (AB-1 first)
                 ' and the second ascending. The header is coloured Peru while sorted.
                 ClickHeader("URIAGE_KOSU")
                 Assert.Equal({"AB-1", "CD-2"}, HinbanOrder())
                 ClickHeader("URIAGE_KOSU")
                 Assert.Equal({"CD-2", "AB-1"}, HinbanOrder())
                 Assert.Equal(Color.Peru, HeaderCell("URIAGE_KOSU").Style.BackColor)
             End Sub)
    End Sub
End Class
