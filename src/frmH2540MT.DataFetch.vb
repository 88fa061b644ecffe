Option Explicit On

Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Imports Oracle.DataAccess.Client
Imports System.Drawing.Printing

Partial Public Class frmH2540MT
    Inherits System.Windows.Forms.Form

#Region "データ抽出"
    ''' <summary>
    ''' Builds one SQL statement from gudt検索条件 and the settings, runs it with the binds in
    ''' mlstSQLParam, and appends one gdtbMain row for each result row that passes the
    ''' sales-quantity filter. It returns False only when preparing or opening the reader throws,
    ''' which is logged and adds no rows; otherwise it returns True, even when the query returns no
    ''' rows.
    ''' </summary>
    Private Function fnc対象データ取得() As Boolean
        Dim blnRet As Boolean = True
        Dim cmdSQL As New OracleCommand
        Dim drwData As OracleDataReader
        ' The row number written to SEQ advances only for rows that are kept, so the kept rows are
        ' numbered 1, 2, 3 and so on with no gaps.
        Dim intSEQ As Integer = 0               '　SEQ
        Dim dtr表示 As DataRow
        Dim str検索条件1 As String = ""
        Dim strHINBAN As String = ""
        Dim str売上日 As String = ""
        Dim str在庫日 As String = ""
        Dim str仕入日 As String

        ' Holds each sell-through percentage before it is handed to the shared gobj共通4Out5in
        ' object.
        Dim decOpe As Decimal = 0          'Ope

        str仕入日 = ""
        decOpe = 0
        ' Chooses the builders for the sales, stock and purchase subqueries. Each returns
        ' derived-table text that is joined later as uri, zai and sir, and in 指定日基準 mode each must
        ' also expose MIN_SDATE, which the innermost LEAST reads.
        If gudt検索条件.bln指定日基準 = True Then
            str売上日 = fncSQL_URIAGE_指定日基準()
            str在庫日 = fncSQL_ZAIKO_指定日基準()
            str仕入日 = fncSQL_SIIRE_指定日基準()
        Else
            str売上日 = fncSQL_URIAGE_投入日基準()
            str在庫日 = fncSQL_ZAIKO_投入日基準()
            str仕入日 = fncSQL_SIIRE_投入日基準()
        End If

        str検索条件1 = ""

        ' The CTE gives each product row of the company a MIN_SSDATE: the smallest SSDATE for the
        ' same company and CD across all stores. Because 0 and NULL are treated as 99999999, they
        ' never win: stores holding 0, A and B, with A below B, all get A, and a CD whose every
        ' SSDATE is 0 or NULL gets 99999999.
        str検索条件1 &= " WITH V_SYOHN AS (                                               " & vbNewLine
        str検索条件1 &= " SELECT                                                          " & vbNewLine
        str検索条件1 &= "   SYH.*                                                         " & vbNewLine
        str検索条件1 &= "   , TARGET.MIN_SSDATE                                           " & vbNewLine
        str検索条件1 &= " FROM                                                            " & vbNewLine
        str検索条件1 &= "   SYOHN SYH                                                     " & vbNewLine
        str検索条件1 &= "   , (                                                           " & vbNewLine
        str検索条件1 &= "     SELECT                                                      " & vbNewLine
        str検索条件1 &= "       KAISYA                                                    " & vbNewLine
        str検索条件1 &= "       , TENPO                                                   " & vbNewLine
        str検索条件1 &= "       , CD                                                      " & vbNewLine
        str検索条件1 &= "       , MIN(                                                    " & vbNewLine
        str検索条件1 &= "         CASE                                                    " & vbNewLine
        str検索条件1 &= "           WHEN SSDATE = 0                                       " & vbNewLine
        str検索条件1 &= "           THEN 99999999                                         " & vbNewLine
        str検索条件1 &= "           WHEN SSDATE IS NULL                                   " & vbNewLine
        str検索条件1 &= "           THEN 99999999                                         " & vbNewLine
        str検索条件1 &= "           ELSE SSDATE                                           " & vbNewLine
        str検索条件1 &= "           END                                                   " & vbNewLine
        ' The partition is by company and CD only, not by store, so all stores of a product code
        ' share one date.
        str検索条件1 &= "       ) OVER (PARTITION BY KAISYA, CD) AS MIN_SSDATE            " & vbNewLine
        str検索条件1 &= "     FROM                                                        " & vbNewLine
        str検索条件1 &= "       SYOHN                                                     " & vbNewLine
        str検索条件1 &= "     WHERE                                                       " & vbNewLine
        str検索条件1 &= "       KAISYA  = " & gintIni会社 & vbNewLine
        str検索条件1 &= "   ) TARGET                                                      " & vbNewLine
        str検索条件1 &= " WHERE                                                           " & vbNewLine
        str検索条件1 &= "   SYH.KAISYA  =   " & gintIni会社 & vbNewLine
        ' The store filter applies only when a store selection exists. strTENPO_CD is pasted into
        ' IN( ) as text, so it must be a comma-separated list of numbers.
        If gudt検索条件.intTenpo_Sel <> 0 Then                         '     3.付帯() 
            str検索条件1 &= "   AND SYH.TENPO  IN(" & gudt検索条件.strTENPO_CD & ")" & vbNewLine
        End If

        ' These fragments are appended unchanged, and each is either empty or a complete AND
        ' clause. Any bind variable in them must be in mlstSQLParam, which is attached to the
        ' command later with BindByName.
        str検索条件1 &= gudt検索条件.strMAKER2      '       メーカー
        str検索条件1 &= gudt検索条件.strSIIRE2      '       仕入先
        str検索条件1 &= gudt検索条件.strKISETU2                  '       季節
        str検索条件1 &= gudt検索条件.strBUMON2                  '       部門
        str検索条件1 &= gudt検索条件.strHINBAN2                  '      品番
        str検索条件1 &= gudt検索条件.strTANTO                  '      担当
        str検索条件1 &= gudt検索条件.strCLASS           '      クラス
        str検索条件1 &= gudt検索条件.strREPORT                  '       レポート
        ' Ties each product row to its own CTE row for the same company, store and CD, so the row
        ' carries MIN_SSDATE with it.
        str検索条件1 &= "   AND SYH.KAISYA = TARGET.KAISYA                                " & vbNewLine
        str検索条件1 &= "   AND SYH.TENPO = TARGET.TENPO                                  " & vbNewLine
        str検索条件1 &= "   AND SYH.CD = TARGET.CD                                        " & vbNewLine
        ' BETWEEN includes both ends. A code with no real SSDATE carries 99999999, so it drops out
        ' unless int投入期間_T reaches that value.
        str検索条件1 &= "   AND TARGET.MIN_SSDATE BETWEEN " & gudt検索条件.int投入期間_F & " AND " & gudt検索条件.int投入期間_T & vbNewLine
        str検索条件1 &= " ) " & vbNewLine
        ' The grouped query is wrapped as tmp2 so that the final ORDER BY can use its column
        ' aliases, such as HINBAN and JAN.
        str検索条件1 &= "SELECT                                                           " & vbNewLine
        str検索条件1 &= "           tmp2.*                                                " & vbNewLine
        str検索条件1 &= "  FROM                                                           " & vbNewLine
        str検索条件1 &= "           (                                                     " & vbNewLine
        str検索条件1 &= "SELECT                                                           " & vbNewLine

        ' In item-number mode there is one output row per (MAKER, HINBAN) or (SIIRE, HINBAN) pair,
        ' depending on gintSwitchMakerSiire. The key column is selected as it is and the other one
        ' through MAX, which matches the GROUP BY built further down.
        If gudt検索条件.bln品番単位 = True Then
            str検索条件1 &= "           NVL(syh.HINBAN,' ')                AS  HINBAN     " & vbNewLine
            str検索条件1 &= "         , MAX(NVL(syh.NM,' '))               AS  HINBAN_NM  " & vbNewLine
            If gudt検索条件.bln指定日基準 = True Then
                ' In 指定日基準 mode this takes the earlier of the product's first-arrival date and the
                ' earliest transaction date from tmp, and whichever comes first becomes the 投入日.
                str検索条件1 &= "         , MIN(LEAST(syh.MIN_SSDATE, tmp.MIN_SDATE)) AS  MIN_SSDATE " & vbNewLine
            Else
                str検索条件1 &= "         , MIN(NVL(syh.MIN_SSDATE, 0))    AS  MIN_SSDATE " & vbNewLine
            End If
            If gintSwitchMakerSiire = 0 Then
                str検索条件1 &= "         , NVL(syh.MAKER,0)              AS  MAKER          " & vbNewLine
                str検索条件1 &= "         , MAX(NVL(syh.SIIRE,0))              AS  SIIRE          " & vbNewLine
            Else
                str検索条件1 &= "         , MAX(NVL(syh.MAKER,0))              AS  MAKER          " & vbNewLine
                str検索条件1 &= "         , NVL(syh.SIIRE,0)              AS  SIIRE          " & vbNewLine
            End If
        End If
        ' In product-code mode there is one output row per tmp.JAN, and the name, item number,
        ' prices, color, size, maker and supplier are each taken by MAX over that code's store
        ' rows.
        If gudt検索条件.bln商品コード単位 = True Then
            str検索条件1 &= "           tmp.JAN                            AS  JAN        " & vbNewLine
            str検索条件1 &= "         , MAX(NVL(syh.NM,' '))               AS  JAN_NM     " & vbNewLine
            str検索条件1 &= "         , MAX(NVL(syh.HINBAN,' '))           AS  HINBAN     " & vbNewLine
            If gudt検索条件.bln指定日基準 = True Then
                str検索条件1 &= "         , MIN(LEAST(syh.MIN_SSDATE, tmp.MIN_SDATE)) AS  MIN_SSDATE " & vbNewLine
            Else
                str検索条件1 &= "         , MIN(NVL(syh.MIN_SSDATE, 0))    AS  MIN_SSDATE " & vbNewLine
            End If
            str検索条件1 &= "         , MAX(NVL(syh.DKIN,0))               AS  DKIN       " & vbNewLine
            str検索条件1 &= "         , MAX(NVL(syh.UKIN,0))               AS  UKIN       " & vbNewLine
            ' The color comes either from the product's own COLOR column or from SNAME through
            ' sn1; the size choice below works the same way with sn2.
            If gblnColorNameType = True Then
                str検索条件1 &= "         , MAX(NVL(syh.COLOR,' '))        AS  COLOR      " & vbNewLine
            Else
                str検索条件1 &= "         , MAX(NVL(sn1.NM,' '))           AS  COLOR      " & vbNewLine
            End If
            If gblnSizeNameType = True Then
                str検索条件1 &= "         , MAX(NVL(syh.SSIZE,' '))        AS  SSIZE      " & vbNewLine
            Else
                str検索条件1 &= "         , MAX(NVL(sn2.NM,' '))           AS  SSIZE      " & vbNewLine
            End If
            str検索条件1 &= "         , MAX(NVL(syh.MAKER,0))              AS  MAKER          " & vbNewLine
            str検索条件1 &= "         , MAX(NVL(syh.SIIRE,0))              AS  SIIRE          " & vbNewLine
        End If
        str検索条件1 &= "         , MAX(NVL(syh.BUMON,0))              AS  BUMON          " & vbNewLine
        str検索条件1 &= "         , MAX(NVL(syh.KISETU,0))             AS  KISETU         " & vbNewLine
        str検索条件1 &= "         , MAX(NVL(syh.TANTO,0))              AS  TANTO          " & vbNewLine
        str検索条件1 &= "         , MAX(NVL(syh.CLASS,0))              AS  CLASS          " & vbNewLine
        str検索条件1 &= "         , MAX(NVL(syh.REPOT,0))              AS  REPORT         " & vbNewLine
        ' BHN_OLD is the highest TEIKA and BHN_NEW the lowest UKINS among the grouped product
        ' rows; they fill 当初売単価 and 変単価.
        str検索条件1 &= "         , MAX(NVL(syh.TEIKA,0))              AS  BHN_OLD        " & vbNewLine
        str検索条件1 &= "         , MIN(NVL(syh.UKINS,0))              AS  BHN_NEW        " & vbNewLine
        ' For each grouped product row, BHN_DATE is the latest SDATE in BAISJ_M2 for the same
        ' company, store and code with DELDATE 0, or 0 when there is none. The outer MAX keeps the
        ' latest date in the group, and a result of 0 later leaves BAIHENBI empty.
        str検索条件1 &= "         , MAX(NVL(                                              " & vbNewLine
        str検索条件1 &= "             ( SELECT                                            " & vbNewLine
        str検索条件1 &= "                 MAX(BAISJ_M2.SDATE)                             " & vbNewLine
        str検索条件1 &= "               FROM                                              " & vbNewLine
        str検索条件1 &= "                 BAISJ_M2                                        " & vbNewLine
        str検索条件1 &= "               WHERE                                             " & vbNewLine
        str検索条件1 &= "                 BAISJ_M2.KAISYA = SYH.KAISYA                    " & vbNewLine
        str検索条件1 &= "                 AND BAISJ_M2.TENPO = SYH.TENPO                  " & vbNewLine
        str検索条件1 &= "                 AND BAISJ_M2.JAN = SYH.CD                       " & vbNewLine
        str検索条件1 &= "                 AND BAISJ_M2.DELDATE = 0                        " & vbNewLine
        str検索条件1 &= "             ), 0)) AS BHN_DATE                                  " & vbNewLine
        ' Each measure comes as a KOSU, DKEI and UKEI column summed over the group. The row later
        ' uses KOSU for quantities and UKEI minus DKEI for ARARIEKI, and for each week's 消化率 it
        ' pairs URI90 to URI93 with SIR0 to SIR3 in order.
        str検索条件1 &= "         , SUM(NVL(tmp.URI0_KOSU,0))          AS  URI0_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI0_DKEI,0))          AS  URI0_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI0_UKEI,0))          AS  URI0_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI1_KOSU,0))          AS  URI1_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI1_DKEI,0))          AS  URI1_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI1_UKEI,0))          AS  URI1_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI2_KOSU,0))          AS  URI2_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI2_DKEI,0))          AS  URI2_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI2_UKEI,0))          AS  URI2_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI3_KOSU,0))          AS  URI3_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI3_DKEI,0))          AS  URI3_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI3_UKEI,0))          AS  URI3_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI90_KOSU,0))         AS  URI90_KOSU     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI90_DKEI,0))         AS  URI90_DKEI     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI90_UKEI,0))         AS  URI90_UKEI     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI91_KOSU,0))         AS  URI91_KOSU     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI91_DKEI,0))         AS  URI91_DKEI     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI91_UKEI,0))         AS  URI91_UKEI     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI92_KOSU,0))         AS  URI92_KOSU     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI92_DKEI,0))         AS  URI92_DKEI     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI92_UKEI,0))         AS  URI92_UKEI     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI93_KOSU,0))         AS  URI93_KOSU     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI93_DKEI,0))         AS  URI93_DKEI     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.URI93_UKEI,0))         AS  URI93_UKEI     " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI0_KOSU,0))          AS  ZAI0_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI0_DKEI,0))          AS  ZAI0_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI0_UKEI,0))          AS  ZAI0_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI1_KOSU,0))          AS  ZAI1_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI1_DKEI,0))          AS  ZAI1_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI1_UKEI,0))          AS  ZAI1_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI2_KOSU,0))          AS  ZAI2_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI2_DKEI,0))          AS  ZAI2_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI2_UKEI,0))          AS  ZAI2_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI3_KOSU,0))          AS  ZAI3_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI3_DKEI,0))          AS  ZAI3_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.ZAI3_UKEI,0))          AS  ZAI3_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR0_KOSU,0))          AS  SIR0_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR0_DKEI,0))          AS  SIR0_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR0_UKEI,0))          AS  SIR0_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR1_KOSU,0))          AS  SIR1_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR1_DKEI,0))          AS  SIR1_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR1_UKEI,0))          AS  SIR1_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR2_KOSU,0))          AS  SIR2_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR2_DKEI,0))          AS  SIR2_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR2_UKEI,0))          AS  SIR2_UKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR3_KOSU,0))          AS  SIR3_KOSU      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR3_DKEI,0))          AS  SIR3_DKEI      " & vbNewLine
        str検索条件1 &= "         , SUM(NVL(tmp.SIR3_UKEI,0))          AS  SIR3_UKEI      " & vbNewLine
        str検索条件1 &= "  FROM                                                           " & vbNewLine
        str検索条件1 &= "           (                                                     " & vbNewLine
        ' This innermost select is tmp. FULL OUTER JOIN … USING(TENPO, JAN) keeps a store and code
        ' pair that appears in any of the three subqueries, and the measures of a missing side
        ' become 0. Because USING merges the key columns, TENPO and JAN are written here without a
        ' table alias.
        str検索条件1 &= "SELECT                                                           " & vbNewLine
        str検索条件1 &= "           TENPO                                                 " & vbNewLine
        str検索条件1 &= "         , JAN                                                   " & vbNewLine
        If gudt検索条件.bln指定日基準 = True Then
            ' A missing MIN_SDATE on any side counts as 99999999, so LEAST returns the earliest
            ' date among the sides that have one.
            str検索条件1 &= "         , LEAST(NVL(uri.MIN_SDATE,99999999)                     " & vbNewLine
            str検索条件1 &= "                ,NVL(zai.MIN_SDATE,99999999)                     " & vbNewLine
            str検索条件1 &= "                ,NVL(sir.MIN_SDATE,99999999)) AS  MIN_SDATE      " & vbNewLine
        End If
        str検索条件1 &= "         , NVL(uri.URI0_KOSU,0)               AS  URI0_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI0_DKEI,0)               AS  URI0_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI0_UKEI,0)               AS  URI0_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI1_KOSU,0)               AS  URI1_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI1_DKEI,0)               AS  URI1_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI1_UKEI,0)               AS  URI1_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI2_KOSU,0)               AS  URI2_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI2_DKEI,0)               AS  URI2_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI2_UKEI,0)               AS  URI2_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI3_KOSU,0)               AS  URI3_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI3_DKEI,0)               AS  URI3_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI3_UKEI,0)               AS  URI3_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI90_KOSU,0)              AS  URI90_KOSU     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI90_DKEI,0)              AS  URI90_DKEI     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI90_UKEI,0)              AS  URI90_UKEI     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI91_KOSU,0)              AS  URI91_KOSU     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI91_DKEI,0)              AS  URI91_DKEI     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI91_UKEI,0)              AS  URI91_UKEI     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI92_KOSU,0)              AS  URI92_KOSU     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI92_DKEI,0)              AS  URI92_DKEI     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI92_UKEI,0)              AS  URI92_UKEI     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI93_KOSU,0)              AS  URI93_KOSU     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI93_DKEI,0)              AS  URI93_DKEI     " & vbNewLine
        str検索条件1 &= "         , NVL(uri.URI93_UKEI,0)              AS  URI93_UKEI     " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI0_KOSU,0)               AS  ZAI0_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI0_DKEI,0)               AS  ZAI0_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI0_UKEI,0)               AS  ZAI0_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI1_KOSU,0)               AS  ZAI1_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI1_DKEI,0)               AS  ZAI1_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI1_UKEI,0)               AS  ZAI1_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI2_KOSU,0)               AS  ZAI2_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI2_DKEI,0)               AS  ZAI2_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI2_UKEI,0)               AS  ZAI2_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI3_KOSU,0)               AS  ZAI3_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI3_DKEI,0)               AS  ZAI3_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(zai.ZAI3_UKEI,0)               AS  ZAI3_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR0_KOSU,0)               AS  SIR0_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR0_DKEI,0)               AS  SIR0_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR0_UKEI,0)               AS  SIR0_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR1_KOSU,0)               AS  SIR1_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR1_DKEI,0)               AS  SIR1_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR1_UKEI,0)               AS  SIR1_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR2_KOSU,0)               AS  SIR2_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR2_DKEI,0)               AS  SIR2_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR2_UKEI,0)               AS  SIR2_UKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR3_KOSU,0)               AS  SIR3_KOSU      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR3_DKEI,0)               AS  SIR3_DKEI      " & vbNewLine
        str検索条件1 &= "         , NVL(sir.SIR3_UKEI,0)               AS  SIR3_UKEI      " & vbNewLine
        str検索条件1 &= "  FROM                                                           " & vbNewLine
        ' Each builder's text must be a parenthesised subquery that exposes TENPO, JAN and its
        ' measure columns, because an alias follows it directly.
        str検索条件1 &= "           " & str売上日 & "  uri                            " & vbNewLine
        str検索条件1 &= "           FULL OUTER JOIN                                       " & vbNewLine
        str検索条件1 &= "           " & str在庫日 & "   zai  USING(TENPO, JAN)         " & vbNewLine
        str検索条件1 &= "           FULL OUTER JOIN                                       " & vbNewLine
        str検索条件1 &= "           " & str仕入日 & "   sir  USING(TENPO, JAN)         " & vbNewLine
        str検索条件1 &= "           )      tmp                                            " & vbNewLine
        ' The product rows are read from the text that v_syohn() returns, aliased syh; the
        ' MIN_SSDATE read from syh in the select list must be one of its columns.
        str検索条件1 &= "         , " & v_syohn() & "  syh                                            " & vbNewLine
        ' SNAME is added to FROM only when the name lookup is needed: once as sn1 for color and
        ' once as sn2 for size.
        If gudt検索条件.bln商品コード単位 = True Then
            If gblnColorNameType = False Then
                str検索条件1 &= "     , SNAME  sn1                                        " & vbNewLine
            End If
            If gblnSizeNameType = False Then
                str検索条件1 &= "     , SNAME  sn2                                        " & vbNewLine
            End If
        End If
        str検索条件1 &= "  WHERE                                                          " & vbNewLine
        str検索条件1 &= "           syh.KAISYA  =   " & gintIni会社 & vbNewLine
        ' Product rows match tmp by code. With gintSyohnTenpoLock 0 they also match by store;
        ' otherwise every store's figures match the store-0 product row.
        str検索条件1 &= "    AND    syh.CD      =   tmp.JAN                               " & vbNewLine
        If gintSyohnTenpoLock = 0 Then
            str検索条件1 &= "    AND    syh.TENPO   =   tmp.TENPO                         " & vbNewLine
        Else
            str検索条件1 &= "    AND    syh.TENPO   =   0                                 " & vbNewLine
        End If
        '【カラーNo】　　名称　 '　名称７種類について
        If gudt検索条件.bln商品コード単位 = True Then
            If gblnColorNameType = False Then
                ' This is an Oracle (+) outer join, so a product with no matching SNAME row still
                ' appears and its COLOR becomes ' ' through NVL. The <> 0 condition makes a COLONO
                ' of 0 match nothing, so that product also shows a blank color.
                str検索条件1 &= "    AND    sn1.KAISYA(+) =   " & gintIni会社 & vbNewLine
                str検索条件1 &= "    AND    sn1.MAIN(+)   =   8                           " & vbNewLine
                str検索条件1 &= "    AND    sn1.SUB(+)    =   syh.COLONO                  " & vbNewLine
                str検索条件1 &= "    AND    sn1.SUB(+)    <>  0                           " & vbNewLine
            End If
            '【サイズNo】　　名称　 '　名称７種類について
            If gblnSizeNameType = False Then
                ' The size uses the same outer join, with MAIN 6 and SIZENO.
                str検索条件1 &= "    AND    sn2.KAISYA(+) =   " & gintIni会社 & vbNewLine
                str検索条件1 &= "    AND    sn2.MAIN(+)   =   6                           " & vbNewLine
                str検索条件1 &= "    AND    sn2.SUB(+)    =   syh.SIZENO                  " & vbNewLine
                str検索条件1 &= "    AND    sn2.SUB(+)    <>  0                           " & vbNewLine
            End If
        End If
        ' The GROUP BY must list exactly the expressions that the unit block above selects without
        ' an aggregate; if only one side is changed, Oracle rejects the query.
        If gudt検索条件.bln品番単位 = True Then
            If gintSwitchMakerSiire = 0 Then
                str検索条件1 &= "  GROUP BY NVL(syh.MAKER,0), NVL(syh.HINBAN,' ')                               " & vbNewLine
            Else
                str検索条件1 &= "  GROUP BY NVL(syh.SIIRE,0), NVL(syh.HINBAN,' ')                               " & vbNewLine
            End If

        End If
        If gudt検索条件.bln商品コード単位 = True Then
            str検索条件1 &= "  GROUP BY tmp.JAN                                           " & vbNewLine
        End If
        str検索条件1 &= "           )      tmp2                                           " & vbNewLine
        ' The final order is by item number and then by maker or supplier, matching the grouping
        ' key; in product-code mode it is by item number and then code.
        If gudt検索条件.bln品番単位 = True Then
            If gintSwitchMakerSiire = 0 Then
                str検索条件1 &= "  ORDER BY tmp2.HINBAN, tmp2.MAKER    　　                               " & vbNewLine
            Else
                str検索条件1 &= "  ORDER BY tmp2.HINBAN, tmp2.SIIRE    　　                               " & vbNewLine
            End If

        End If
        If gudt検索条件.bln商品コード単位 = True Then
            str検索条件1 &= "  ORDER BY tmp2.HINBAN, tmp2.JAN                             " & vbNewLine
        End If
        'ログへの書き込み
        gobjCommDB.psbログ出力("SQL, " & str検索条件1)
        ' The SQL text was logged just above, without the bind values.
        Try
            'SQLコマンド作成
            With cmdSQL
                .CommandType = CommandType.Text
                .CommandText = str検索条件1
                .Connection = gobjCommDB.mcnnMate
                ' With BindByName each parameter attaches by its :name in the text, so only the
                ' names in mlstSQLParam matter, not their order.
                .BindByName = True
                For Each objParam As OracleParameter In mlstSQLParam
                    .Parameters.Add(objParam)
                Next
            End With
            'データリーダー
            drwData = cmdSQL.ExecuteReader
        Catch ex As Exception
            ' The exception itself is not passed to the log, and the function stops before any row
            ' is added.
            gobjCommDB.psbログ出力ERR(gstrPGMID, ",データ検索SQL 異常終了", Nothing)
            Return False
        End Try
        'レコードが取得できなくなるまで
        intSEQ = 0
        While drwData.Read = True
            'データ格納
            If gudt検索条件.intUriKosu_Sel = 1 Then
                ' The quantity filter uses URI90_KOSU and runs before SEQ advances. For example,
                ' with a range of 5 to 20, quantities of 4 and 21 are dropped while 5 and 20 are
                ' kept.
                Dim decUriKosu As Decimal = CType(drwData("URI90_KOSU"), Decimal)

                ''売上数Fromが設定値より小さい時
                If decUriKosu < gudt検索条件.lngUriKosu_F Then Continue While

                ''売上数Toが設定値より大きい時
                If decUriKosu > gudt検索条件.lngUriKosu_T Then Continue While
            End If

            intSEQ = intSEQ + 1
            dtr表示 = gdtbMain.NewRow
            dtr表示.Item("SEQ") = intSEQ

            If gudt検索条件.bln商品コード単位 = True Then
                ' JAN is filled only in product-code mode, because in item-number mode the query
                ' has no JAN column.
                dtr表示.Item("JAN") = CType(drwData("JAN"), Long)
            End If
            ' A missing item number shows as 未登録. The query already turns NULL into ' ', which
            ' Trim reduces to "", so such rows land here too.
            If IsDBNull(drwData("HINBAN")) OrElse Trim(drwData("HINBAN")) = "" Then
                strHINBAN = "未登録"
            Else
                strHINBAN = Trim(drwData("HINBAN"))
            End If
            dtr表示.Item("HINBAN") = strHINBAN

            '商品名
            If gudt検索条件.bln品番単位 = True Then
                strHINBAN = ""
                If IsDBNull(drwData("HINBAN_NM")) OrElse Trim(drwData("HINBAN_NM")) = "" Then
                    strHINBAN = strHINBAN & "未登録"
                Else
                    strHINBAN = strHINBAN & Trim(drwData("HINBAN_NM"))
                End If
            ElseIf gudt検索条件.bln商品コード単位 = True Then
                strHINBAN = ""
                If IsDBNull(drwData("JAN_NM")) OrElse Trim(drwData("JAN_NM")) = "" Then
                    strHINBAN = strHINBAN & "未登録"
                Else
                    strHINBAN = strHINBAN & Trim(drwData("JAN_NM"))
                End If
                If IsDBNull(drwData("COLOR")) OrElse Trim(drwData("COLOR")) = "" Then
                    strHINBAN = strHINBAN & " "
                Else
                    strHINBAN = strHINBAN & " " & Trim(drwData("COLOR"))
                End If
                If IsDBNull(drwData("SSIZE")) OrElse Trim(drwData("SSIZE")) = "" Then
                    strHINBAN = strHINBAN & " "
                Else
                    strHINBAN = strHINBAN & " " & Trim(drwData("SSIZE"))
                End If
            End If
            ' In item-number mode JAN_NM holds the item name. In product-code mode it holds the
            ' name, color and size, with one space before each of the last two even when that part
            ' is empty, so name "A", no color and size "M" gives "A  M".
            dtr表示.Item("JAN_NM") = strHINBAN

            ' None of these conversions can meet NULL, because the query wraps every one of these
            ' columns in NVL.
            dtr表示.Item("MAKER") = CType(drwData("MAKER"), Integer)        'メーカー
            dtr表示.Item("SIIRE") = CType(drwData("SIIRE"), Integer)        '仕入先
            dtr表示.Item("BUMON") = CType(drwData("BUMON"), Integer)
            dtr表示.Item("KISETU") = CType(drwData("KISETU"), Integer)
            dtr表示.Item("TANTO") = CType(drwData("TANTO"), Integer)
            dtr表示.Item("CLASS") = CType(drwData("CLASS"), Integer)
            dtr表示.Item("REPORT") = CType(drwData("REPORT"), Integer)
            '
            dtr表示.Item("SIIRE_KOSU") = CType(drwData("SIR0_KOSU"), Decimal)
            ' SIIRE_KOSU, URIAGE_KOSU and ZAIKO_KOSU take the SIR0, URI90 and ZAI0 columns.
            dtr表示.Item("URIAGE_KOSU") = CType(drwData("URI90_KOSU"), Decimal)
            dtr表示.Item("ZAIKO_KOSU") = CType(drwData("ZAI0_KOSU"), Decimal)
            ' 消化率 is URI90_KOSU × 100 ÷ SIR0_KOSU and is computed only when the divisor is not 0;
            ' otherwise SYOKARITU is left unset. For example, 37 sold against 120 purchased gives
            ' 30.8333…, which is passed to sub4Out5In with type 1 and 1 digit, and the result is
            ' read from mdecOutData.
            If CType(drwData("SIR0_KOSU"), Decimal) = 0 Then
            Else
                decOpe = CType(drwData("URI90_KOSU"), Decimal) * 100 / CType(drwData("SIR0_KOSU"), Decimal)
                With gobj共通4Out5in
                    .mdecInData = decOpe
                    .mintInType = 1
                    .mintInKETA = 1
                    Call .sub4Out5In()
                    dtr表示.Item("SYOKARITU") = .mdecOutData     '消化率
                End With
            End If

            ' These are the labels for the four week columns: relative weeks in 指定日基準 mode,
            ' otherwise counted from int開始週. For example, int開始週 2 gives WEEK3 "2週目", WEEK2 "3週目",
            ' WEEK1 "4週目" and WEEK0 "5週～", so WEEK0 is the latest week and is open-ended.
            If gudt検索条件.bln指定日基準 = True Then
                dtr表示.Item("WEEK0") = "当週"
                dtr表示.Item("WEEK1") = "1週前"
                dtr表示.Item("WEEK2") = "2週前"
                dtr表示.Item("WEEK3") = "3週前"
            Else
                dtr表示.Item("WEEK0") = (gudt検索条件.int開始週 + 3) & "週～"
                dtr表示.Item("WEEK1") = (gudt検索条件.int開始週 + 2) & "週目"
                dtr表示.Item("WEEK2") = (gudt検索条件.int開始週 + 1) & "週目"
                dtr表示.Item("WEEK3") = (gudt検索条件.int開始週 + 0) & "週目"
            End If
            dtr表示.Item("WEEK0_URIAGE") = CType(drwData("URI0_KOSU"), Decimal)
            dtr表示.Item("WEEK1_URIAGE") = CType(drwData("URI1_KOSU"), Decimal)
            dtr表示.Item("WEEK2_URIAGE") = CType(drwData("URI2_KOSU"), Decimal)
            dtr表示.Item("WEEK3_URIAGE") = CType(drwData("URI3_KOSU"), Decimal)

            dtr表示.Item("WEEK0_ZAIKO") = CType(drwData("ZAI0_KOSU"), Decimal)
            dtr表示.Item("WEEK1_ZAIKO") = CType(drwData("ZAI1_KOSU"), Decimal)
            dtr表示.Item("WEEK2_ZAIKO") = CType(drwData("ZAI2_KOSU"), Decimal)
            dtr表示.Item("WEEK3_ZAIKO") = CType(drwData("ZAI3_KOSU"), Decimal)
            ' This repeats the SYOKARITU calculation for WEEK0_SYOKARITU. The following blocks
            ' pair URI91 with SIR1, URI92 with SIR2 and URI93 with SIR3, and any week with no
            ' purchases leaves its column unset.
            If CType(drwData("SIR0_KOSU"), Decimal) = 0 Then
            Else
                decOpe = CType(drwData("URI90_KOSU"), Decimal) * 100 / CType(drwData("SIR0_KOSU"), Decimal)
                With gobj共通4Out5in
                    .mdecInData = decOpe
                    .mintInType = 1
                    .mintInKETA = 1
                    Call .sub4Out5In()
                    dtr表示.Item("WEEK0_SYOKARITU") = .mdecOutData     '消化率
                End With
            End If
            If CType(drwData("SIR1_KOSU"), Decimal) = 0 Then
            Else
                decOpe = CType(drwData("URI91_KOSU"), Decimal) * 100 / CType(drwData("SIR1_KOSU"), Decimal)
                With gobj共通4Out5in
                    .mdecInData = decOpe
                    .mintInType = 1
                    .mintInKETA = 1
                    Call .sub4Out5In()
                    dtr表示.Item("WEEK1_SYOKARITU") = .mdecOutData     '消化率
                End With
            End If
            If CType(drwData("SIR2_KOSU"), Decimal) = 0 Then
            Else
                decOpe = CType(drwData("URI92_KOSU"), Decimal) * 100 / CType(drwData("SIR2_KOSU"), Decimal)
                With gobj共通4Out5in
                    .mdecInData = decOpe
                    .mintInType = 1
                    .mintInKETA = 1
                    Call .sub4Out5In()
                    dtr表示.Item("WEEK2_SYOKARITU") = .mdecOutData     '消化率
                End With
            End If
            If CType(drwData("SIR3_KOSU"), Decimal) = 0 Then
            Else
                decOpe = CType(drwData("URI93_KOSU"), Decimal) * 100 / CType(drwData("SIR3_KOSU"), Decimal)
                With gobj共通4Out5in
                    .mdecInData = decOpe
                    .mintInType = 1
                    .mintInKETA = 1
                    Call .sub4Out5In()
                    dtr表示.Item("WEEK3_SYOKARITU") = .mdecOutData     '消化率
                End With
            End If

            ' MIN_SSDATE is a yyyymmdd integer. Formatting it with "0000/00/00" inserts the
            ' slashes and CType parses the result, so the value must be a real date at this point.
            dtr表示.Item("TONYUBI") = CType(Format(CType(drwData("MIN_SSDATE"), Integer), "0000/00/00"), Date)
            ' This is the number of days from the 投入日 to int指定日, and it is negative when the 投入日
            ' comes later.
            dtr表示.Item("ZAIRYU_NISSU") = DateDiff(DateInterval.Day, CType(Format(CType(drwData("MIN_SSDATE"), Integer), "0000/00/00"), Date), CType(Format(gudt検索条件.int指定日, "0000/00/00"), Date))   '在庫滞留
            If gudt検索条件.bln商品コード単位 = True Then
                ' When gudtCommandData(1) is "1", DKIN is stored as 0 instead of the product's
                ' value, and the same switch sets ARARIEKI to 0 below.
                If gudtCommandData(1).mstrConnand.Trim = "1" Then               '検索項目_定貫区分
                    dtr表示.Item("DKIN") = 0           '定貫区分
                Else
                    dtr表示.Item("DKIN") = CType(drwData("DKIN"), Decimal)           '定貫区分
                End If
            End If
            dtr表示.Item("TOSYO_UKIN") = CType(drwData("BHN_OLD"), Decimal)          '当初売単価
            dtr表示.Item("BAIHEN_UKIN") = CType(drwData("BHN_NEW"), Decimal)           '変単価

            ' A BHN_DATE of 0 means no price-change row was found, so BAIHENBI stays empty.
            If CType(drwData("BHN_DATE"), Integer) <> 0 Then
                dtr表示.Item("BAIHENBI") = CType(Format(CType(drwData("BHN_DATE"), Integer), "0000/00/00"), Date)
            End If
            dtr表示.Item("URIAGE_KINGAKU") = CType(drwData("URI90_UKEI"), Decimal)
            If gudtCommandData(1).mstrConnand.Trim = "1" Then
                dtr表示.Item("ARARIEKI") = 0
            Else
                ' ARARIEKI is URI90_UKEI minus URI90_DKEI; for example, 15000 − 9000 gives 6000.
                dtr表示.Item("ARARIEKI") = CType(drwData("URI90_UKEI"), Decimal) - CType(drwData("URI90_DKEI"), Decimal)
            End If
            ' The row joins gdtbMain only after every column is set, so a conversion error above
            ' throws before the table gets a half-filled row.
            gdtbMain.Rows.Add(dtr表示)
        End While

        ' The reader is closed only after the loop finishes, and the result stays True whenever
        ' the reader opened.
        If Not drwData Is Nothing Then
            drwData.Close()
        End If
        Return blnRet
    End Function
#End Region

End Class
