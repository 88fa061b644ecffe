Imports Oracle.DataAccess.Client

Partial Public Class frmH2540MT
    Inherits System.Windows.Forms.Form

    ''' <summary>検索SQLのバインド変数(:名前)</summary>
    Private mlstSQLParam As New List(Of OracleParameter)

#Region "検索条件"
    ''' <summary>
    ''' 画面の条件を gudt検索条件 に読み込む。日付の誤りはメッセージを出し、その項目にカーソルを置いて False。
    ''' </summary>
    Private Function fnc検索条件チェック() As Boolean
        ' The list is emptied first because every bind parameter the search SQL uses is added
        ' during this check and by the SQL builders, so values from the previous search never
        ' carry over.
        mlstSQLParam.Clear()

        With gudt検索条件
            .bln指定日基準 = rbn_指定日.Checked
            .bln商品コード単位 = rbn_商品コード.Checked
            .bln品番単位 = rbn_品番.Checked

            ' The specified date is checked on both bases, since the detail SQL uses it as the
            ' upper bound :D0 either way.
            If Not fnc日付チェック(txt指定日, .int指定日) Then Return False

            If .bln指定日基準 Then
                ' 0 to 99999999 spans every eight-digit yyyymmdd value, so the introduction period
                ' sets no limit on this basis.
                .int投入期間_F = 0
                .int投入期間_T = 99999999
            Else
                If Not fnc日付チェック(txt投入期間_F, .int投入期間_F) Then Return False
                If Not fnc日付チェック(txt投入期間_T, .int投入期間_T) Then Return False
                ' Both ends are yyyymmdd integers, so numeric order matches calendar order.
                If .int投入期間_F > .int投入期間_T Then
                    MessageBox.Show("投入期間の範囲が正しくありません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txt投入期間_F.Focus()
                    Return False
                End If
            End If
            .int開始週 = fncCheck_CInt(txt開始週.Text)

            .strMAKER2 = fncSQL_IN("SYH.MAKER", "MAKER", .strMAKER_CD, mlstSQLParam)
            .strSIIRE2 = fncSQL_IN("SYH.SIIRE", "SIIRE", .strSIIRE_CD, mlstSQLParam)
            .strKISETU2 = fncSQL_IN("SYH.KISETU", "KISETU", .strSEASON_CD, mlstSQLParam)
            .strBUMON2 = fncSQL_IN("SYH.BUMON", "BUMON", .strBUMON_CD, mlstSQLParam)
            .strCLASS = fncSQL_IN("SYH.CLASS", "CLASS", .strCLASS_CD, mlstSQLParam)
            .strREPORT = fncSQL_IN("SYH.REPOT", "REPOT", .strReportCode, mlstSQLParam)
            ' A buyer entry that converts to 0 is passed as an empty string.
            .strTANTO = fncSQL_IN("SYH.TANTO", "TANTO", If(fncCheck_CInt(txtTanto.Text) = 0, "", txtTanto.Text), mlstSQLParam)

            Dim lstHINBAN As New List(Of Object)
            ' When selection is off the list stays empty; otherwise only ticked codes are added,
            ' upper-cased.
            If .intHinban_Sel <> 0 Then
                For Each udtHinban As gudt品番_SETDef In .udtHINBAN_SET
                    If udtHinban.blnHSEL Then lstHINBAN.Add(udtHinban.strCd.ToUpper)
                Next
            End If
            .strHINBAN2 = fncSQL_IN("SYH.HINBAN", "HINBAN", lstHINBAN, mlstSQLParam)
        End With

        Return True
    End Function

    ''' <summary>
    ''' 日付項目(入力できる形は日付テキストボックスと同じ)を yyyymmdd に変換する。空や存在しない日付はメッセージを出して False。
    ''' </summary>
    Private Function fnc日付チェック(ByVal txtDate As TextBox, ByRef intDate As Integer) As Boolean
        Dim dtmDate As Date
        ' No format provider is given, so the current culture applies; empty text fails to parse
        ' and gets the same message as an invalid date.
        If Not Date.TryParseExact(txtDate.Text, {"yyyy/MM/dd", "yyyy/M/d", "yyyyMMdd"}, Nothing, Globalization.DateTimeStyles.None, dtmDate) Then
            ' The message text comes from the item entry indexed by the text box's Tag, so each
            ' date box needs a numeric Tag.
            MessageBox.Show(gudt項目Data(CInt(txtDate.Tag)).mstrMemo1.Trim, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtDate.Focus()
            Return False
        End If
        ' Single-digit month and day are zero-padded here, so every accepted input becomes eight
        ' digits.
        intDate = CInt(Format(dtmDate, "yyyyMMdd"))
        Return True
    End Function

    ''' <summary>
    ''' マスタ検索: 参照(Home)がそのマスタの項目で検索画面を開き、選ばれたコードを返して名称をラベルに書く。
    ''' 選ばれなければ -1。マスタが負のときは検索条件のクリア(F13)。
    ''' </summary>
    Private Function fnc検索ByMasterGet(ByVal intMaster As Integer, ByVal lblName As Label) As Long
        If intMaster < 0 Then
            subInit_Control()
            Return -1
        End If

        ' Only the first item whose mintHome matches opens its dialog; if none matches, the result
        ' rests on whatever mintHomeFlag already holds.
        For intTag As Integer = 1 To gudt項目Data.GetUpperBound(0)
            If gudt項目Data(intTag).mintHome = intMaster Then
                subHome_Key_Down(intTag)
                Exit For
            End If
        Next
        If mintHomeFlag <> 1 Then Return -1

        If lblName IsNot Nothing Then lblName.Text = mstrNm
        Return CLng(mstrCd)
    End Function

    Private Sub subSQLParam(ByVal strName As String, ByVal objValue As Object)
        ' A parameter with the same name is removed before the new one is added, so each name is
        ' held once and the last value wins; Exit For stops the enumeration right after the list
        ' is changed.
        For Each objParam As OracleParameter In mlstSQLParam
            If objParam.ParameterName = strName Then
                mlstSQLParam.Remove(objParam)
                Exit For
            End If
        Next
        mlstSQLParam.Add(New OracleParameter(strName, objValue))
    End Sub
#End Region

#Region "検索"
    ''' <summary>
    ''' 明細を読み直してグリッドに表示し、件数をファンクションパネルに出す。
    ''' </summary>
    Private Function fncデータ検索() As Boolean
        ' The grid is unbound while the table is cleared and refilled; after a failed fetch it
        ' stays unbound.
        mrsMEISAI.DataSource = Nothing
        gdtbMain.Clear()

        If Not fnc対象データ取得() Then
            MessageBox.Show("データの検索に失敗しました。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        mrsMEISAI.DataSource = gdtbMain
        ' An empty result still returns True; only the message differs.
        If gdtbMain.Rows.Count = 0 Then
            MessageBox.Show("該当するデータがありません。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            CntFP.mcntFPstrMsg = gdtbMain.Rows.Count & "件抽出しました。"
            CntFP.cntsubFP_Disp(5)
        End If
        Return True
    End Function
#End Region

#Region "SQL(週別集計)"
    ''' <summary>売上: 週別(URIn)と週末までの累計(URI9n)</summary>
    Private Function fncSQL_URIAGE_指定日基準() As String
        Return fncSQL_週集計(fncSQL_明細("URIAGE_J", ""), "URI", True)
    End Function

    ''' <summary>在庫: 週末時点の仕入累計－売上累計(ZAIn)</summary>
    Private Function fncSQL_ZAIKO_指定日基準() As String
        ' Purchase rows and sign-reversed sales rows are summed together, so purchases of 10 and
        ' sales of 3 give 10 + (-3) = 7 in stock.
        Return fncSQL_週集計(fncSQL_明細("SIIRE_J", "") & " UNION ALL " & fncSQL_明細("URIAGE_J", "-"), "ZAI", False)
    End Function

    ''' <summary>仕入: 週末までの累計(SIRn)</summary>
    Private Function fncSQL_SIIRE_指定日基準() As String
        Return fncSQL_週集計(fncSQL_明細("SIIRE_J", ""), "SIR", False)
    End Function

    '投入日基準も同じ集計(基準の違いは fncSQL_明細・fncSQL_週条件 が gudt検索条件 で分ける)
    Private Function fncSQL_URIAGE_投入日基準() As String
        Return fncSQL_URIAGE_指定日基準()
    End Function

    Private Function fncSQL_ZAIKO_投入日基準() As String
        Return fncSQL_ZAIKO_指定日基準()
    End Function

    Private Function fncSQL_SIIRE_投入日基準() As String
        Return fncSQL_SIIRE_指定日基準()
    End Function

    ''' <summary>検索対象の商品(WITH 句の名前)</summary>
    Private Function v_syohn() As String
        Return "V_SYOHN"
    End Function

    ''' <summary>
    ''' 売上・仕入の明細行(TENPO, JAN, SDATE, DD, KOSU, DKEI, UKEI)。DD は投入日からの日数(投入日基準のみ)。
    ''' strSign が "-" のとき数量・金額の符号を反転する。
    ''' </summary>
    Private Function fncSQL_明細(ByVal strTable As String, ByVal strSign As String) As String
        Dim strSQL As String
        ' Both parameters are registered on every call; when the stock query builds two detail
        ' queries, the replacement in subSQLParam keeps one of each.
        subSQLParam("KAISYA", gintIni会社)
        subSQLParam("D0", gudt検索条件.int指定日)
        If gudt検索条件.bln指定日基準 Then
            strSQL = " SELECT TENPO, JAN, SDATE, 0 AS DD"
            ' With strSign "-" the text becomes "-KOSU AS KOSU"; with an empty sign the columns
            ' pass unchanged.
            strSQL &= ", " & strSign & "KOSU AS KOSU, " & strSign & "DKEI AS DKEI, " & strSign & "UKEI AS UKEI" & vbNewLine
            strSQL &= "   FROM " & strTable & " WHERE KAISYA = :KAISYA AND SDATE <= :D0" & vbNewLine
        Else
            strSQL = " SELECT J.TENPO, J.JAN, J.SDATE" & vbNewLine
            ' SDATE and MIN_SSDATE are eight-digit numbers turned into dates through text, so a
            ' sale ten days after the earliest MIN_SSDATE for its code gets DD 10.
            strSQL &= "      , TO_DATE(CAST(J.SDATE AS VARCHAR(8)), 'YYYYMMDD') - TO_DATE(CAST(T.MIN_SSDATE AS VARCHAR(8)), 'YYYYMMDD') AS DD" & vbNewLine
            strSQL &= "      , " & strSign & "J.KOSU AS KOSU, " & strSign & "J.DKEI AS DKEI, " & strSign & "J.UKEI AS UKEI" & vbNewLine
            ' Grouping by CD gives one row per code, and the join drops detail rows whose JAN has
            ' no V_SYOHN entry.
            strSQL &= "   FROM " & strTable & " J, (SELECT CD, MIN(MIN_SSDATE) AS MIN_SSDATE FROM V_SYOHN GROUP BY CD) T" & vbNewLine
            strSQL &= "  WHERE J.KAISYA = :KAISYA AND J.SDATE <= :D0 AND J.JAN = T.CD" & vbNewLine
        End If
        Return strSQL
    End Function

    ''' <summary>
    ''' 明細行を店舗・JAN ごとに4週分集計する副問合せ。blnWeek のとき週別(項目n)と累計(項目9n)、
    ''' そうでなければ累計のみ(項目n)。数量・原価・売価(_KOSU, _DKEI, _UKEI)。
    ''' </summary>
    Private Function fncSQL_週集計(ByVal strSource As String, ByVal strItem As String, ByVal blnWeek As Boolean) As String
        ' MIN_SDATE is the earliest detail date per store and JAN among the source rows.
        Dim strSQL As String = " ( SELECT TENPO, JAN, MIN(SDATE) AS MIN_SDATE" & vbNewLine
        For intWeek As Integer = 0 To 3
            If blnWeek Then
                ' For week 1 of "URI" this yields URI1_KOSU, URI1_DKEI and URI1_UKEI for the week,
                ' and URI91_KOSU and the like for the running total.
                strSQL &= fncSQL_SUM(fncSQL_週条件(intWeek, False), strItem & intWeek)
                strSQL &= fncSQL_SUM(fncSQL_週条件(intWeek, True), strItem & "9" & intWeek)
            Else
                strSQL &= fncSQL_SUM(fncSQL_週条件(intWeek, True), strItem & intWeek)
            End If
        Next
        strSQL &= "   FROM ( " & strSource & " ) SRC GROUP BY TENPO, JAN ) "
        Return strSQL
    End Function

    Private Function fncSQL_SUM(ByVal strCondition As String, ByVal strName As String) As String
        Dim strSQL As String = ""
        For Each strColumn As String In {"KOSU", "DKEI", "UKEI"}
            ' The CASE returns 0 outside the condition instead of filtering rows, so all weeks and
            ' totals come from one pass over the same grouped rows.
            strSQL &= "      , SUM(CASE WHEN " & strCondition & " THEN " & strColumn & " ELSE 0 END) AS " & strName & "_" & strColumn & vbNewLine
        Next
        Return strSQL
    End Function

    ''' <summary>
    ''' 週 n(0 が当週・最新)の条件。blnTotal のときはその週の終わりまでの累計。
    ''' 指定日基準: 週 n は 指定日-7n-6 ～ 指定日-7n。
    ''' 投入日基準: 週3 が開始週 s、週2 が s+1、週1 が s+2、週0 が s+3 から指定日まで(DD = 投入日からの日数)。
    ''' </summary>
    Private Function fncSQL_週条件(ByVal intWeek As Integer, ByVal blnTotal As Boolean) As String
        With gudt検索条件
            If .bln指定日基準 Then
                ' The "0000/00/00" format adds slashes so CDate can parse the yyyymmdd integer;
                ' week n ends 7n days earlier, so week 1 covers 指定日-13 to 指定日-7.
                Dim dtmTo As Date = CDate(Format(.int指定日, "0000/00/00")).AddDays(-7 * intWeek)
                ' For week 0 this writes D0 with the same value fncSQL_明細 already registered.
                subSQLParam("D" & intWeek, CInt(Format(dtmTo, "yyyyMMdd")))
                subSQLParam("S" & intWeek, CInt(Format(dtmTo.AddDays(-6), "yyyyMMdd")))
                If blnTotal Then Return "SDATE <= :D" & intWeek
                Return "SDATE BETWEEN :S" & intWeek & " AND :D" & intWeek
            Else
                ' With start week s = 1, W0 to W3 are 21, 14, 7 and 0, so week 0 is DD 21 and up,
                ' week 1 DD 14 to 20, week 2 DD 7 to 13, week 3 DD 0 to 6.
                subSQLParam("W" & intWeek, 7 * (.int開始週 + 2 - intWeek))
                If blnTotal Then
                    If intWeek = 0 Then Return "1 = 1"
                    ' This refers to the previous week's W, which is registered only because
                    ' fncSQL_週集計 walks weeks from 0 upward; the week-0 total takes every source
                    ' row, already limited to dates up to :D0.
                    Return "DD < :W" & (intWeek - 1)
                End If
                If intWeek = 0 Then Return "DD >= :W0"
                Return "DD >= :W" & intWeek & " AND DD < :W" & (intWeek - 1)
            End If
        End With
    End Function
#End Region

End Class
