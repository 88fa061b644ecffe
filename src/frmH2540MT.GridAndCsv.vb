' Supports the detail grid and the CSV export of frmH2540MT. A range dialog sets the
' sales-quantity search condition in gudt検索条件 and its set or unset label. Header clicks re-sort
' the shared gdtbMain table and bind it to the grid again. Selecting a row loads a JPEG into
' PictureBox1, and double-clicking a row opens frmH8410MT for that row. The export asks gobjCommDB
' for a target file, then writes a title line, the HeaderText row and one line per gdtbMain row,
' in that order, and it stops at the first failed write.
Imports System.Math
Imports GrapeCity.Win.MultiRow

Partial Public Class frmH2540MT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog opens with the current bounds lngUriKosu_F and lngUriKosu_T. intUriKosu_Sel
    ''' becomes 1 only after OK when either bound differs from the item's initial values; for
    ''' example, initial 0 to 99999 and an entry of 5 to 99999 give 1.
    ''' </summary>
    Private Sub btn選択_売上数_Click(sender As Object, e As EventArgs) Handles btn選択_売上数.Click

        Dim rsltVal As DialogResult

        Dim mRange As New mFrm範囲指定Setting(gudt項目Data(I項目.T_売上個数).mstrName,
                                              gudt項目Data(I項目.T_売上個数).mlngInitFrom,
                                              gudt項目Data(I項目.T_売上個数).mlngInitTo,
                                              gudt項目Data(I項目.T_売上個数).mstrMemo1)

        Dim frmRange As New mFrm範囲指定(mRange, gudt検索条件.lngUriKosu_F, gudt検索条件.lngUriKosu_T)

        rsltVal = frmRange.ShowDialog(Me)
        If rsltVal = Windows.Forms.DialogResult.OK Then
            '値の設定（どれかが初期値と異なっている場合 ⇒ 設定済にする）
            gudt検索条件.lngUriKosu_F = frmRange.FromValue
            gudt検索条件.lngUriKosu_T = frmRange.ToValue

            ' The comparison is against the initial values, not the previous ones, so putting both
            ' bounds back to their defaults returns the condition to 未設定.
            If gudt項目Data(I項目.T_売上個数).mlngInitFrom = gudt検索条件.lngUriKosu_F _
                AndAlso gudt項目Data(I項目.T_売上個数).mlngInitTo = gudt検索条件.lngUriKosu_T Then

                gudt検索条件.intUriKosu_Sel = 0
            Else
                gudt検索条件.intUriKosu_Sel = 1
            End If
        End If

        ' The label is refreshed even when the dialog was cancelled, so it always shows the stored
        ' selection flag.
        lbl選択件数_売上数.Text = If(gudt検索条件.intUriKosu_Sel = 0, "未設定", "設定済")


        CntFP.btn12.Focus()
    End Sub

    ''' <summary>
    ''' Only header clicks on a non-empty grid sort. Each click on the same header flips that
    ''' header's direction in mMEISAI_Order, keyed by its SortCellName. The sorted rows are copied
    ''' into a new table that replaces gdtbMain, so the table's own row order matches the display
    ''' and the CSV export writes rows in the same order.
    ''' </summary>
    Private Sub mrsMEISAI_CellClick(sender As Object, e As CellEventArgs) Handles mrsMEISAI.CellClick

        If e.Scope = CellScope.ColumnHeader AndAlso mrsMEISAI.RowCount > 0 Then

            ' TryCast yields Nothing for header cells that are not ColumnHeaderCell, and those
            ' clicks are ignored.
            Dim clickedHeader = TryCast(mrsMEISAI.ColumnHeaders(0).Cells(e.CellIndex), ColumnHeaderCell)

            If clickedHeader Is Nothing Then Return

            Dim sortView As DataView = gdtbMain.DefaultView
            ' Clone copies only the schema, giving an empty table with the same columns to receive
            ' the rows in sorted order.
            Dim dt_tmp As DataTable = gdtbMain.Clone

            Dim sortParamStr As String = ""
            Dim sortorderStr As String = ""

            sortParamStr = clickedHeader.SortCellName

            If sortParamStr = "" Then
                Exit Sub
            ElseIf sortParamStr = "CLAS" Then
                sortParamStr = "CLASS"
            End If

            sortParamStr = " " & sortParamStr & " "

            ' Any stored value other than "ASC" flips to "ASC", so a header with no stored
            ' direction sorts ascending on its first click.
            sortorderStr = mMEISAI_Order(clickedHeader.SortCellName)

            If sortorderStr = "ASC" Then
                sortorderStr = "DESC"
            Else
                sortorderStr = "ASC"
            End If

            mMEISAI_Order(clickedHeader.SortCellName) = sortorderStr
            sortorderStr = " " & sortorderStr & " "

            For Each headerCell As Cell In mrsMEISAI.ColumnHeaders(0).Cells
                headerCell.Style.BackColor = mintHeaderBackColor
            Next

            mrsMEISAI.DataSource = Nothing
            If 0 < mrsMEISAI.RowCount Then
                mrsMEISAI.RowCount = 0
            End If

            ' The expression is padded with spaces on both parts, for example " HINBAN " & " DESC
            ' " gives " HINBAN  DESC ".
            sortView.Sort = sortParamStr & sortorderStr

            ' Enumerating the view returns rows in the sorted order. ImportRow copies each row's
            ' values into dt_tmp in that sequence.
            For Each drv As DataRowView In sortView
                dt_tmp.ImportRow(drv.Row)
            Next

            ' Clearing is safe here because every row has already been copied into dt_tmp, which
            ' then becomes the shared table.
            gdtbMain.Clear()
            gdtbMain = dt_tmp

            mrsMEISAI.ColumnHeaders(0).Cells(e.CellIndex).Style.BackColor = Color.Peru
            mrsMEISAI.DataSource = gdtbMain
            'select１lineの色が消えるため、下記コード追加
            mrsMEISAI.Refresh()
        Else
            'クリックした列が明細の場合
            ' do nothing
        End If

    End Sub

    ''' <summary>
    ''' With no current row the picture is cleared. Otherwise the path is gstrImageUrl, then the
    ''' MAKER cell, a backslash and the HINBAN cell with ".jpg"; for example, a base of "X\", maker
    ''' 12 and part number "A1" give "X\12\A1.jpg".
    ''' </summary>
    Private Sub mrsMEISAI_SelectionChanged(sender As Object, e As EventArgs) Handles mrsMEISAI.SelectionChanged
        Dim mcmaker As Object

        If mrsMEISAI.CurrentRow Is Nothing Then
            '一覧カーソル行なしの場合
            PictureBox1.Image = Nothing
        Else
            Dim r As Row = mrsMEISAI.CurrentRow

            If gintSwitchMakerSiire = 0 Then
                mcmaker = r.Cells("MAKER").Value
            Else
                mcmaker = r.Cells("SIIRE").Value
            End If

            PictureBox1.ImageLocation =
                String.Format("{0}{1}\{2}.jpg", gstrImageUrl, r.Cells("MAKER").Value, r.Cells("HINBAN").Value)
        End If
    End Sub

    ''' <summary>
    ''' The viewer opens only when an image is loaded and it is not the PictureBox's ErrorImage, so
    ''' a path that failed to load opens nothing.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

        If PictureBox1.Image IsNot Nothing _
            AndAlso PictureBox1.Image.Equals(PictureBox1.ErrorImage) = False Then

            Dim viewer As New ImageViewer
            viewer.Image = PictureBox1.Image
            viewer.ShowDialog(Me)

        End If

    End Sub

    ''' <summary>
    ''' Double-clicking a data row opens frmH8410MT modally with the row's HINBAN. When
    ''' gintSwitchMakerSiire is 0 the MAKER code is passed, and otherwise the SIIRE code.
    ''' </summary>
    Private Sub mrsMEISAI_CellDoubleClick(sender As Object, e As CellEventArgs) Handles mrsMEISAI.CellDoubleClick

        If (e.Scope = CellScope.Row AndAlso mrsMEISAI.RowCount > 0) Then

            Dim targetRow As Row = mrsMEISAI.Rows(e.RowIndex)

            Dim strHINBAN = CType(targetRow.Cells("HINBAN").Value, String)
            Dim cmaker As Integer

            If gintSwitchMakerSiire = 0 Then
                cmaker = CType(targetRow.Cells("MAKER").Value, Integer)
            Else
                cmaker = CType(targetRow.Cells("SIIRE").Value, Integer)
            End If

            With New H8410MT.frmH8410MT
                .mintMAKER = cmaker
                .mstrHINBAN = strHINBAN
                .ShowDialog()
            End With
            ' Repaints this form after the modal form closes.
            Refresh()
        End If

    End Sub

#Region " ＣＳＶ書出処理 "

    ''' <summary>
    ''' Holds 38 titles in output order, including four repeated week groups of 週, 売上数, 在庫数 and 消化率.
    ''' fncCSV_Write_Item writes exactly these 38 fields in the same order, so any change here must
    ''' be matched there.
    ''' </summary>
    Public Shared ReadOnly HeaderText As New List(Of String) From {
        "商品コード", "品番", "商品名 カラー サイズ", "導入数", "売上数", "現在庫", "消化率",
        "週", "売上数", "在庫数", "消化率",
        "週", "売上数", "在庫数", "消化率",
        "週", "売上数", "在庫数", "消化率",
        "週", "売上数", "在庫数", "消化率", "投入日", "経過日数", "売変日", "売変単価", "当初売単価",
        "原単価", "売上金額", "粗利益", "仕入先", "メーカー", "部門", "シーズン", "バイヤー", "クラス", "ﾚﾎﾟｰﾄｺｰﾄﾞ"}

    ''' <summary>
    ''' Shows confirmation message 26, then prepares the dialog title, start folder and file name.
    ''' Full-width and half-width spaces are removed from gHeaderTitle, so "売上 分析" gives "売上分析_"
    ''' &amp; gstrPGMID &amp; ".csv". pfcCSV_Write_Main sets mintCSV_Write_Status, which picks one
    ''' of four message branches.
    ''' </summary>
    Private Sub subＣＳＶ書出処理()

        With gobjCommDB
            '--- 開始メッセージ設定
            If .FncGET_MSG(26, 26) Then         '選択された条件でＣＳＶ書出しを開始しますか？
                CntFP.mcntFPstrMsg = .mstrMsg_1
            End If
        End With
        CntFP.cntsubFP_Disp(5)

        gobjCommDB.mstrCSV_Write_Title = (Replace(Replace(gHeaderTitle, "　", ""), " ", "")) & "ＣＳＶ書出し"

        If gintIniCSV_WRITE_Last = 1 Then
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast
        Else
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH
        End If

        gobjCommDB.mstrCSV_Write_Name = (Replace(Replace(gHeaderTitle, "　", ""), " ", "")) & "_" & gstrPGMID & ".csv"

        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"

        gobjCommDB.pfcCSV_Write_Main()

        Select Case gobjCommDB.mintCSV_Write_Status
            Case 0                                  '正常
                ' The header is written before the details. When either write fails, that function
                ' has already shown message 20, so this branch shows nothing more and keeps the
                ' old last path.
                If (fncCSV_Write_Head()) Then         ' ヘッダー出力
                    If (fncCSV_Write_Item()) Then     ' 明細出力
                        'CSV書出し終了メッセージを出す
                        ' 書込みが正常に終了しました。

                        With gobjCommDB
                            '--- 開始メッセージ設定
                            If .FncGET_MSG(27, 27) Then         ' 書込みが正常に終了しました。
                                CntFP.mcntFPstrMsg = .mstrMsg_1

                            End If
                        End With
                        CntFP.cntsubFP_Disp(5)

                        gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path

                    End If
                End If

            Case 1                                  'キャンセル

                With gobjCommDB
                    '--- 開始メッセージ設定
                    If .FncGET_MSG(21, 21) Then         ' ＣＳＶ書出しをキャンセルしました。
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)

            Case 2                                  'ファイル指定不正

                With gobjCommDB
                    '--- 開始メッセージ設定
                    If .FncGET_MSG(22, 22) Then         ' ファイルの指定が不正です。
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)

            Case Else                               '異常

                With gobjCommDB
                    '--- 開始メッセージ設定
                    If .FncGET_MSG(20, 20) Then         ' ＣＳＶ書出しに失敗しました。
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)

        End Select

    End Sub

    ''' <summary>
    ''' The first line is the title with spaces removed, followed by gstrPGMID in parentheses and an
    ''' explicit vbCrLf. It is written with False as the second argument, and the column title row
    ''' follows it. The function returns True only when both writes succeed.
    ''' </summary>
    Private Function fncCSV_Write_Head() As Boolean

        Dim Write_Buffer As String = ""

        Write_Buffer = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(" & gstrPGMID & ")" & vbCrLf

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, Write_Buffer) Then        '書き込みPGM情報  項目名なし

            If fncCSV_Write_Title() Then
                fncCSV_Write_Head = True
            Else
                fncCSV_Write_Head = False
            End If

        Else
            With gobjCommDB
                '--- 開始メッセージ設定
                If .FncGET_MSG(20, 20) Then         ' ＣＳＶ書出しに失敗しました。
                    MsgBox(.mstrMsg_1)
                End If
            End With

            fncCSV_Write_Head = False

        End If

    End Function

    ''' <summary>
    ''' HeaderText is joined with plain commas and no quoting. Unlike the head line, no vbCrLf is
    ''' added here; it is written with True, like each detail line.
    ''' </summary>
    Private Function fncCSV_Write_Title() As Boolean

        Dim Write_Buffer As String = ""

        Write_Buffer = String.Join(",", HeaderText)

        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, Write_Buffer) Then        '書き込みPGM情報
            fncCSV_Write_Title = True
        Else
            With gobjCommDB
                '--- 開始メッセージ設定
                If .FncGET_MSG(20, 20) Then         ' ＣＳＶ書出しに失敗しました。
                    MsgBox(.mstrMsg_1)
                End If
            End With
            fncCSV_Write_Title = False

        End If

    End Function

    ''' <summary>
    ''' Sets the progress bar's total to the row count and advances it once per row, redrawing with
    ''' mode 6. Each DBNull field becomes empty and the fields are separated by commas.
    ''' </summary>
    Private Function fncCSV_Write_Item() As Boolean

        Dim lngPROC_CNT As Integer
        Dim Write_Buffer As String

        lngPROC_CNT = 0
        CntFP.mcntFPintPbar(0) = gdtbMain.Rows.Count      '分母の設定
        CntFP.mcntFPintPbar(1) = lngPROC_CNT
        ' The result starts as True. It stays True if every write succeeds, including when
        ' gdtbMain has no rows; the first failed write returns False and leaves the later rows
        ' unwritten.
        fncCSV_Write_Item = True

        For Each row As DataRow In gdtbMain.Rows

            lngPROC_CNT = lngPROC_CNT + 1
            CntFP.mcntFPintPbar(1) = lngPROC_CNT
            CntFP.cntsubFP_Disp(6)

            Write_Buffer = ""

            '商品コード
            If IsDBNull(row("JAN")) = False Then
                Write_Buffer = Write_Buffer & row("JAN").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '品番
            If IsDBNull(row("HINBAN")) = False Then
                Write_Buffer = Write_Buffer & row("HINBAN").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '品名
            If IsDBNull(row("JAN_NM")) = False Then
                Write_Buffer = Write_Buffer & row("JAN_NM").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '導入数
            If IsDBNull(row("SIIRE_KOSU")) = False Then
                Write_Buffer = Write_Buffer & row("SIIRE_KOSU").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '販売数
            If IsDBNull(row("URIAGE_KOSU")) = False Then
                Write_Buffer = Write_Buffer & row("URIAGE_KOSU").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '現在庫数
            If IsDBNull(row("ZAIKO_KOSU")) = False Then
                Write_Buffer = Write_Buffer & row("ZAIKO_KOSU").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '消化率
            If IsDBNull(row("SYOKARITU")) = False Then
                ' The "%" is added outside Format, so the value is not multiplied by 100; for
                ' example, 45.678 becomes "45.7%".
                Write_Buffer = Write_Buffer & Format(row("SYOKARITU"), "0.0") & "%"
            End If
            Write_Buffer = Write_Buffer & ","

            '週
            If IsDBNull(row("WEEK0")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK0").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週販売数
            If IsDBNull(row("WEEK0_URIAGE")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK0_URIAGE").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週在庫数
            If IsDBNull(row("WEEK0_ZAIKO")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK0_ZAIKO").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週消化率
            If IsDBNull(row("WEEK0_SYOKARITU")) = False Then
                Write_Buffer = Write_Buffer & Format(row("WEEK0_SYOKARITU"), "0.0") & "%"
            End If
            Write_Buffer = Write_Buffer & ","

            '週
            If IsDBNull(row("WEEK1")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK1").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週販売数
            If IsDBNull(row("WEEK1_URIAGE")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK1_URIAGE").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週在庫数
            If IsDBNull(row("WEEK1_ZAIKO")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK1_ZAIKO").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週消化率
            If IsDBNull(row("WEEK1_SYOKARITU")) = False Then
                Write_Buffer = Write_Buffer & Format(row("WEEK1_SYOKARITU"), "0.0") & "%"
            End If
            Write_Buffer = Write_Buffer & ","

            '週
            If IsDBNull(row("WEEK2")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK2").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週販売数
            If IsDBNull(row("WEEK2_URIAGE")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK2_URIAGE").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週在庫数
            If IsDBNull(row("WEEK2_ZAIKO")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK2_ZAIKO").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週消化率
            If IsDBNull(row("WEEK2_SYOKARITU")) = False Then
                Write_Buffer = Write_Buffer & Format(row("WEEK2_SYOKARITU"), "0.0") & "%"
            End If
            Write_Buffer = Write_Buffer & ","

            '週
            If IsDBNull(row("WEEK3")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK3").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週販売数
            If IsDBNull(row("WEEK3_URIAGE")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK3_URIAGE").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週在庫数
            If IsDBNull(row("WEEK3_ZAIKO")) = False Then
                Write_Buffer = Write_Buffer & row("WEEK3_ZAIKO").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '週消化率
            If IsDBNull(row("WEEK3_SYOKARITU")) = False Then
                Write_Buffer = Write_Buffer & Format(row("WEEK3_SYOKARITU"), "0.0") & "%"
            End If
            Write_Buffer = Write_Buffer & ","

            '投入日
            If IsDBNull(row("TONYUBI")) = False Then
                Write_Buffer = Write_Buffer & Format(row("TONYUBI"), "yyyy/MM/dd")
            End If
            Write_Buffer = Write_Buffer & ","

            '経過日数
            If IsDBNull(row("ZAIRYU_NISSU")) = False Then
                Write_Buffer = Write_Buffer & row("ZAIRYU_NISSU").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '売変日
            If IsDBNull(row("BAIHENBI")) = False Then
                Write_Buffer = Write_Buffer & Format(row("BAIHENBI"), "yyyy/MM/dd")
            End If
            Write_Buffer = Write_Buffer & ","

            '売変単価
            If IsDBNull(row("BAIHEN_UKIN")) = False Then
                Write_Buffer = Write_Buffer & row("BAIHEN_UKIN").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '当初売単価
            If IsDBNull(row("TOSYO_UKIN")) = False Then
                Write_Buffer = Write_Buffer & row("TOSYO_UKIN").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '原単価
            If IsDBNull(row("DKIN")) = False Then
                Write_Buffer = Write_Buffer & row("DKIN").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '売上金額
            If IsDBNull(row("URIAGE_KINGAKU")) = False Then
                Write_Buffer = Write_Buffer & row("URIAGE_KINGAKU").ToString
            End If
            Write_Buffer = Write_Buffer & ","

            '粗利益
            If IsDBNull(row("ARARIEKI")) = False Then
                ' No comma follows ARARIEKI. Each of the seven remaining fields adds its own comma
                ' before it, so a line has 37 commas and no trailing comma.
                Write_Buffer = Write_Buffer & row("ARARIEKI").ToString
            End If

            '仕入先
            Write_Buffer = Write_Buffer & "," & RowItemToString(row("SIIRE"))

            'メーカー
            Write_Buffer = Write_Buffer & "," & RowItemToString(row("MAKER"))

            '部門
            Write_Buffer = Write_Buffer & "," & RowItemToString(row("BUMON"))

            'シーズン
            Write_Buffer = Write_Buffer & "," & RowItemToString(row("KISETU"))

            'バイヤー
            Write_Buffer = Write_Buffer & "," & RowItemToString(row("TANTO"))

            'クラス
            Write_Buffer = Write_Buffer & "," & RowItemToString(row("CLASS"))

            'レポートコード
            Write_Buffer = Write_Buffer & "," & RowItemToString(row("REPORT"))

            ' The success branch is empty. On failure, message 20 is shown in a message box and
            ' the export stops.
            If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, True, Write_Buffer) Then        '書き込みPGM情報

            Else
                With gobjCommDB
                    '--- 開始メッセージ設定
                    If .FncGET_MSG(20, 20) Then         ' ＣＳＶ書出しに失敗しました。
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                Return False
            End If

        Next

    End Function

    ''' <summary>
    ''' Applies the same rule as the inline IsDBNull checks: DBNull becomes an empty string and any
    ''' other value uses its ToString.
    ''' </summary>
    Private Function RowItemToString(ByVal obj As Object) As String
        If IsDBNull(obj) Then
            Return String.Empty
        Else
            Return obj.ToString
        End If
    End Function

#End Region

#Region "初期処理"
    ''' <summary>
    ''' Initialises the header panel and then fills slots 0 to 9 with the title, program ID, version
    ''' and the store, terminal and staff labels and values. Slot 11 is filled only when a printer
    ''' is configured.
    ''' </summary>
    Private Sub subInit_HeadPanel()

        With CntHP
            .mcntHP_Init()

            .mcntHP_NAME(0) = ModH2540MT_Main.gHeaderTitle
            .mcntHP_NAME(1) = ModH2540MT_Main.gstrPGMID
            .mcntHP_NAME(2) = ModH2540MT_Main.gstrVER


            .mcntHP_NAME(3) = "店舗番号:"
            ' The "####0" format removes leading zeros but keeps a single zero, so 0 shows "0" and
            ' 42 shows "42".
            .mcntHP_NAME(4) = Format(gintIni店舗, "####0")
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = Format(gintIni端末, "####0")
            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = Format(glngIni担当者, "####0")
            .mcntHP_NAME(9) = gFnc担当名称取得(glngIni担当者)

            ' The printer name is shown only when its trimmed value is non-empty, but the value
            ' written is the untrimmed one.
            If Len(mXml画面定義.Xmlプリンター.Trim()) > 0 Then
                .mcntHP_NAME(11) = mXml画面定義.Xmlプリンター
            End If
        End With
    End Sub
#End Region

End Class
