Imports Oracle.DataAccess.Client

Partial Public Class frmH2540MT
    Inherits System.Windows.Forms.Form

#Region "初期処理"
    ''' <summary>
    ''' 設定値・システム設定・バイヤーマスタを読み、共通の選択画面を用意する。
    ''' </summary>
    Private Function fncStartMain() As Boolean

        ' Settings are copied into globals. Numeric settings go through fncCheck_CInt, so a blank
        ' or non-numeric setting becomes 0 instead of raising, while path and URL strings are
        ' taken as they are.
        With gobjCommDB.Xml初期設定
            gintIni会社 = fncCheck_CInt(.Xml会社)
            gintIni店舗 = fncCheck_CInt(.Xml店舗)
            gintIni端末 = fncCheck_CInt(.Xml端末)
            glngIni担当者 = fncCheck_CInt(.Xml担当者)
            gintIni担当Level = fncCheck_CInt(.Xml担当Level)
            gstrIniCSV_WRITE_PATH = .XmlCSV_WRITE_PATH
            gintIniCSV_WRITE_Last = fncCheck_CInt(.XmlCSV_WRITE_Last)
            gstrIniCSV_WRITE_PATHLast = .XmlCSV_WRITE_PATHLast
            gstrIniPDF_PATH = .XmlPDF_PATH
            gstrImageUrl = .Xml画像URL
        End With

        Dim drwData As OracleDataReader = Nothing
        Try
            'システム設定
            Dim cmdSQL As New OracleCommand("SELECT MAKER_SIIRE_SW, SYOHN_TENPO_LOCK, COLOR_NM_TYPE, SIZE_NM_TYPE FROM SYSTM WHERE KAISYA = :KAISYA", gobjCommDB.mcnnMate)
            ' With BindByName set, the :KAISYA placeholder is matched to the parameter by name
            ' rather than by position.
            cmdSQL.BindByName = True
            cmdSQL.Parameters.Add(New OracleParameter("KAISYA", gintIni会社))
            drwData = cmdSQL.ExecuteReader
            ' Only the first row is read. If the company has no SYSTM row, the four switches keep
            ' whatever values they held before. Any non-zero COLOR_NM_TYPE or SIZE_NM_TYPE counts
            ' as True.
            If drwData.Read Then
                gintSwitchMakerSiire = CInt(drwData("MAKER_SIIRE_SW"))
                gintSyohnTenpoLock = CInt(drwData("SYOHN_TENPO_LOCK"))
                gblnColorNameType = CInt(drwData("COLOR_NM_TYPE")) <> 0
                gblnSizeNameType = CInt(drwData("SIZE_NM_TYPE")) <> 0
            End If
            ' The reader is closed before the variable is reused for the buyer query.
            drwData.Close()

            'バイヤー(担当者)マスタ
            gdtbTANTO = New DataTable
            ' fncGetNM_MyTable and the buyer combo read these two columns by the names CD and NM.
            gdtbTANTO.Columns.Add("CD", GetType(Integer))
            gdtbTANTO.Columns.Add("NM", GetType(String))
            ' Because of ORDER BY CD, the combo in subInit_Form lists buyers in ascending code
            ' order.
            cmdSQL = New OracleCommand("SELECT CD, NM FROM TANTO WHERE KAISYA = :KAISYA ORDER BY CD", gobjCommDB.mcnnMate)
            cmdSQL.BindByName = True
            cmdSQL.Parameters.Add(New OracleParameter("KAISYA", gintIni会社))
            drwData = cmdSQL.ExecuteReader
            While drwData.Read
                gdtbTANTO.Rows.Add(CInt(drwData("CD")), drwData("NM").ToString.Trim)
            End While
            drwData.Close()

        Catch ex As Exception
            ' A failure in either query is logged and ends startup with False, before any
            ' selection form is created.
            gobjCommDB.psbログ出力ERR(gstrPGMID, ",初期データ取得 異常終了", ex)
            MsgBox("初期データが取得できませんでした。強制終了いたします。")
            Return False
        End Try

        '共通部品・選択画面
        gobj共通4Out5in = New clsCommDB.cls共通4Out5in
        ' This single instance is reused by every Enter lookup in subHome_Key_Down. Its gobjcommDB
        ' is set only here, while the store and department forms get theirs at each open.
        gFrmMs_Get = New FrmMs_Get.mFrmMs_Get
        gFrmMs_Get.gobjcommDB = gobjCommDB
        ' Sub店舗自由選択 and Sub部門自由選択 open these shared instances instead of creating new ones, so
        ' they must exist first and keep their state between opens.
        gFrm店舗選択 = New Frm店舗選択.mFrm店舗選択
        gFrm部門選択 = New Frm部門選択.mFrm部門選択
        gFrm季節選択 = New Frm季節選択.mFrm季節選択
        gFrm仕入選択 = New Frm仕入選択.mFrm仕入選択
        gFrmメーカー選択 = New Frmメーカー選択.mFrmメーカー選択

        Return True
    End Function

    ''' <summary>
    ''' 明細(gdtbMain)の列。グリッドの DataField と fnc対象データ取得 の項目名。
    ''' </summary>
    Private Sub subMainDataTable_Set()
        ' The table has 39 columns: 4 key columns, 7 integer codes, 4 quantities, 16 weekly
        ' columns, 3 date or day-count columns and 5 amounts.
        gdtbMain = New DataTable
        With gdtbMain.Columns
            .Add("SEQ", GetType(Integer))
            .Add("JAN", GetType(Long))
            .Add("HINBAN", GetType(String))
            .Add("JAN_NM", GetType(String))
            For Each strCol As String In {"MAKER", "SIIRE", "BUMON", "KISETU", "TANTO", "CLASS", "REPORT"}
                .Add(strCol, GetType(Integer))
            Next
            For Each strCol As String In {"SIIRE_KOSU", "URIAGE_KOSU", "ZAIKO_KOSU", "SYOKARITU"}
                .Add(strCol, GetType(Decimal))
            Next
            ' Each pass adds four columns, so pass 2 adds WEEK2, WEEK2_URIAGE, WEEK2_ZAIKO and
            ' WEEK2_SYOKARITU, for 16 in all.
            For intWeek As Integer = 0 To 3
                .Add("WEEK" & intWeek, GetType(String))
                .Add("WEEK" & intWeek & "_URIAGE", GetType(Decimal))
                .Add("WEEK" & intWeek & "_ZAIKO", GetType(Decimal))
                .Add("WEEK" & intWeek & "_SYOKARITU", GetType(Decimal))
            Next
            .Add("TONYUBI", GetType(Date))
            .Add("ZAIRYU_NISSU", GetType(Long))
            .Add("BAIHENBI", GetType(Date))
            For Each strCol As String In {"DKIN", "TOSYO_UKIN", "BAIHEN_UKIN", "URIAGE_KINGAKU", "ARARIEKI"}
                .Add(strCol, GetType(Decimal))
            Next
        End With
    End Sub

    ''' <summary>
    ''' ファンクションキーの名称。使用可否は sub画面初期化 で設定する。
    ''' </summary>
    Private Sub subInit_FuncPanel(ByVal blnFkeyUse() As Boolean)
        ' Every element of the caller's array is set to False, so all keys start unusable. Only
        ' ten key names are set here.
        Array.Clear(blnFkeyUse, 0, blnFkeyUse.Length)
        With CntFP
            .mcntFPstrF_NAME(FUNC_KEY.Key01_戻る) = "戻る"
            .mcntFPstrF_NAME(FUNC_KEY.Key03_画面初期化) = "画面初期化"
            .mcntFPstrF_NAME(FUNC_KEY.Key05_明細印刷) = "明細印刷"
            .mcntFPstrF_NAME(FUNC_KEY.Key06_印刷) = "印刷"
            .mcntFPstrF_NAME(FUNC_KEY.Key07_PDF出力) = "PDF出力"
            .mcntFPstrF_NAME(FUNC_KEY.Key08_CSV出力) = "CSV出力"
            .mcntFPstrF_NAME(FUNC_KEY.Key09_BAIIN) = "売価変更"
            .mcntFPstrF_NAME(FUNC_KEY.Key12_実行) = "実行"
            .mcntFPstrF_NAME(FUNC_KEY.Key13_クリア) = "クリア"
            .mcntFPstrF_NAME(FUNC_KEY.Key17_動作環境設定) = "動作環境設定"
        End With
    End Sub

    ''' <summary>
    ''' 各項目のタグ(I項目)と、画面定義による見出し・バイヤー一覧。
    ''' </summary>
    Private Sub subInit_Form()
        ' Both 投入期間 boxes share one tag and so map to the same gudt項目Data entry. btn選択_売上数 is
        ' tagged with a T_ value, not a Btn value.
        txt指定日.Tag = I項目.T_指定日
        txtTanto.Tag = I項目.T_担当者コード
        txt開始週.Tag = I項目.T_開始週
        txt投入期間_F.Tag = I項目.T_投入期間
        txt投入期間_T.Tag = I項目.T_投入期間
        btn選択_店舗.Tag = I項目.Btn選択_店舗
        btn選択_部門.Tag = I項目.Btn選択_部門
        btn選択_仕入先.Tag = I項目.Btn選択_仕入先
        btn選択_メーカー.Tag = I項目.Btn選択_メーカー
        btn選択_クラス.Tag = I項目.Btn選択_クラス
        btn選択_レポート.Tag = I項目.Btn選択_レポート
        btn選択_品番.Tag = I項目.Btn選択_品番
        btn選択_シーズン.Tag = I項目.Btn選択_シーズン
        btn選択_売上数.Tag = I項目.T_売上個数

        lbl指定日.Text = gudt項目Data(I項目.T_指定日).mstrName.Trim
        lblTantoCD.Text = gudt項目Data(I項目.T_担当者コード).mstrName.Trim
        lbl開始週.Text = gudt項目Data(I項目.T_開始週).mstrName.Trim
        lbl投入期間.Text = gudt項目Data(I項目.T_投入期間).mstrName.Trim
        lbl店舗.Text = gudt項目Data(I項目.Btn選択_店舗).mstrName.Trim
        lbl部門.Text = gudt項目Data(I項目.Btn選択_部門).mstrName.Trim
        lbl仕入先.Text = gudt項目Data(I項目.Btn選択_仕入先).mstrName.Trim
        lblメーカー.Text = gudt項目Data(I項目.Btn選択_メーカー).mstrName.Trim
        lblクラス.Text = gudt項目Data(I項目.Btn選択_クラス).mstrName.Trim
        lblレポート.Text = gudt項目Data(I項目.Btn選択_レポート).mstrName.Trim
        lbl品番.Text = gudt項目Data(I項目.Btn選択_品番).mstrName.Trim
        lblシーズン.Text = gudt項目Data(I項目.Btn選択_シーズン).mstrName.Trim
        lbl売上数.Text = gudt項目Data(I項目.T_売上個数).mstrName.Trim

        ' Group captions are trimmed, but the radio button texts are used as they are.
        With gudtラジオボックス項目Data(I項目.R_抽出方法)
            lbl出力基準.Text = .mstrGbxNm.Trim
            rbn_指定日.Text = .mstrchkNm1
            rbn_投入日.Text = .mstrchkNm2
        End With
        With gudtラジオボックス項目Data(I項目.R_並替順)
            lbl出力単位.Text = .mstrGbxNm.Trim
            rbn_商品コード.Text = .mstrchkNm1
            rbn_品番.Text = .mstrchkNm2
        End With

        'バイヤー一覧(gdtbTANTO の行順)
        cboTanto.Items.Clear()
        For Each dtrTanto As DataRow In gdtbTANTO.Rows
            ' The "####0" pattern neither pads nor cuts, so code 7 with name ABC gives "7 ABC".
            cboTanto.Items.Add(Format(dtrTanto("CD"), "####0") & " " & dtrTanto("NM").ToString)
        Next

        ' The first header cell's back colour is saved in mintHeaderBackColor.
        mintHeaderBackColor = mrsMEISAI.ColumnHeaders(0).Cells(0).Style.BackColor
    End Sub

    ''' <summary>
    ''' 表示するプリンター名: 設定されたもの、なければ通常使うプリンター。
    ''' </summary>
    Private Function fncCheckPrinter(ByVal strPrinter As String) As String
        ' The order is the configured name, then the system default printer, then a fixed
        ' placeholder text.
        If strPrinter <> "" Then
            Return strPrinter
        End If
        Dim prtSettings As New System.Drawing.Printing.PrinterSettings
        ' A new PrinterSettings refers to the default printer. IsValid is False when that printer
        ' cannot be used.
        If prtSettings.IsValid AndAlso prtSettings.PrinterName <> "" Then
            Return prtSettings.PrinterName
        End If
        Return "プリンター未設定"
    End Function

    ''' <summary>
    ''' 環境設定(F17)で選ばれたプリンターを画面定義に保存し、画面に反映する。
    ''' </summary>
    Friend Sub subプリンター設定(ByVal strPrinter As String)
        ' The whole screen definition is written again with Shift_JIS, overwriting the file
        ' because append is False.
        mXml画面定義.Xmlプリンター = strPrinter
        Dim objWriter As New System.IO.StreamWriter(mstrXml画面定義_File, False, Shift_JIS)
        serializer.Serialize(objWriter, mXml画面定義)
        objWriter.Close()
        gstrPrinterNm = strPrinter
        lblPrinter.Text = fncCheckPrinter(strPrinter)
        ' Header panel slot 11 holds the raw name, which can be empty, while lblPrinter shows the
        ' fallback from fncCheckPrinter.
        CntHP.mcntHP_NAME(11) = strPrinter
        CntHP.mcntHP_Disp()
    End Sub
