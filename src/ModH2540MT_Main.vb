Imports Oracle.DataAccess.Client

''' <summary>
''' H2540MT ファーストセラー の共通モジュール(起動・共通変数・構造体・列挙)
''' </summary>
Public Module ModH2540MT_Main

#Region "起動"
    ''' <summary>
    ''' Visual styles are enabled before the first form is built; Application.Run shows frmH2540MT
    ''' and returns when that form closes, which ends the program.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New frmH2540MT)
    End Sub
#End Region

#Region "共通オブジェクト"
    ''' <summary>
    ''' fnc対象データ取得 runs its query on this object's mcnnMate and writes the SQL text and any failure
    ''' through its log methods.
    ''' </summary>
    Public gobjCommDB As New clsCommDB.clsCommDB
    Public mcnnMate As New OracleConnection

    'マスタ・共通部品(画面終了時に解放)
    Public gobjTenpo As Object
    ''' <summary>
    ''' These are typed as Object, so calls on them are bound at run time, and a wrong member name
    ''' fails only when that call executes.
    ''' </summary>
    Public gobjDbnri As Object
    Public gobjBunri As Object
    Public gobjBumon As Object
    Public gobjSiire As Object
    Public gobjMaker As Object
    Public gobjHinban As Object
    Public gobjSyohn As Object
    Public gobjSNAME As Object
    Public gobjSystm As Object
    Public gobjTanto As Object
    Public gobjTaxmf As Object
    Public gobjPassWord As Object
    Public gobj日付管理 As Object
    Public gobj共通TAX As Object
    Public gobj共通JAN As Object
    ''' <summary>
    ''' fnc対象データ取得 sets mdecInData, mintInType and mintInKETA, calls sub4Out5In and then reads
    ''' mdecOutData; because this one shared instance holds those values as fields, each set, call
    ''' and read sequence must finish before the next one starts.
    ''' </summary>
    Public gobj共通4Out5in As clsCommDB.cls共通4Out5in

    '選択画面(fncStartMainで生成)
    Public gFrmMs_Get As FrmMs_Get.mFrmMs_Get
    Public gFrmプリント範囲 As Object
    Public gFrm店舗選択 As Frm店舗選択.mFrm店舗選択
    Public gFrm部門選択 As Frm部門選択.mFrm部門選択
    Public gFrm季節選択 As Frm季節選択.mFrm季節選択
    Public gFrm仕入選択 As Frm仕入選択.mFrm仕入選択
    Public gFrmメーカー選択 As Frmメーカー選択.mFrmメーカー選択
    Public gFrmMT2_Syohn_Get As Object
#End Region

#Region "設定値"
    ''' <summary>
    ''' Passed as the first argument to psbログ出力ERR when the data query fails.
    ''' </summary>
    Public gstrPGMID As String = "H2540MT"
    Public gstrVER As String
    Public gstrAPL_PATH As String
    Public gHeaderTitle As String

    ''' <summary>
    ''' gintIni会社 is concatenated straight into the SQL text as the company condition for the CTE,
    ''' the product rows and the SNAME joins in fnc対象データ取得.
    ''' </summary>
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gintIni端末 As Integer
    Public glngIni担当者 As Long
    Public gintIni担当Level As Integer
    Public gstrIniCSV_WRITE_PATH As String
    Public gintIniCSV_WRITE_Last As Integer
    Public gstrIniCSV_WRITE_PATHLast As String
    Public gstrIniPDF_PATH As String
    Public gstrImageUrl As String

    'システム設定
    Public gintSwitchMakerSiire As Integer      'メーカー仕入切替 0:メーカー 1:仕入先
    ''' <summary>
    ''' When this is 1, fnc対象データ取得 matches every store's sales, stock and purchase rows to the
    ''' product row of store 0 instead of the product row of the same store.
    ''' </summary>
    Public gintSyohnTenpoLock As Integer        '商品マスタ店舗固定 0:店舗別 1:店舗0
    ''' <summary>
    ''' When these are False, the color and size names come from SNAME through outer joins, with
    ''' MAIN 8 for color and MAIN 6 for size.
    ''' </summary>
    Public gblnColorNameType As Boolean         'True:商品のカラー名 False:名称マスタ
    Public gblnSizeNameType As Boolean          'True:商品のサイズ名 False:名称マスタ

    Public gstrPrinterNm As String
    Public gintPrintType As Integer             '1:明細印刷(プレビュー) 2:印刷 3:PDF
    Public gblnFlgGuidMsg残す As Boolean
