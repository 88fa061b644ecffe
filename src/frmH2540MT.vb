' Loads the screen definition for the frmH2540MT form and turns it into per-item settings.
' subXml_画面定義_Read is the entry point: it resolves the path of a Shift_JIS XML file, deserializes
' it into the shared mXml画面定義 object and passes it on to subXml_to_項目Data. When the file is
' absent, subXML_NoFile fills mXml画面定義 with built-in rows and writes them to that same path before
' the same conversion runs, so a later start reads the file it wrote. mstrXml画面定義_File carries the
' resolved path between these two methods. A failed load shows message 90 and closes the form.
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.MultiRow.InputMan
Imports GrapeCity.ActiveReports.Viewer.Win
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports
Imports Oracle.DataAccess.Client

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmH2540MT
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CntFP As cntFkeyPanel.cntFkeyPanel
    Friend WithEvents CntHP As cntHaedPanel.cntHeadPanel
    Friend WithEvents pnlKey As System.Windows.Forms.Panel
    Friend WithEvents lblTantoNM As System.Windows.Forms.Label
    Friend WithEvents lblTantoCD As System.Windows.Forms.Label
    Friend WithEvents txtTanto As NnsTextBox.NnsTextBox
    Friend WithEvents pnlTAIL As System.Windows.Forms.Panel
    Friend WithEvents cboTanto As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents lblPrnTitle As System.Windows.Forms.Label
    Friend WithEvents lbl出力基準 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' rbn_指定日 and rbn_投入日 match the captions 指定日基準 and 投入日基準 in the default ラジオ1 row that
    ''' subXML_NoFile writes.
    ''' </summary>
    Friend WithEvents rbn_投入日 As System.Windows.Forms.RadioButton
    Friend WithEvents rbn_指定日 As System.Windows.Forms.RadioButton
    Friend WithEvents txt投入期間_T As NnsTextBox.NnsTextBox
    Friend WithEvents txt投入期間_F As NnsTextBox.NnsTextBox
    Friend WithEvents lbl投入期間 As System.Windows.Forms.Label
    Friend WithEvents txt開始週 As NnsTextBox.NnsTextBox
    Friend WithEvents lbl開始週 As System.Windows.Forms.Label
    Friend WithEvents txt指定日 As NnsTextBox.NnsTextBox
    Friend WithEvents lbl指定日 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl店舗 As System.Windows.Forms.Label
    Friend WithEvents lbl選択件数_店舗 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl選択件数_クラス As System.Windows.Forms.Label
    Friend WithEvents lblクラス As System.Windows.Forms.Label
    Friend WithEvents lbl選択件数_仕入先 As System.Windows.Forms.Label
    Friend WithEvents lbl仕入先 As System.Windows.Forms.Label
    Friend WithEvents lbl選択件数_メーカー As System.Windows.Forms.Label
    Friend WithEvents lblメーカー As System.Windows.Forms.Label
    Friend WithEvents lbl選択件数_品番 As System.Windows.Forms.Label
    Friend WithEvents lbl品番 As System.Windows.Forms.Label
    Friend WithEvents lbl選択件数_部門 As System.Windows.Forms.Label
    Friend WithEvents lbl部門 As System.Windows.Forms.Label
    Friend WithEvents lbl選択件数_シーズン As System.Windows.Forms.Label
    Friend WithEvents lblシーズン As System.Windows.Forms.Label
    Friend WithEvents lbl選択件数_レポート As System.Windows.Forms.Label
    Friend WithEvents lblレポート As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' rbn_商品コード and rbn_品番 match the captions 商品コード別 and 品番別 in the default ラジオ2 row.
    ''' </summary>
    Friend WithEvents rbn_品番 As System.Windows.Forms.RadioButton
    Friend WithEvents rbn_商品コード As System.Windows.Forms.RadioButton
    Friend WithEvents lbl出力単位 As System.Windows.Forms.Label
    Friend WithEvents mrsMEISAI As GrapeCity.Win.MultiRow.GcMultiRow
    Friend WithEvents Template11 As Template1
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl売上数 As System.Windows.Forms.Label
    Friend WithEvents lbl選択件数_売上数 As System.Windows.Forms.Label

#Region "定数・変数"
    Private mblnDBOpen As Boolean

    ''' <summary>
    ''' Full path of the definition XML, set by subXml_画面定義_Read before any existence check;
    ''' subXML_NoFile writes its defaults to this same value, so the two methods must agree on it.
    ''' </summary>
    Private mstrXml画面定義_File As String


    'Fキー使用可否配列
    Private mblnChk_Cancel As Boolean       '[Cancel]使用可否フラグ
    'ERRフラグ
    Private mblnERR_On As Boolean
    'フラグアップキー
    Private mblnFlgUpKey As Boolean
    '項目配列
    'ダブルアクションフラグ
    'ASPモード
    'コマンドライン
    Private mstrCommand As String
    '商品コード・商品名
    Private mstrCd As String
    Private mstrNm As String


    '合計行の背景色
    Private mintHeaderBackColor As Color
    '仕出順
#End Region


#Region "XML処理"

#Region "XML画面定義_Read"
    ''' <summary>
    ''' Resolves the definition path, then loads it or generates it. With gintSYS_TYPE 1 the system
    ''' directory is tried first and the application path is the fallback; any other type uses the
    ''' application path only. Both the loaded and the generated branch finish in subXml_to_項目Data,
    ''' so item data is built from mXml画面定義 either way.
    ''' </summary>
    Private Sub subXml_画面定義_Read()
        With gobjCommDB
            If .gintSYS_TYPE = 1 Then
                mstrXml画面定義_File = .mstrSYSTEM_DIR & mstr画面定義_File
                ' The fallback happens only when the file is missing. An existing but malformed
                ' system-directory file is still chosen and ends in the Catch below. For example,
                ' with type 1 and no system copy, the application path becomes both the read
                ' target and the place subXML_NoFile writes to.
                If Not System.IO.File.Exists(mstrXml画面定義_File) Then
                    mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File
                End If
            Else
                mstrXml画面定義_File = gstrAPL_PATH & mstr画面定義_File
            End If
        End With

        If System.IO.File.Exists(mstrXml画面定義_File) Then
            ' Shift_JIS matches the encoding subXML_NoFile writes with, so the Japanese captions
            ' survive the round trip.
            Dim objReader As New System.IO.StreamReader(mstrXml画面定義_File, Shift_JIS)
            Try
                ' The deserialized object replaces whatever mXml画面定義 held. serializer and mXml画面定義
                ' are shared with subXML_NoFile, which serializes through the same object.
                mXml画面定義 = serializer.Deserialize(objReader)
                ' Closed before conversion, so the file is not held open while the items are
                ' processed.
                objReader.Close()
                subXml_to_項目Data()
            Catch ex As Exception
                With gobjCommDB
                    If .FncGET_MSG(90, 90) = True Then
                        MsgBox(.mstrMsg_1)
                    End If
                End With
                ' Closing a reader that was already closed before the failure raises no error.
                objReader.Close()
                Me.Close()
            End Try
        Else
            ' Defaults are generated and saved first, then converted exactly as a loaded file
            ' would be.
            subXML_NoFile()
            subXml_to_項目Data()
        End If
    End Sub


    ''' <summary>
    ''' Builds every definition row in code and serializes the whole object to mstrXml画面定義_File. It
    ''' runs only when that file does not exist. Each item row is one comma-separated record, and
    ''' its columns are named by the Xml名称 row: a leading Dummy marker, then Name, Flag, Key, PosX,
    ''' PosY, Inde, Tabs, Home, Order, Note, NoteContents, ToTxtFlag, InitFrom, InitTo, NnsMaxByte,
    ''' CopyFlag, Memo1 and Meno2.
    ''' </summary>
    Private Sub subXML_NoFile()
        mXml画面定義.Xml名称 = "Dummy,Name           ,Flag,Key,PosX,PosY,Inde,Tabs,Home,Order,Note,NoteContents          ,ToTxtFlag,InitFrom,     InitTo       ,NnsMaxByte,CopyFlag,Memo1                                                      ,Meno2             ,"
        mXml画面定義.Xmlタイトル = "Dummy,           ,0000,000,0000,0000,0000,0000,0999,00000,0000,                      ,000000000,0000000000000,0000000000000,0000000000,00000000,ファーストセラー                                           ,                  ,"
        ' Worked example for this row after Split: index 0 is Dummy, 1 is the padded caption 店舗:,
        ' 3 is Key 001, 4 and 5 are the position 0220 and 0124, 13 and 14 are the range 0 to
        ' 99999, and 15 is the width 5. The trailing comma adds an empty twentieth element.
        ' Padding spaces stay in each field because Split does not trim.
        mXml画面定義.Xml店舗 = "Dummy,店舗:          ,0010,001,0220,0124,0001,0001,0003,00001,0000,店舗                  ,000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ,                  ,"
        mXml画面定義.Xml年月 = "Dummy,基準年月*:     ,0000,002,0220,0174,0000,0000,0900,00000,0002,年月                  ,000000000,0000000000000,0000000999999,0000000008,00000000,年月を設定してください。                                   ,                  ,"
        mXml画面定義.Xml日付 = "Dummy,指定日*:       ,0001,003,0220,0174,0002,0001,0900,00000,0002,日付                  ,000000000,0000000000000,0000099999999,0000000010,00000000,指定日を設定してください。                                 ,                  ,"
        mXml画面定義.Xml大分類 = "Dummy,大分類*:     ,0000,004,0220,0204,0003,0001,0007,00000,0000,大分類                ,000000001,0000000000000,0000000009999,0000000004,00000001,大分類を設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml分類 = "Dummy,分類*:         ,0000,005,0220,0204,0004,0001,0006,00000,0000,分類                  ,000000001,0000000000000,0000000009999,0000000004,00000001,分類を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml部門 = "Dummy,部門:          ,0010,006,0220,0254,0005,0001,0005,00000,0000,部門                  ,000000001,0000000000000,0000000009999,0000000004,00000001,部門を設定してください。　０－９９９９                     ,                  ,"
        mXml画面定義.Xml仕入先 = "Dummy,仕入先:      ,0010,007,0220,0304,0006,0001,0008,00000,0000,仕入先                ,000000001,0000000000000,0000000999999,0000000006,00000001,仕入先を設定してください。　０－９９９９９９               ,                  ,"
        mXml画面定義.Xmlメーカー = "Dummy,メーカー:  ,0010,008,0220,0354,0007,0001,0009,00000,0000,メーカー              ,000000001,0000000000000,0000999999999,0000000009,00000001,メーカーを設定してください。　０－９９９９９９９９９       ,                  ,"
        mXml画面定義.Xml商品 = "Dummy,商品*:         ,0000,009,0220,0210,0000,0000,0101,00000,0000,商品                  ,000000001,0000000000000,9999999999999,0000000013,00000001,商品を設定してください。　０－９９９９９９９９９           ,                  ,"
        mXml画面定義.Xml得意先 = "Dummy,顧客*:       ,0000,010,0220,0210,0000,0000,0022,00000,0000,得意先                ,000000001,0000000000001,9999999999999,0000000005,00000001,得意先を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xml担当者 = "Dummy,バイヤー*:   ,0001,011,0220,0300,0000,0000,0014,00000,0000,担当者                ,000000001,0000000000000,9999999999999,0000000013,00000001,担当者を設定してください。　０－９９９９９９９９９         ,                  ,"
        mXml画面定義.Xmlクラス = "Dummy,クラス:      ,0010,012,0220,0410,0000,0000,0023,00000,0000,クラス                ,000000001,0000000000000,0000000009999,0000000004,00000001,クラスを設定してください。　０－９９９９                   ,                  ,"
        mXml画面定義.Xml委託 = "Dummy,委託 :         ,0000,013,0220,0350,0000,0000,0999,00000,0000,委託                  ,000000001,0000000000000,0000099999999,0000000008,00000000,委託区分を設定してください。　０ｏｒ１                     ,                  ,"
        mXml画面定義.Xmlレポート = "Dummy,ﾚﾎﾟｰﾄｺｰﾄﾞ: ,0010,014,0220,0380,0000,0000,0999,00000,0000,レポート              ,000000001,0000000000000,0000000009999,0000000004,00000000,レポート番号を設定してください。　０－９９９９             ,                  ,"
        mXml画面定義.Xmlレジ = "Dummy,開始週:        ,0001,015,0220,0410,0000,0000,0999,00000,0001,レジ番号              ,000000001,0000000000000,0000000000001,0000000001,00000001,開始週を設定してください。　１－９９９                     ,                  ,"

        ' Unlike the numeric rows, 品番 leaves InitFrom blank and uses letters for InitTo with width
        ' 15, so its bounds are text rather than digit strings.
        mXml画面定義.Xml品番 = "Dummy,品番:          ,0010,016,0220,0404,0008,0001,0030,00000,0000,品番番号              ,000000001,           ,zzzzzzzzzzzzzzz,0000000015,00000001,品番を設定してください。                                   ,                  ,"


        mXml画面定義.Xmlカラー = "Dummy,カラー*:     ,0000,017,0220,0220,0000,0000,1391,00000,0000,カラー                ,000000001,0000000000000,0000000009999,0000000003,00000001,カラー番号を設定してください。                             ,                  ,"
        mXml画面定義.Xmlサイズ = "Dummy,サイズ*:     ,0000,018,0220,0270,0000,0000,1392,00000,0000,サイズ                ,000000001,0000000000000,0000000009999,0000000003,00000001,サイズ番号を設定してください。                             ,                  ,"
        mXml画面定義.Xml季節 = "Dummy,シーズン:      ,0010,019,0220,0320,0000,0000,1393,00000,0000,シーズン              ,000000001,0000000000000,0000000009999,0000000001,00000001,シーズン番号を設定してください。                           ,                  ,"
        mXml画面定義.Xml年月日 = "Dummy,初回投入日*: ,0001,020,0220,0410,0000,0000,0900,00000,0002,年月日                ,000000001,0000000000000,0000099999999,0000000010,00000001,投入期間を設定してください。                               ,                  ,"
        mXml画面定義.Xml年月日２ = "Dummy,年月日２*: ,0000,021,0220,0265,0000,0000,0900,00000,0002,年月日           ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日３ = "Dummy,年月日３*: ,0000,022,0220,0486,0000,0000,0900,00000,0002,年月日           ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日４ = "Dummy,年月日４*: ,0000,023,0220,0536,0000,0000,0900,00000,0002,年月日           ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"
        mXml画面定義.Xml年月日５ = "Dummy,年月日５*: ,0000,024,0220,0536,0000,0000,0900,00000,0002,年月日           ,000000001,0000000000000,0000099999999,0000000008,00000000,年月日を設定してください。                                 ,                  ,"

        mXml画面定義.Xml店舗１ = "Dummy,店舗１*:,0000,027,0220,0210,0000,0000,0003,00001,0000,店舗                  ,000000001,0000000000000,0000000099999,0000000005,00000001,店舗を設定してください。　０－９９９９９                   ,                  ,"
        mXml画面定義.Xmlテンダー = "Dummy,テンダー*: ,0000,028,0220,0450,0000,0000,1307,00001,0000,テンダー              ,000000001,0000000000000,0000000000999,0000000003,00000000,テンダーを設定してください。　０－９９９                   ,                  ,"

        ' This range is signed, -9999 to 9999, and is padded with spaces instead of the leading
        ' zeros the other rows use.
        mXml画面定義.Xml売上数 = "Dummy,売上数       ,0001,029,0220,0450,0000,0000,0999,00001,0000,売上数                ,000000001,        -9999,         9999,0000000003,00000000,売上数を設定してください。　-９９９９－９９９９                   ,                  ,"

        ' Check-box and radio rows use a different layout from item rows: seven leading fields
        ' (marker, flag, caption and four numbers), then eight groups of four fields, each group
        ' ending in a box or button caption.
        mXml画面定義.Xmlチェック1 = "Dummy,0,ChkBox1     ,220,480,590,062    ,0,152,024,box1    ,0,388,024,box2    ,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,0,588,014,box7    ,0,588,014,box8,"
        mXml画面定義.Xmlチェック2 = "Dummy,0,ChkBox2     ,220,520,590,062    ,0,152,024,box1    ,0,388,024,box2    ,0,588,024,box3    ,0,788,024,box4    ,0,588,024,box5    ,0,588,024,box6    ,0,588,014,box7    ,0,588,014,box8,"

        ' Only ラジオ1 and ラジオ2 are marked Use. Their first two groups carry the real button
        ' captions, while the remaining groups and ラジオ3 keep placeholder captions such as btn3.
        mXml画面定義.Xmlラジオ1 = "  Use  ,1,出力基準:   ,180,500,700,062    ,2,100,024,指定日基準   ,0,250,024,投入日基準 ,0,400,024,btn3    ,0,550,024,btn4    ,0,588,024,btn5    ,0,588,024,btn6    ,0,588,014,btn7    ,0,588,014,btn8,"
        mXml画面定義.Xmlラジオ2 = "  Use  ,1,出力単位:   ,010,100,200,300    ,2,040,040,商品コード別 ,0,040,080,品番別     ,0,040,120,btn3    ,0,040,160,btn4    ,0,040,200,btn5    ,0,040,240,btn6    ,0,588,014,btn7    ,0,588,014,btn8,"
        mXml画面定義.Xmlラジオ3 = "  Dummy,0,Radio3      ,820,360,180,250    ,0,040,030,btn1    ,0,040,055,btn2    ,0,040,080,btn3    ,0,040,105,btn4    ,0,040,130,btn5    ,0,040,155,btn6    ,0,040,180,btn7    ,0,040,205,btn8,"

        ' Report header rows start with CSV, then list column captions for the four report
        ' layouts. The long runs of empty fields pad each row out.
        mXml画面定義.Xml帳票ヘッダーA = "CSV,商品コード          ,導入数,週,売上数,在庫数,消化率,投入日  ,当初売単価,売上金額,,,,,,,,,,,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーB = "CSV,品番                ,売上数,週,売上数,在庫数,消化率,経過日数,売変日    ,粗利益,,,,,,,,,,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーC = "CSV,商品名 カラー サイズ,現在庫,週,売上数,在庫数,消化率,原単価  ,売変単価  ,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
        mXml画面定義.Xml帳票ヘッダーD = "CSV,商品名 カラー サイズ,消化率,週,売上数,在庫数,消化率,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"


        ' Written blank; subXml_to_項目Data copies whatever this property holds into gstrPrinterNm.
        mXml画面定義.Xmlプリンター = ""

        ' False creates or overwrites the file, and Shift_JIS matches the reader, so the next
        ' start takes the deserialize branch instead of regenerating. An IO failure here
        ' propagates to the caller, because the Try in subXml_画面定義_Read covers only the file-found
        ' branch.
        Dim objWriter As New System.IO.StreamWriter(mstrXml画面定義_File, False, Shift_JIS)
        serializer.Serialize(objWriter, mXml画面定義)
        objWriter.Close()
    End Sub