#End Region

#Region "名称取得"
    Public Function gFnc担当名称取得(ByVal lng担当者 As Long) As String
        ' CInt narrows the Long, so a code outside the Integer range raises OverflowException.
        Return fncGetNM_MyTable(gdtbTANTO, CInt(lng担当者))
    End Function

    ''' <summary>
    ''' CD・NM 列の表からコードの名称を返す。ないときは空。
    ''' </summary>
    Private Function fncGetNM_MyTable(ByVal dtbTable As DataTable, ByVal intCD As Integer) As String
        ' This is a linear scan in which the first matching row wins.
        For Each dtrRow As DataRow In dtbTable.Rows
            If CInt(dtrRow("CD")) = intCD Then
                Return dtrRow("NM").ToString
            End If
        Next
        Return ""
    End Function

    Private Function fncCheck_CInt(ByVal strValue As String) As Integer
        ' IsNumeric accepts decimals, and CInt then rounds half to even: "12.6" gives 13 and
        ' "12.5" gives 12.
        If IsNumeric(strValue) Then
            Return CInt(strValue)
        End If
        Return 0
    End Function
#End Region

#Region "カレンダー・売価変更"
    ''' <summary>
    ''' Because these fields are WithEvents, the handlers below attach to each new instance assigned
    ''' in subShowCalendar.
    ''' </summary>
    Private WithEvents mfrmCalendar As Form
    Private WithEvents mcalMonth As MonthCalendar

    ''' <summary>
    ''' 月カレンダーを開き、選んだ日付を yyyy/MM/dd で項目に入れる。
    ''' </summary>
    Private Sub subShowCalendar(ByVal objText As Object)
        Dim txtDate As TextBox = CType(objText, TextBox)
        Dim dtmDate As Date
        mfrmCalendar = New Form
        mcalMonth = New MonthCalendar
        mfrmCalendar.Text = "カレンダー"
        mfrmCalendar.FormBorderStyle = FormBorderStyle.FixedToolWindow
        mfrmCalendar.StartPosition = FormStartPosition.CenterParent
        mfrmCalendar.KeyPreview = True
        mcalMonth.MaxSelectionCount = 1
        ' If the text is not a valid date, the calendar opens on its own default date.
        If Date.TryParse(txtDate.Text, dtmDate) Then
            mcalMonth.SetDate(dtmDate)
        End If
        mfrmCalendar.Controls.Add(mcalMonth)
        ' The window is sized to the calendar's size.
        mfrmCalendar.ClientSize = mcalMonth.Size
        ' ShowDialog returns once a handler below sets DialogResult. Closing the window from its
        ' title bar counts as a cancel and leaves the text unchanged.
        If mfrmCalendar.ShowDialog(Me) = DialogResult.OK Then
            ' Only SelectionStart is used, which is enough because MaxSelectionCount is 1.
            txtDate.Text = Format(mcalMonth.SelectionStart, "yyyy/MM/dd")
        End If
        mfrmCalendar.Dispose()
    End Sub

    '日付をクリックするか Enter で決定、Esc で取消
    Private Sub mcalMonth_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles mcalMonth.DateSelected
        ' Setting DialogResult on a modal form closes it.
        mfrmCalendar.DialogResult = DialogResult.OK
    End Sub

    Private Sub mfrmCalendar_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mfrmCalendar.KeyDown
        ' Because KeyPreview is True, the form sees Enter and Esc before the calendar control
        ' does.
        If e.KeyCode = Keys.Enter Then
            mfrmCalendar.DialogResult = DialogResult.OK
        ElseIf e.KeyCode = Keys.Escape Then
            mfrmCalendar.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub SetEnabledState(ByVal blnEnabled As Boolean)
        ' Disabling the form also disables every child control on it.
        Me.Enabled = blnEnabled
    End Sub
#End Region

End Class
