Imports SalesGridLayout
Imports Xunit

''' <summary>The 選択 buttons' dialogs list the masters and narrow the next F12.</summary>
Public Class SelectionTests
    Inherits ScreenTest

    ''' <summary>Two products, every code 1 for AB-1 and 2 for CD-2 (store, maker 1x, supplier 2x, ...), with the masters.</summary>
    Public Sub New()
        ' Each pass builds one product and its master rows: code 1 gives part AB-1 with maker 10
        ' and supplier 20, and code 2 gives part CD-2 with maker 11 and supplier 21.
        For code As Integer = 1 To 2
            Sql("INSERT INTO SYOHN (KAISYA, TENPO, CD, HINBAN, NM, DKIN, UKIN, TEIKA, UKINS, COLONO, SIZENO, MAKER, SIIRE, BUMON, KISETU, TANTO, CLASS, REPOT, SSDATE) " &
                $"VALUES (1, {code}, 490000000000{code}, '{If(code = 1, "AB-1", "CD-2")}', '品{code}', 500, 1000, 1000, 1000, 0, 0, {9 + code}, {19 + code}, {code}, {code}, 7, {code}, {code}, 20261118)")
            ' Each product also gets a SIIRE_J row, and the tests expect both products back when
            ' the screen searches with no selection.
            Sql($"INSERT INTO SIIRE_J VALUES (1, {code}, 490000000000{code}, 20261120, 10, 5000, 10000)")
            For Each master As String In {"TENPO", "BUMON"}
                Sql($"INSERT INTO {master} VALUES (1, {code}, '{master}{code}')")
            Next
            ' Maker and supplier codes are offset by 9 and 19 to match the product's MAKER and
            ' SIIRE columns, so each of these masters lists exactly two rows.
            Sql($"INSERT INTO MAKER VALUES (1, {9 + code}, 'メーカー{code}')")
            Sql($"INSERT INTO SIIRE VALUES (1, {19 + code}, '仕入先{code}')")
            ' Each of the name groups 3, 4 and 5 gets one entry per code, so the dialogs built
            ' from them also show two rows.
            For Each main As Integer In {3, 4, 5}
                Sql($"INSERT INTO SNAME VALUES (1, {main}, {code}, '名称{main}-{code}')")
            Next
        Next
    End Sub

    ''' <summary>Opens a 選択 dialog from its button, ticks the second row, and presses OK (or Cancel).</summary>
    Private Sub Pick(ByVal button As Button, Optional ByVal ok As Boolean = True)
        ' The handler is registered before the click because the dialog only appears from inside
        ' the click.
        Answer(Of Form)(Sub(d)
                            Dim list = Find(Of ListView)(d)
                            Assert.Equal(2, list.Items.Count)
                            ' Row 1 is code 2 (maker 11, part CD-2), which is why the narrowed
                            ' search in the tests returns only CD-2.
                            list.Items(1).Checked = True
                            If ok Then d.AcceptButton.PerformClick() Else d.CancelButton.PerformClick()
                        End Sub)
        button.PerformClick()
        ' Lets pending window messages run so the screen has applied the dialog's result before
        ' the caller asserts.
        Pump()
    End Sub

    <Fact>
    Public Sub EachSelectionDialog_TickedCodeShowsCountAndNarrowsSearch()
        Dim cases = {("btn選択_店舗", "lbl選択件数_店舗"), ("btn選択_メーカー", "lbl選択件数_メーカー"), ("btn選択_仕入先", "lbl選択件数_仕入先"),
                     ("btn選択_クラス", "lbl選択件数_クラス"), ("btn選択_レポート", "lbl選択件数_レポート"), ("btn選択_シーズン", "lbl選択件数_シーズン"),
                     ("btn選択_部門", "lbl選択件数_部門"), ("btn選択_品番", "lbl選択件数_品番")}
        OnUi(Sub()
                 StartScreen()
                 ' One screen serves every case, so each case must leave the selection empty again
                 ' for the next pass.
                 For Each c In cases
                     Type("txt指定日", "2026/12/10")
                     Press(12)
                     Assert.Equal(2, gdtbMain.Rows.Count)

                     Pick(Ctl(Of Button)(c.Item1))
                     Assert.Equal("1件", Ctl(Of Label)(c.Item2).Text)
                     Press(12)
                     ' The button name is the failure message, so a failing case names its dialog.
                     Assert.True({"CD-2"}.SequenceEqual(HinbanOrder()), c.Item1)
                     ' After Press(13) the count label reads 0件 again, which lets the next case
                     ' start with both rows.
                     Press(13)
                     Assert.Equal("0件", Ctl(Of Label)(c.Item2).Text)
                 Next
             End Sub)
    End Sub

    <Fact>
    Public Sub Cancel_LeavesTheConditionAsItWas()
        OnUi(Sub()
                 StartScreen()
                 ' Cancelling the dialog must keep the label at 0件 and leave the search returning
                 ' both products.
                 Pick(Ctl(Of Button)("btn選択_メーカー"), ok:=False)
                 Assert.Equal("0件", Ctl(Of Label)("lbl選択件数_メーカー").Text)
                 Type("txt指定日", "2026/12/10")
                 Press(12)
                 Assert.Equal(2, gdtbMain.Rows.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub GroupField_HandsItsRangeToTheDepartmentAndSupplierDialogs()
        Dim sjis = Text.Encoding.GetEncoding("Shift_JIS")
        OnUi(Sub()
                 StartScreen()
                 ' The screen is closed so the definition file can be rewritten before the next
                 ' StartScreen reads it.
                 Form.Close()
             End Sub)
        ' Field 5 (分類) on, with the range 3 to 5; the department and supplier fields keep 0 to 9999 and more.
        Dim definitionText = IO.File.ReadAllText(DefinitionFile, sjis)
        ' Splitting on LF alone keeps any CR on the line, so the Replace below matches the
        ' original text exactly.
        Dim line = definitionText.Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains("<Xml分類>"))
        Dim fields = line.Split(","c)
        fields(2) = "0001" : fields(13) = "3" : fields(14) = "5"
        ' The file is written back in Shift_JIS, the same encoding it was read with.
        IO.File.WriteAllText(DefinitionFile, definitionText.Replace(line, String.Join(",", fields)), sjis)
        OnUi(Sub()
                 StartScreen()
                 For Each button As String In {"btn選択_部門", "btn選択_仕入先"}
                     ' Each dialog is cancelled straight away; the test checks only the range the
                     ' screen handed it.
                     Answer(Of Form)(Sub(d) d.CancelButton.PerformClick())
                     Ctl(Of Button)(button).PerformClick()
                     Pump()
                 Next
                 ' The range is read from the dialog instances after they have closed, so the
                 ' values must stay on those instances.
                 Assert.Equal({3, 5}, {gFrm部門選択.mintGroup_S, gFrm部門選択.mintGroup_E})
                 Assert.Equal({3, 5}, {gFrm仕入選択.mintGroup_S, gFrm仕入選択.mintGroup_E})
             End Sub)
    End Sub

    <Fact>
    Public Sub PartNumberDialog_ListsOnlyThePickedMakersPartNumbers()
        OnUi(Sub()
                 StartScreen()
                 ' Picking maker 11 leaves CD-2 as the only part number that should be offered.
                 Pick(Ctl(Of Button)("btn選択_メーカー"))
                 Answer(Of mFrm品番選択)(Sub(d)
                                          Dim list = Find(Of ListView)(d)
                                          Assert.Equal({"CD-2"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                                          d.CancelButton.PerformClick()
                                      End Sub)
                 ' No Pump is needed here, because the assertion runs inside the dialog handler
                 ' during the click.
                 Ctl(Of Button)("btn選択_品番").PerformClick()
             End Sub)
    End Sub
End Class