#End Region

#Region "Xml_to_PrgData"
    ''' <summary>
    ''' Converts every row of mXml画面定義 by splitting it on commas and passing the pieces to the
    ''' converter for its kind, with a fixed number. Item slots run 0 to 24, then 27, 28 and 29;
    ''' slots 25 and 26 receive no call here. Check boxes, radios and report headers are numbered
    ''' from 1 in their own converters, so check box 1 and item slot 1 are unrelated.
    ''' </summary>
    Private Sub subXml_to_項目Data()
        ' Preset before any conversion. The title row converted into slot 0 next carries its own
        ' Home column (0999), so which value remains depends on sub各項目定義変換処理.
        gudt項目Data(0).mintHome = 14
        Dim strXml As String
        Dim strBuff() As String


        'タイトル
        strXml = mXml画面定義.Xmlタイトル
        ' Split keeps empty fields and does not fail on an empty or Nothing row. A row missing
        ' from a loaded file still reaches the converter as a one-element array holding an empty
        ' string.
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 0)

        '店舗
        strXml = mXml画面定義.Xml店舗
        strBuff = Split(strXml, ",")
        ' Slot numbers follow the Key column of the default rows: 店舗 has Key 001 and goes to slot
        ' 1, 年月 has 002 and goes to slot 2, and so on.
        sub各項目定義変換処理(strBuff, 1)

        '年月
        strXml = mXml画面定義.Xml年月
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 2)

        '指定日
        strXml = mXml画面定義.Xml日付
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 3)

        '大分類
        strXml = mXml画面定義.Xml大分類
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 4)

        '分類
        strXml = mXml画面定義.Xml分類
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 5)

        '部門
        strXml = mXml画面定義.Xml部門
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 6)

        '仕入先
        strXml = mXml画面定義.Xml仕入先
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 7)

        'メーカー
        strXml = mXml画面定義.Xmlメーカー
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 8)

        '商品
        strXml = mXml画面定義.Xml商品
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 9)

        '得意先
        strXml = mXml画面定義.Xml得意先
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 10)

        '担当者
        strXml = mXml画面定義.Xml担当者
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 11)

        'クラス
        strXml = mXml画面定義.Xmlクラス
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 12)

        '委託
        strXml = mXml画面定義.Xml委託
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 13)

        'レポート
        strXml = mXml画面定義.Xmlレポート
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 14)

        'レジ番号
        strXml = mXml画面定義.Xmlレジ
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 15)

        '品番
        strXml = mXml画面定義.Xml品番
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 16)

        'カラー
        strXml = mXml画面定義.Xmlカラー
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 17)

        'サイズ
        strXml = mXml画面定義.Xmlサイズ
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 18)

        '季節
        strXml = mXml画面定義.Xml季節
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 19)

        '年月日
        strXml = mXml画面定義.Xml年月日
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 20)

        '年月日２
        strXml = mXml画面定義.Xml年月日２
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 21)

        '年月日３
        strXml = mXml画面定義.Xml年月日３
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 22)

        '年月日４
        strXml = mXml画面定義.Xml年月日４
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 23)

        '年月日５
        strXml = mXml画面定義.Xml年月日５
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 24)

        '店舗１
        strXml = mXml画面定義.Xml店舗１
        strBuff = Split(strXml, ",")
        ' Here the numbering jumps past 25 and 26, matching the Key values 027 for 店舗１ and 028 for
        ' テンダー in their default rows.
        sub各項目定義変換処理(strBuff, 27)

        'テンダー
        strXml = mXml画面定義.Xmlテンダー
        strBuff = Split(strXml, ",")
        sub各項目定義変換処理(strBuff, 28)

        '売上数
        If String.IsNullOrEmpty(mXml画面定義.Xml売上数) = True Then
            mXml画面定義.Xml売上数 = "Dummy,売上数,1,29,220,450,0,0,999,1,0,売上数,1,-9999,9999,0,0,売上数を設定してください。　-９９９９－９９９９,,"
        End If

        strXml = mXml画面定義.Xml売上数
        strBuff = Split(strXml, ",")
        Call sub各項目定義変換処理(strBuff, 29)

        'チェックボックス１
        strXml = mXml画面定義.Xmlチェック1
        strBuff = Split(strXml, ",")
        ' Check boxes 1 and 2 go to their own converter because their rows follow the
        ' seven-plus-eight-groups layout, not the item column layout.
        subチェックボックス定義変換処理(strBuff, 1)
        'チェックボックス２
        strXml = mXml画面定義.Xmlチェック2
        strBuff = Split(strXml, ",")
        subチェックボックス定義変換処理(strBuff, 2)

        'ラジオボックス１
        strXml = mXml画面定義.Xmlラジオ1
        strBuff = Split(strXml, ",")
        ' Radios 1 to 3 go through a separate converter. The definitions for the rbn_ buttons
        ' reach the form only through this path.
        subラジオボックス定義変換処理(strBuff, 1)
        'ラジオボックス２
        strXml = mXml画面定義.Xmlラジオ2
        strBuff = Split(strXml, ",")
        subラジオボックス定義変換処理(strBuff, 2)
        'ラジオボックス３
        strXml = mXml画面定義.Xmlラジオ3
        strBuff = Split(strXml, ",")
        subラジオボックス定義変換処理(strBuff, 3)

        '帳票ヘッダーA
        strXml = mXml画面定義.Xml帳票ヘッダーA
        strBuff = Split(strXml, ",")
        ' Header rows A to D map to report numbers 1 to 4 in order; each row's CSV marker is the
        ' first element passed in.
        sub帳票ヘッダー項目定義変換処理(strBuff, 1)

        '帳票ヘッダーB
        strXml = mXml画面定義.Xml帳票ヘッダーB
        strBuff = Split(strXml, ",")
        sub帳票ヘッダー項目定義変換処理(strBuff, 2)


        '帳票ヘッダーC
        strXml = mXml画面定義.Xml帳票ヘッダーC
        strBuff = Split(strXml, ",")
        sub帳票ヘッダー項目定義変換処理(strBuff, 3)


        '帳票ヘッダーD
        strXml = mXml画面定義.Xml帳票ヘッダーD
        strBuff = Split(strXml, ",")
        sub帳票ヘッダー項目定義変換処理(strBuff, 4)


        ' Copied as-is into the global gstrPrinterNm, so the global carries whatever printer name
        ' the definition holds, including a blank one.
        gstrPrinterNm = mXml画面定義.Xmlプリンター



        'Ｃｏｍｍａｎｄ項目定義取得処理
        strXml = mstrCommand
        strBuff = Split(strXml, ",")
        subＣｏｍｍａｎｄ項目定義変換処理(strBuff)

    End Sub
#End Region

#End Region

End Class