#End Region

#Region "データ"
    ''' <summary>
    ''' fnc対象データ取得 appends rows here without clearing the table, so the table must already hold
    ''' every column it writes (SEQ, JAN, HINBAN, JAN_NM, the week columns and so on), and the
    ''' caller empties it when needed.
    ''' </summary>
    Public gdtbMain As New DataTable
    Public gdtbTANTO As DataTable
    Public gudt検索条件 As gudt検索条件Def
    ''' <summary>
    ''' A VB upper bound of 29 gives elements 0 to 29, so index 29 matches I項目.T_売上個数, and no I項目
    ''' value addresses element 0.
    ''' </summary>
    Public gudt項目Data(29) As gudt項目DataDef
    Public gudtチェックボックス項目Data(2) As gudtBox項目DataDef
    Public gudtラジオボックス項目Data(3) As gudtBox項目DataDef
    Public gudt帳票ヘッダー項目Data(4) As gudt帳票ヘッダー項目DataDef
    ''' <summary>
    ''' fnc対象データ取得 reads gudtCommandData(1).mstrConnand; when it trims to "1", DKIN and ARARIEKI are
    ''' stored as 0. The value must not be Nothing at that point, because Trim is called on it.
    ''' </summary>
    Public gudtCommandData(5) As gudtCommandDataDef
#End Region

#Region "列挙"
    ''' <summary>
    ''' The values are the function key numbers, so the numbers 2, 4, 10, 11 and 14 to 16 have no
    ''' member.
    ''' </summary>
    Public Enum FUNC_KEY
        Key01_戻る = 1
        Key03_画面初期化 = 3
        Key05_明細印刷 = 5
        Key06_印刷 = 6
        Key07_PDF出力 = 7
        Key08_CSV出力 = 8
        Key09_BAIIN = 9
        Key12_実行 = 12
        Key13_クリア = 13
        Key17_動作環境設定 = 17
    End Enum

    ''' <summary>
    ''' R_抽出方法 and Btn選択_店舗 share the value 1, so turning 1 back into a name yields only one of
    ''' them; compare by value and not by ToString.
    ''' </summary>
    Public Enum I項目
        R_抽出方法 = 1
        R_並替順 = 2
        Btn選択_店舗 = 1
        T_指定日 = 3
        Btn選択_部門 = 6
        Btn選択_仕入先 = 7
        Btn選択_メーカー = 8
        T_担当者コード = 11
        Btn選択_クラス = 12
        Btn選択_レポート = 14
        T_開始週 = 15
        Btn選択_品番 = 16
        Btn選択_シーズン = 19
        T_投入期間 = 20
        T_売上個数 = 29
    End Enum

    Public Enum E_EIJI_MSG
        Msg_PDF出力の実行 = 28
    End Enum
#End Region

#Region "構造体"
    Public Structure gudt項目DataDef
        Public mstrName As String
        Public mintFlag As Integer
        Public mintKey As Integer
        Public mintPosX As Integer
        Public mintPosY As Integer
        Public mintIndex As Integer
        Public mintTabStop As Integer
        Public mintHome As Integer
        Public mintOrder As Integer
        Public mintNoteFlag As Integer
        Public mstrNoteContents As String
        Public mintToTxtFlag As Integer
        Public mstrInitFrom As String
        Public mstrInitTo As String
        Public mlngInitFrom As Long
        Public mlngInitTo As Long
        Public mintNnsMaxByte As Integer
        Public mintCopyFlag As Integer
        Public mstrMemo1 As String
        Public mstrMemo2 As String
    End Structure

    ''' <summary>チェックボックス・ラジオボックスのグループ定義</summary>
    Public Structure gudtBox項目DataDef
        ''' <summary>
        ''' One group box with up to eight check or radio items; each item has a Flag, an X and Y
        ''' position, a caption and a checked value, and slots that are not set keep their default
        ''' values.
        ''' </summary>
        Public mintFlag As Integer
        Public mstrGbxNm As String
        Public mintLocationX As Integer
        Public mintLocationY As Integer
        Public mintSizeWidth As Integer
        Public mintSizeHeight As Integer
        Public mblnchkNm1Flag As Boolean
        Public mintchkNm1_X As Integer
        Public mintchkNm1_Y As Integer
        Public mstrchkNm1 As String
        Public mblnchkNm1_Chk As Boolean
        Public mblnchkNm2Flag As Boolean
        Public mintchkNm2_X As Integer
        Public mintchkNm2_Y As Integer
        Public mstrchkNm2 As String
        Public mblnchkNm2_Chk As Boolean
        Public mblnchkNm3Flag As Boolean
        Public mintchkNm3_X As Integer
        Public mintchkNm3_Y As Integer
        Public mstrchkNm3 As String
        Public mblnchkNm3_Chk As Boolean
        Public mblnchkNm4Flag As Boolean
        Public mintchkNm4_X As Integer
        Public mintchkNm4_Y As Integer
        Public mstrchkNm4 As String
        Public mblnchkNm4_Chk As Boolean
        Public mblnchkNm5Flag As Boolean
        Public mintchkNm5_X As Integer
        Public mintchkNm5_Y As Integer
        Public mstrchkNm5 As String
        Public mblnchkNm5_Chk As Boolean
        Public mblnchkNm6Flag As Boolean
        Public mintchkNm6_X As Integer
        Public mintchkNm6_Y As Integer
        Public mstrchkNm6 As String
        Public mblnchkNm6_Chk As Boolean
        Public mblnchkNm7Flag As Boolean
        Public mintchkNm7_X As Integer
        Public mintchkNm7_Y As Integer
        Public mstrchkNm7 As String
        Public mblnchkNm7_Chk As Boolean
        Public mblnchkNm8Flag As Boolean
        Public mintchkNm8_X As Integer
        Public mintchkNm8_Y As Integer
        Public mstrchkNm8 As String
        Public mblnchkNm8_Chk As Boolean
    End Structure

    Public Structure gudt帳票ヘッダー項目DataDef
        Public mstrHeaderNm1 As String
        Public mstrHeaderNm2 As String
        Public mstrHeaderNm3 As String
        Public mstrHeaderNm4 As String
        Public mstrHeaderNm5 As String
        Public mstrHeaderNm6 As String
        Public mstrHeaderNm7 As String
        Public mstrHeaderNm8 As String
        Public mstrHeaderNm9 As String
        Public mstrHeaderNm10 As String
        Public mstrHeaderNm11 As String
        Public mstrHeaderNm12 As String
        Public mstrHeaderNm13 As String
        Public mstrHeaderNm14 As String
        Public mstrHeaderNm15 As String
        Public mstrHeaderNm16 As String
        Public mstrHeaderNm17 As String
        Public mstrHeaderNm18 As String
        Public mstrHeaderNm19 As String
        Public mstrHeaderNm20 As String
        Public mstrHeaderNm21 As String
        Public mstrHeaderNm22 As String
        Public mstrHeaderNm23 As String
        Public mstrHeaderNm24 As String
        Public mstrHeaderNm25 As String
        Public mstrHeaderNm26 As String
        Public mstrHeaderNm27 As String
        Public mstrHeaderNm28 As String
        Public mstrHeaderNm29 As String
        Public mstrHeaderNm30 As String
    End Structure

    Public Structure gudtCommandDataDef
        Public mstrConnand As String
    End Structure

    ''' <summary>コード・名称・選択(クラス選択など)</summary>
    Public Structure gudtCD_SETDef
        Public intCd As Integer
        Public strNM As String
        Public blnSEL As Boolean
    End Structure

    ''' <summary>品番選択の一行(品番・品名・選択)</summary>
    Public Structure gudt品番_SETDef
        Public strCd As String
        Public strHNM As String
        Public blnHSEL As Boolean
    End Structure

    ''' <summary>
    ''' fnc対象データ取得 reads this as its whole search input. Exactly one of bln品番単位 and bln商品コード単位 must
    ''' be True, because the SELECT list opens with the first column of whichever unit block runs,
    ''' and that column has no leading comma.
    ''' </summary>
    Public Structure gudt検索条件Def
        '出力基準・出力単位
        Public bln指定日基準 As Boolean
        Public bln品番単位 As Boolean
        Public bln商品コード単位 As Boolean
        ''' <summary>
        ''' The dates are yyyymmdd integers: int指定日 is formatted as "0000/00/00" and parsed to a
        ''' Date, and the 投入期間 pair bounds MIN_SSDATE with both ends included.
        ''' </summary>
        Public int指定日 As Integer
        Public int投入期間_F As Integer
        Public int投入期間_T As Integer
        Public int開始週 As Integer
        'SQL条件
        Public strMAKER2 As String
        Public strSIIRE2 As String
        Public strTANTO As String
        Public strCLASS As String
        Public strREPORT As String
        Public strKISETU2 As String
        Public strBUMON2 As String
        Public strHINBAN2 As String
        '店舗
        Public intTenpo_Max As Integer
        Public intTenpo_Sel As Integer
        ''' <summary>
        ''' This is placed word for word inside IN( ) when intTenpo_Sel is not 0, so it must be a
        ''' comma-separated list of numbers.
        ''' </summary>
        Public strTENPO_CD As String
        Public strTENPO_NM As String
        'メーカー
        Public intmaker_Max As Integer
        Public intmaker_Sel As Integer
        Public strMAKER_CD As String
        Public strMAKER_NM As String
        '仕入先
        Public intSiire_Max As Integer
        Public intSiire_Sel As Integer
        Public strSIIRE_CD As String
        Public strSIIRE_NM As String
        'シーズン
        Public intKisetu_Max As Integer
        Public intKisetu_Sel As Integer
        Public strSEASON_CD As String
        Public strSEASON_NM As String
        'クラス
        Public intClass_Max As Integer
        Public intClass_Sel As Integer
        Public strCLASS_CD As String
        Public strCLASS_NM As String
        ''' <summary>
        ''' Declaring a dynamic array allocates nothing; it stays Nothing until it is ReDim'd.
        ''' </summary>
        Public udtClass_SET() As gudtCD_SETDef
        'レポート
        Public strReportCode As String
        Public intReport_Sel As Integer
        '部門
        Public intBumon_Max As Integer
        Public intBumon_Sel As Integer
        Public strBUMON_CD As String
        Public strBUMON_NM As String
        '品番
        Public intHinban_Max As Integer
        Public intHinban_Sel As Integer
        Public strHINBAN_CD As String
        Public strHINBAN_NM As String
        Public intGroup_Max As Integer
        Public udtHINBAN_SET() As gudt品番_SETDef
        Public udtGROUP_SET() As gudtCD_SETDef
        '売上数
        Public lngUriKosu_F As Long
        Public lngUriKosu_T As Long
        Public intUriKosu_Sel As Integer
    End Structure
#End Region

#Region "画面・SQL"
    ''' <summary>
    ''' 開いているメイン画面。閉じた(破棄済みの)画面が一覧に残っていることがあるので、それは除く。なければ Nothing。
    ''' </summary>
    Public Function fncMainForm() As frmH2540MT
        For Each frmOpen As Form In Application.OpenForms
            If TypeOf frmOpen Is frmH2540MT AndAlso Not frmOpen.IsDisposed Then
                Return DirectCast(frmOpen, frmH2540MT)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' " AND 列 IN (:名前0, :名前1 …)" を作り、カンマ区切りのコードをバインド変数として lstParam に積む。コードがなければ空。
    ''' </summary>
    Public Function fncSQL_IN(ByVal strColumn As String, ByVal strName As String, ByVal strCdList As String, ByVal lstParam As List(Of OracleParameter)) As String
        Dim lstValue As New List(Of Object)
        For Each strCd As String In If(strCdList, "").Split(","c)
            ' Blank pieces are skipped, and every other piece goes through CInt, so " 12" becomes
            ' 12 while a piece that is not a number throws. For example, "3, 5,,7" gives 3, 5 and
            ' 7, and a list that is Nothing is read as "" and gives no values.
            If strCd.Trim <> "" Then lstValue.Add(CInt(strCd))
        Next
        Return fncSQL_IN(strColumn, strName, lstValue, lstParam)
    End Function

    Public Function fncSQL_IN(ByVal strColumn As String, ByVal strName As String, ByVal lstValue As List(Of Object), ByVal lstParam As List(Of OracleParameter)) As String
        Dim lstName As New List(Of String)
        ' An empty list returns "" and adds nothing to lstParam, so the query gets no IN clause
        ' and no parameters.
        If lstValue.Count = 0 Then Return ""
        For intI As Integer = 0 To lstValue.Count - 1
            ' Each name is strName plus the zero-based index: strName "TEN" with three values
            ' gives :TEN0, :TEN1 and :TEN2, and the text "   AND " & strColumn & " IN (:TEN0,
            ' :TEN1, :TEN2)". Two calls that share lstParam need different strName values, or
            ' their parameter names collide.
            lstName.Add(":" & strName & intI)
            lstParam.Add(New OracleParameter(strName & intI, lstValue(intI)))
        Next
        Return "   AND " & strColumn & " IN (" & String.Join(", ", lstName) & ")" & vbNewLine
    End Function
#End Region

End Module
