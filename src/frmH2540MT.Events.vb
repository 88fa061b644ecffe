' Event handlers for the frmH2540MT screen. On load they start the shared common object, open or
' reuse the database connection, read the screen definition and set up the header and function-key
' panels. On close they write the operator settings back and release the module-level objects.
' Function keys, pressed or clicked, arrive in CntFP_cntFkey_Down, which dispatches to screen
' reset, search, printing, PDF or CSV output, an external price-change program and a settings
' dialog. Print, PDF and CSV need gdtbMain to hold rows, so a search must run first. Focus
' handlers show each field's guide text from gudt項目Data, looked up by the control's Tag, and
' mblnChk_Cancel is raised while code moves focus or resets values.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow

Partial Public Class frmH2540MT
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs after the form has closed. The settings are assigned into the common object's Xml初期設定
    ''' fields before psb共通終了 is called. For example, an operator value of 42 is stored as "00042"
    ''' and a level of 3 as "3".
    ''' </summary>
    Private Sub frmH2540MT_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ModH2540MT_Main.gobjCommDB.Xml初期設定.Xml担当者 = Format(ModH2540MT_Main.glngIni担当者, "00000")
        ModH2540MT_Main.gobjCommDB.Xml初期設定.Xml担当Level = Format(ModH2540MT_Main.gintIni担当Level, "0")
        ModH2540MT_Main.gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = ModH2540MT_Main.gstrIniCSV_WRITE_PATHLast

        ModH2540MT_Main.gobjCommDB.psb共通終了()

        ' The connection is closed only when this form opened it in Load, which is when mblnDBOpen
        ' is True. A connection taken over from ModH2540MT_Main.mcnnMate is left open.
        If mblnDBOpen Then
            ModH2540MT_Main.gobjCommDB.mcnnMate.Close()
        End If

        ' From here on gobjCommDB is Nothing, so nothing later in this handler may use it. The
        ' remaining references to masters, child forms and helper objects are then dropped in
        ' turn.
        ModH2540MT_Main.gobjCommDB = Nothing

        ModH2540MT_Main.gobjTenpo = Nothing
        ModH2540MT_Main.gobjDbnri = Nothing
        ModH2540MT_Main.gobjBunri = Nothing
        ModH2540MT_Main.gobjBumon = Nothing
        ModH2540MT_Main.gobjSiire = Nothing
        ModH2540MT_Main.gobjMaker = Nothing
        ModH2540MT_Main.gobjHinban = Nothing
        ModH2540MT_Main.gobjSyohn = Nothing
        ModH2540MT_Main.gobjSNAME = Nothing
        ModH2540MT_Main.gobjSystm = Nothing
        ModH2540MT_Main.gobjTanto = Nothing
        ModH2540MT_Main.gobjTaxmf = Nothing

        gFrmMs_Get = Nothing
        gFrmプリント範囲 = Nothing
        gFrm店舗選択 = Nothing
        gFrm部門選択 = Nothing
        gFrm季節選択 = Nothing
        gFrm仕入選択 = Nothing
        gFrmメーカー選択 = Nothing
        gFrmMT2_Syohn_Get = Nothing

        gobjPassWord = Nothing
        gobj日付管理 = Nothing

        gobj共通TAX = Nothing
        gobj共通JAN = Nothing
        gobj共通4Out5in = Nothing
    End Sub

    ''' <summary>
    ''' Each startup step depends on the one before it: common start, then the connection, then
    ''' fncStartMain, then the screen definition, the data table and the panels. A failure in any of
    ''' the first three ends the process with End, which does not raise FormClosed.
    ''' </summary>
    Private Sub frmH2540MT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gstrVER = "Ver " & Me.ProductVersion
        ' The startup folder is also used for mstrPATH and for locating clsCommDB.dll and
        ' H8221MT.exe.
        ModH2540MT_Main.gstrAPL_PATH = System.Windows.Forms.Application.StartupPath

        ModH2540MT_Main.gobjCommDB.mstrPATH = ModH2540MT_Main.gstrAPL_PATH

        If ModH2540MT_Main.gobjCommDB.pfc共通開始(Nothing) = False Then
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
        End If

        ' If the module's connection is already open, it is shared into gobjCommDB and mblnDBOpen
        ' stays False, so FormClosed will not close it. Otherwise gobjCommDB opens its own
        ' connection, and the module copy is pointed at that same connection.
        If ModH2540MT_Main.mcnnMate.State = ConnectionState.Closed Then
            If ModH2540MT_Main.gobjCommDB.pfcDBOpen() = False Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
            End If

            ModH2540MT_Main.mcnnMate = ModH2540MT_Main.gobjCommDB.mcnnMate
            mblnDBOpen = True

        Else
            ModH2540MT_Main.gobjCommDB.mcnnMate = ModH2540MT_Main.mcnnMate
            mblnDBOpen = False
        End If

        '★メイン処理
        If Not fncStartMain() Then
            End
        End If

        ' Command() returns the command-line arguments after the program name as one string.
        mstrCommand = Command()

        '画面定義Xmlデータ取得
        subXml_画面定義_Read()
        ' A broken definition has shown message 90 and closed the form; nothing after this may run.
        If Me.IsDisposed Then Exit Sub

        'メインデータテーブルの設定
        subMainDataTable_Set()

        ' Element 0 of gudt項目Data supplies the header title, so it is read only after the
        ' definition and main table steps above have run.
        gHeaderTitle = gudt項目Data(0).mstrMemo1.TrimEnd

        '画面の初期化
        subInit_HeadPanel()

        'FunctionPanelの初期化
        subInit_FuncPanel(mblnFkeyUse)

        ' The first column-header section of the detail grid gives the default sort. Each header
        ' cell with a SortCellName is added to mMEISAI_Order in header order, always ascending;
        ' cells without one are skipped.
        Dim hcCl As ColumnHeaderCell

        '明細部の ORDER から並べる
        For Each hcCl In mrsMEISAI.ColumnHeaders(0).Cells
            If hcCl IsNot Nothing AndAlso Not String.IsNullOrEmpty(hcCl.SortCellName) Then
                mMEISAI_Order.Add(hcCl.SortCellName, "ASC")
            End If
        Next hcCl

        '画面項目を初期化
        subInit_Form()

        mblnModeASP = False

        ' ASP mode needs two things: a clsCommDB.dll whose product version, with the dots removed,
        ' reads at least 2050 (the digits 2, 0, 5, 0 give exactly 2050), and gintSYS_TYPE equal to
        ' 1. Otherwise mblnModeASP stays False.
        Dim itx As FileVersionInfo = FileVersionInfo.GetVersionInfo(ModH2540MT_Main.gstrAPL_PATH & "\" & "clsCommDB.dll")
        If Val(itx.ProductVersion.Replace(".", "")) >= 2050 Then
            If ModH2540MT_Main.gobjCommDB.gintSYS_TYPE = 1 Then
                mblnModeASP = True
            End If
        End If

        ' Outside ASP mode, lblPrinter shows what fncCheckPrinter returns for the printer named in
        ' the screen definition. In ASP mode the check is not run, and the label and its title are
        ' hidden.
        If Not mblnModeASP Then
            'プリンター状態チェック
            lblPrinter.Text = fncCheckPrinter(mXml画面定義.Xmlプリンター.Trim())
        Else
            lblPrinter.Visible = False
            lblPrnTitle.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Runs after Load, so mblnModeASP already has its final value when sub画面初期化 sets the Key17
    ''' flag from it.
    ''' </summary>
    Private Sub frmH2540MT_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        CntHP.mcntHP_Disp()

        ' The panel first shows the flags as Load left them; sub画面初期化 below sets the key flags and
        ' redraws the panel again.
        subFkey_Function()

        sub画面初期化()

        ' pnlKey is enabled and mblnChk_Cancel lowered only after the screen reset. Refresh then
        ' paints the form before focus goes to the first field.
        pnlKey.Enabled = True
        mblnChk_Cancel = False

        Me.Refresh()
        Call subSetFocus_KeyControl()    '先頭項目にカーソル移動

    End Sub

    ''' <summary>
    ''' Copies the 24 key-enable flags, indexed 1 to 24, into the function panel and redraws it with
    ''' mode 1. Callers must set mblnFkeyUse first, as sub画面初期化 does.
    ''' </summary>
    Private Sub subFkey_Function()

        Dim lngi As Integer

        For lngi = 1 To 24
            CntFP.mcntFPintF_FUNC(lngi) = mblnFkeyUse(lngi)
        Next

        CntFP.cntsubFP_Disp(1)

    End Sub

    ''' <summary>
    ''' Resets the conditions, key flags, grid and data table. mblnChk_Cancel stays True for the
    ''' whole reset and is lowered only at the end.
    ''' </summary>
    Private Sub sub画面初期化()

        mblnChk_Cancel = True

        'コントロール初期化
        subInit_Control()

        'Fkey初期化
        mblnFkeyUse(ModH2540MT_Main.FUNC_KEY.Key01_戻る) = True
        mblnFkeyUse(ModH2540MT_Main.FUNC_KEY.Key03_画面初期化) = True
        mblnFkeyUse(ModH2540MT_Main.FUNC_KEY.Key05_明細印刷) = True
        mblnFkeyUse(ModH2540MT_Main.FUNC_KEY.Key06_印刷) = True
        mblnFkeyUse(ModH2540MT_Main.FUNC_KEY.Key07_PDF出力) = True
        mblnFkeyUse(ModH2540MT_Main.FUNC_KEY.Key08_CSV出力) = True
        mblnFkeyUse(ModH2540MT_Main.FUNC_KEY.Key09_BAIIN) = True
        mblnFkeyUse(ModH2540MT_Main.FUNC_KEY.Key12_実行) = True
        mblnFkeyUse(ModH2540MT_Main.FUNC_KEY.Key13_クリア) = True
        ' Key17 is the only flag here that can become False, which happens in ASP mode. The other
        ' listed keys are only switched on by this routine, and flags not listed keep their
        ' previous value.
        mblnFkeyUse(ModH2540MT_Main.FUNC_KEY.Key17_動作環境設定) = Not mblnModeASP

        ' Must follow the flag assignments so that the panel shows the keys just enabled.
        subFkey_Function()

        'mrsMEISAIをクリア
        mrsMEISAI.DataSource = Nothing
        ' With DataSource already Nothing, the repaint shows an empty grid. gdtbMain is then
        ' cleared, and its row count of 0 makes the print, PDF and CSV keys stop with a message
        ' until a new search.
        mrsMEISAI.Refresh()

        'データテーブルをクリア
        gdtbMain.Clear()

        mblnChk_Cancel = False

    End Sub

    ''' <summary>
    ''' A new gudt検索条件 drops every previous selection before the defaults are applied. The radio
    ''' buttons and the sales-quantity range take their defaults from the screen definition data.
    ''' </summary>
    Private Sub subInit_Control()

        gudt検索条件 = New ModH2540MT_Main.gudt検索条件Def

        'ラジオボタンの設定
        rbn_指定日.Checked = gudtラジオボックス項目Data(I項目.R_抽出方法).mblnchkNm1_Chk
        rbn_投入日.Checked = gudtラジオボックス項目Data(I項目.R_抽出方法).mblnchkNm2_Chk
        rbn_商品コード.Checked = gudtラジオボックス項目Data(I項目.R_並替順).mblnchkNm1_Chk
        rbn_品番.Checked = gudtラジオボックス項目Data(I項目.R_並替順).mblnchkNm2_Chk

        gudt検索条件.lngUriKosu_F = gudt項目Data(I項目.T_売上個数).mlngInitFrom
        gudt検索条件.lngUriKosu_T = gudt項目Data(I項目.T_売上個数).mlngInitTo

        lbl選択件数_売上数.Text = "未設定"

        '選択項目の設定
        Dim lngTag As Integer
        ' Walks every value from 1 to 99 as an I項目 member. Values that match no Case do nothing,
        ' so only the listed fields get defaults. mblnChk_Cancel is held True during each
        ' assignment.
        For lngTag = 1 To 99

            '各項目に初期値をセット
            With Me
                mblnChk_Cancel = True
                Select Case CType(lngTag, I項目)
                    Case I項目.T_指定日
                        .txt指定日.Text = Format(Today, "yyyy/MM/dd")

                    Case I項目.T_開始週
                        .txt開始週.Text = "1"
                        .txt開始週.Enabled = False

                    Case I項目.T_投入期間
                        ' Computes the first day of the current month. The yyyyMMdd integer is
                        ' divided by 100 and truncated by Int, which drops the day digits;
                        ' multiplying by 100 and adding 1 puts day 01 back. The "0000/00/00" mask
                        ' then inserts slashes so CDate can parse the value, and the result is
                        ' reformatted as yyyy/MM/dd. The period therefore defaults to the month so
                        ' far, ending today.
                        .txt投入期間_F.Text = Format(CDate(Format(Int(CInt(Format(Today, "yyyyMMdd")) / 100) * 100 + 1, "0000/00/00")), "yyyy/MM/dd")
                        .txt投入期間_T.Text = Format(Today, "yyyy/MM/dd")

                    Case I項目.T_担当者コード
                        ' "0" means no operator filter; txtTanto_Validated maps it to the same
                        ' "指定なし" label.
                        .txtTanto.Text = "0"
                        .lblTantoNM.Text = "指定なし"

                    Case I項目.Btn選択_店舗
                        ' Each selection button clears its code and name lists and shows a count
                        ' of "0件". The report selection is set to Nothing rather than to an empty
                        ' string.
                        gudt検索条件.strTENPO_CD = ""
                        gudt検索条件.strTENPO_NM = ""
                        .lbl選択件数_店舗.Text = "0件"

                    Case I項目.Btn選択_メーカー
                        gudt検索条件.strMAKER_CD = ""
                        gudt検索条件.strMAKER_NM = ""
                        .lbl選択件数_メーカー.Text = "0件"

                    Case I項目.Btn選択_仕入先
                        gudt検索条件.strSIIRE_CD = ""
                        gudt検索条件.strSIIRE_NM = ""
                        .lbl選択件数_仕入先.Text = "0件"

                    Case I項目.Btn選択_クラス
                        gudt検索条件.strCLASS_CD = ""
                        gudt検索条件.strCLASS_NM = ""
                        .lbl選択件数_クラス.Text = "0件"

                    Case I項目.Btn選択_レポート
                        gudt検索条件.strReportCode = Nothing
                        .lbl選択件数_レポート.Text = "0件"

                    Case I項目.Btn選択_シーズン
                        gudt検索条件.strSEASON_CD = ""
                        gudt検索条件.strSEASON_NM = ""
                        .lbl選択件数_シーズン.Text = "0件"

                    Case I項目.Btn選択_部門
                        gudt検索条件.strBUMON_CD = ""
                        gudt検索条件.strBUMON_NM = ""
                        .lbl選択件数_部門.Text = "0件"

                    Case I項目.Btn選択_品番
                        gudt検索条件.strHINBAN_CD = ""
                        gudt検索条件.strHINBAN_NM = ""
                        .lbl選択件数_品番.Text = "0件"

                End Select
            End With
        Next

        mblnChk_Cancel = False

    End Sub

    '****************************************************************
    ' 機能      :コントロールにフォーカスセット
    '****************************************************************
    Private Sub subSetFocus_KeyControl()

        ' Focus moves with mblnChk_Cancel raised, and the flag is lowered right after Focus
        ' returns.
        mblnChk_Cancel = True

        '先頭ｺﾝﾄﾛｰﾙ
        Me.txt指定日.Focus()

        mblnChk_Cancel = False

    End Sub

    ''' <summary>
    ''' Holding Shift switches the function panel to mode 2, and releasing it in KeyUp returns it to
    ''' mode 1.
    ''' </summary>
    Private Sub frmH2540MT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.ShiftKey 'SHIFTキーのみの場合
                CntFP.cntsubFP_Disp(2)
            Case Keys.F1 To Keys.F24
                ' Keys.F1 is 112 and Keys.F24 is 135, so subtracting 111 gives the function key
                ' number from 1 to 24; for example, F12 (123) becomes 12.
                CntFP.cntFkey_Down_Chk(e.KeyCode - 111)

            Case Keys.Up
                ' Up moves focus backwards, with wrap, except inside the grid and on rbn_指定日.
                ' mblnFlgUpKey is True only while SelectNextControl runs and is reset whichever
                ' branch was taken.
                If Me.ActiveControl IsNot mrsMEISAI AndAlso Me.ActiveControl IsNot rbn_指定日 Then
                    mblnFlgUpKey = True
                    Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
                End If
                mblnFlgUpKey = False

            Case Keys.Down
                ' Down moves focus forward, with wrap, except inside the grid and on btn選択_品番.
                If Me.ActiveControl IsNot mrsMEISAI AndAlso Me.ActiveControl IsNot btn選択_品番 Then
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                End If

            ' PageUp and PageDown are caught but do nothing.
            Case Keys.PageUp
            Case Keys.PageDown

        End Select

    End Sub

    Private Sub frmH2540MT_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        Select Case e.KeyCode

            Case Keys.ShiftKey 'SHIFTキーのみの場合
                CntFP.cntsubFP_Disp(1)

        End Select

    End Sub

    ''' <summary>
    ''' When e is False, mblnChk_Cancel is cleared and NnsExitCheckSh is turned back on. When e is
    ''' True and the key number is 1, 3 or 13, the exit checks are switched off and mblnChk_Cancel
    ''' is raised until the next call with e False. For other keys, nothing changes.
    ''' </summary>
    Private Sub CntFP_cntFkey_Mouse(e As Boolean, intI As Integer) Handles CntFP.cntFkey_Mouse

        If e = False Then
            Me.mblnChk_Cancel = False
            NnsTextBox.NnsTextBox.NnsExitCheckSh = True
        Else
            If intI = 1 Or intI = 3 Or intI = 13 Then
                NnsTextBox.NnsTextBox.NnsExitCheckSh = False
                Me.mblnChk_Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Receives the 1-based function key number from the panel and dispatches on it.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(e As Integer) Handles CntFP.cntFkey_Down

        Select Case e

            Case ModH2540MT_Main.FUNC_KEY.Key01_戻る

                ' Exit Sub right after Close keeps anything further from running on the closing
                ' form.
                Me.Close()
                Exit Sub

            Case ModH2540MT_Main.FUNC_KEY.Key03_画面初期化

                Call sub画面初期化()
                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)

                Call subSetFocus_KeyControl()    '先頭項目にカーソル移動

            Case ModH2540MT_Main.FUNC_KEY.Key06_印刷

                ' Print, detail print, PDF and CSV each return with a warning while gdtbMain has
                ' no rows, so a search with key 12 has to fill the table first.
                If gdtbMain.Rows.Count = 0 Then
                    MessageBox.Show("印刷するデータを検索してから行います。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                Dim MyFrm As New mFrmRptPrint
                ' gintPrintType is set before the modal mFrmRptPrint opens: 1 for detail print, 2
                ' for print and 3 for PDF.
                gintPrintType = 2
                MyFrm.ShowDialog()
                MyFrm = Nothing

                Me.Cursor = System.Windows.Forms.Cursors.Default


                ' After each output, mode 6 draws the progress bar reset to 0, and mode 5 draws
                ' the cleared message line.
                CntFP.mcntFPintPbar(0) = 0
                CntFP.cntsubFP_Disp(6)

                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)


                Call subSetFocus_KeyControl()    '先頭項目にカーソル移動

            Case ModH2540MT_Main.FUNC_KEY.Key07_PDF出力

                If gdtbMain.Rows.Count = 0 Then
                    MessageBox.Show("印刷するデータを検索してから行います。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                '確認メッセージ表示
                With ModH2540MT_Main.gobjCommDB
                    ' The PDF confirmation text is shown only when FncGET_MSG returns True;
                    ' otherwise the panel is redrawn with the message it already had.
                    If .FncGET_MSG(E_EIJI_MSG.Msg_PDF出力の実行, E_EIJI_MSG.Msg_PDF出力の実行) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With

                CntFP.cntsubFP_Disp(5)

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' The print dialog opens in PDF mode only when fncPDFFile_Out returns 0. Any other
                ' value skips the dialog, and the cursor and panel are reset either way.
                If fncPDFFile_Out() = 0 Then
                    Dim MyFrm As New mFrmRptPrint
                    gintPrintType = 3
                    MyFrm.ShowDialog()
                    MyFrm = Nothing
                End If

                Me.Cursor = System.Windows.Forms.Cursors.Default

                CntFP.mcntFPintPbar(0) = 0
                CntFP.cntsubFP_Disp(6)

                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)

                Call subSetFocus_KeyControl()    '先頭項目にカーソル移動

            Case ModH2540MT_Main.FUNC_KEY.Key08_CSV出力
                If gdtbMain.Rows.Count = 0 Then
                    MessageBox.Show("印刷するデータを検索してから行います。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                '共通 ＣＳＶ書出
                subＣＳＶ書出処理()

                Me.Cursor = System.Windows.Forms.Cursors.Default

                CntFP.mcntFPintPbar(0) = 0
                CntFP.cntsubFP_Disp(6)

                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)

                Call subSetFocus_KeyControl()    '先頭項目にカーソル移動


            Case ModH2540MT_Main.FUNC_KEY.Key05_明細印刷

                If gdtbMain.Rows.Count = 0 Then
                    MessageBox.Show("印刷するデータを検索してから行います。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                Dim MyFrm As New mFrmRptPrint
                gintPrintType = 1
                MyFrm.ShowDialog()
                MyFrm = Nothing

                Me.Cursor = System.Windows.Forms.Cursors.Default

                CntFP.mcntFPintPbar(0) = 0
                CntFP.cntsubFP_Disp(6)

                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)


                Call subSetFocus_KeyControl()    '先頭項目にカーソル移動

            Case ModH2540MT_Main.FUNC_KEY.Key09_BAIIN
                BaiinStart()

            Case ModH2540MT_Main.FUNC_KEY.Key12_実行
                ' A run is ignored while mblnDoubleAction is True, and the flag is cleared at the
                ' end of a completed search. Conditions rejected by fnc検索条件チェック stop the run
                ' before the cursor or message change.
                If mblnDoubleAction Then
                    Exit Sub
                End If

                If Not fnc検索条件チェック() Then
                    Exit Sub
                End If


                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                CntFP.mcntFPstrMsg = "実行中です。"
                CntFP.cntsubFP_Disp(5)

                ' Refresh paints the wait cursor and the "実行中です。" message before fncデータ検索 blocks
                ' the UI thread.
                Me.Refresh()

                'データの取得
                fncデータ検索()

                Me.Cursor = System.Windows.Forms.Cursors.Default

                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)

                Call subSetFocus_KeyControl()    '先頭項目にカーソル移動

                mblnDoubleAction = False

            Case ModH2540MT_Main.FUNC_KEY.Key13_クリア
                '検索条件をクリア
                mblnChk_Cancel = False
                ' Clear calls the master lookup with -14 and no label, the negative of the
                ' operator tag 14 used by txtTanto. Its return value is ignored.
                fnc検索ByMasterGet(-14, Nothing)

                CntFP.cntsubFP_Disp(1)

                Call subSetFocus_KeyControl()    '先頭項目にカーソル移動

            Case ModH2540MT_Main.FUNC_KEY.Key17_動作環境設定

                Dim My設定 As New frmH2540MT_設定
                ' The settings dialog is modal; after it closes, the panel is redrawn with mode 1
                ' and focus returns to the first field.
                My設定.ShowDialog()
                My設定 = Nothing
                CntFP.cntsubFP_Disp(1)

                Call subSetFocus_KeyControl()

        End Select

    End Sub

    ''' <summary>
    ''' Launches H8221MT.exe from the startup folder for the current grid row; nothing happens if no
    ''' row is current or the file is absent. The maker is always passed. The part number is passed
    ''' only when it is not blank, trimmed and with inner double quotes escaped as \". For example,
    ''' MAKER 12 and HINBAN ab"c give the arguments -maker 12 -hinban "ab\"c" with a trailing space.
    ''' </summary>
    Private Sub BaiinStart()

        Dim row As GrapeCity.Win.MultiRow.Row


        row = mrsMEISAI.CurrentRow


        If row Is Nothing Then
            Exit Sub
        End If

        Dim fileName As String = Application.StartupPath & "\H8221MT.exe"

        If My.Computer.FileSystem.FileExists(fileName) Then

            Dim state As New BaiinLaunchState()
            state.Owner = Me

            Dim args As String

            args = String.Empty


            Dim maker As Integer = CInt(row.Cells("MAKER").Value)
            args &= String.Format("-maker {0} ", maker)


            Dim hinban As String = CStr(row.Cells("HINBAN").Value)
            If Not String.IsNullOrWhiteSpace(hinban) Then
                args &= String.Format("-hinban ""{0}"" ", hinban.Trim().Replace("""", "\"""))
            End If

            Dim ps As New Process

            ps.StartInfo.FileName = fileName
            ps.StartInfo.Arguments = args

            ' EnableRaisingEvents must be True, or Process.Exited is never raised and the state
            ' object gets no exit call.
            ps.EnableRaisingEvents = True
            state.EnableAction = New Action(Of Boolean)(AddressOf SetEnabledState)

            Dim boolExe As Boolean
            Try

                ' If Start throws, a message is shown and boolExe stays False, so the form is not
                ' disabled.
                boolExe = ps.Start
            Catch ex As Exception
                MessageBox.Show("売価変更が実行できません。実行をキャンセルします。", "確認")
            End Try

            If boolExe Then
                ' On a successful start, SetEnabledState(False) runs through the state object, and
                ' the Exited handler on state.OnEventRaised is attached. state.Owner holds this
                ' form.
                state.EnableAction.Invoke(False)

                AddHandler ps.Exited, AddressOf state.OnEventRaised

            End If

        End If


    End Sub

    ''' <summary>
    ''' Shows the guide text of the focused header control, so each control's Tag must be a number
    ''' that indexes gudt項目Data. When gblnFlgGuidMsg残す is set, one focus change keeps the current
    ''' message and clears the flag.
    ''' </summary>
    Private Sub HeddaControl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
                                            Handles txtTanto.GotFocus, txt投入期間_T.GotFocus, txt投入期間_F.GotFocus _
                                                  , txt開始週.GotFocus _
                                                  , txt指定日.GotFocus _
                                                  , btn選択_店舗.GotFocus, btn選択_クラス.GotFocus, btn選択_仕入先.GotFocus _
                                                  , btn選択_メーカー.GotFocus, btn選択_品番.GotFocus, btn選択_部門.GotFocus _
                                                  , btn選択_シーズン.GotFocus, btn選択_レポート.GotFocus, btn選択_売上数.GotFocus

        If gblnFlgGuidMsg残す Then
            gblnFlgGuidMsg残す = False
            Exit Sub
        End If

        CntFP.mcntFPstrMsg = gudt項目Data(CInt(CType(sender, Control).Tag)).mstrMemo1
        CntFP.cntsubFP_Disp(5)

    End Sub

    Private Sub rbn_抽出方法_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbn_投入日.GotFocus, rbn_指定日.GotFocus

        If gblnFlgGuidMsg残す Then
            gblnFlgGuidMsg残す = False
            Exit Sub
        End If

        ' Colons are removed from the group name and a prompt is appended; for example, a group
        ' name "抽出方法:" becomes "抽出方法を選択してください。".
        CntFP.mcntFPstrMsg = Replace(gudtラジオボックス項目Data(I項目.R_抽出方法).mstrGbxNm.Trim, ":", "") & "を選択してください。"
        CntFP.cntsubFP_Disp(5)

    End Sub

    ''' <summary>
    ''' Both radios share this handler, so it runs twice per switch: once for the button losing the
    ''' check and once for the button gaining it. Each run reads rbn_指定日, so the final state is the
    ''' same either way. With 指定日 chosen the week and period fields are disabled; otherwise they are
    ''' enabled.
    ''' </summary>
    Private Sub rbn_指定日_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbn_投入日.CheckedChanged _
                                                                                                     , rbn_指定日.CheckedChanged
        If rbn_指定日.Checked Then
            'txt開始週の入力を無効
            txt開始週.Enabled = False
            'txt投入期間_Fの入力を無効
            txt投入期間_F.Enabled = False
            'txt投入期間_Tの入力を無効
            txt投入期間_T.Enabled = False
        Else
            'txt開始週の入力を有効
            txt開始週.Enabled = True
            'txt投入期間_Fの入力を有効
            txt投入期間_F.Enabled = True
            'txt投入期間_Tの入力を有効
            txt投入期間_T.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter on a radio button moves focus forward with wrap, as Tab would.
    ''' </summary>
    Private Sub rbn_指定日_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbn_指定日.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub rbn_投入日_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbn_投入日.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
    Private Sub rbn_並替順_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbn_品番.GotFocus, rbn_商品コード.GotFocus

        If gblnFlgGuidMsg残す Then
            gblnFlgGuidMsg残す = False
            Exit Sub
        End If

        CntFP.mcntFPstrMsg = Replace(gudtラジオボックス項目Data(I項目.R_並替順).mstrGbxNm.Trim, ":", "") & "を選択してください。"
        CntFP.cntsubFP_Disp(5)

    End Sub

    Private Sub rbn_商品コード_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbn_商品コード.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


    Private Sub rbn_品番_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbn_品番.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub


    ''' <summary>
    ''' "0" shows "指定なし". Any other text is converted by fncCheck_CInt and looked up in gdtbTANTO
    ''' for the name.
    ''' </summary>
    Private Sub txtTanto_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTanto.Validated

        If txtTanto.Text = "0" Then
            lblTantoNM.Text = "指定なし"
        Else
            lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
        End If

        lblTantoNM.Refresh()

    End Sub

    ''' <summary>
    ''' Home opens the operator lookup with tag 14 and lblTantoNM. A return above -1 is a chosen
    ''' code and is written to txtTanto; -1 or less restores the name for the code already typed.
    ''' </summary>
    Private Sub txtTanto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTanto.KeyDown
        If e.KeyCode = Keys.Home Then
            Const ctint_tag As Integer = 14
            Dim lngCD As Long
            lngCD = fnc検索ByMasterGet(ctint_tag, lblTantoNM)
            If lngCD > -1 Then
                txtTanto.Text = lngCD.ToString
            Else
                lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
            End If

            lblTantoNM.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same lookup as Home, also on a click of lblTantoCD, but only while txtTanto is
    ''' enabled. After a choice, focus jumps to btn選択_メーカー; otherwise it goes back to txtTanto.
    ''' </summary>
    Private Sub txtTanto_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTanto.DoubleClick, lblTantoCD.Click

        Const ctint_tag As Integer = 14
        Dim lngCD As Long

        If txtTanto.Enabled Then
            'CD入力(テキストボックスに移動)
            lngCD = fnc検索ByMasterGet(ctint_tag, lblTantoNM)
            If lngCD > -1 Then
                txtTanto.Text = lngCD.ToString
                btn選択_メーカー.Focus()

            Else
                lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
                txtTanto.Focus()
            End If

            lblTantoNM.Refresh()
        End If

    End Sub

    Private Sub cboTanto_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.DropDown


        ' The combo is widened by the name label's width while the list is open. The close
        ' handler subtracts that width again.
        cboTanto.Width = cboTanto.Width + lblTantoNM.Width

    End Sub

    ''' <summary>
    ''' Undoes the widening from DropDown and moves focus to the maker button.
    ''' </summary>
    Private Sub cboTanto_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.DropDownClosed

        cboTanto.Width = cboTanto.Width - lblTantoNM.Width
        btn選択_メーカー.Focus()

    End Sub

    ''' <summary>
    ''' SelectedIndex is used directly as a row index into gdtbTANTO, so the combo items must be in
    ''' the same order as the table's rows.
    ''' </summary>
    Private Sub cboTanto_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.SelectionChangeCommitted

        txtTanto.Text = gdtbTANTO.Rows(cboTanto.SelectedIndex)("CD").ToString
        lblTantoNM.Text = gdtbTANTO.Rows(cboTanto.SelectedIndex)("NM").ToString

    End Sub

    ''' <summary>
    ''' Clicking the label opens the calendar for txt指定日, and Home in that field does the same.
    ''' </summary>
    Private Sub lbl指定日_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl指定日.Click

        subShowCalendar(txt指定日)

    End Sub

    Private Sub txt指定日_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt指定日.KeyDown
        If e.KeyCode = Keys.Home Then
            subShowCalendar(sender)
        End If
    End Sub


    ''' <summary>
    ''' The period label opens the calendar for the start field only; each of the two period fields
    ''' opens it for itself on Home.
    ''' </summary>
    Private Sub lbl投入期間_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl投入期間.Click

        subShowCalendar(txt投入期間_F)

    End Sub

    Private Sub txt投入期間_F_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt投入期間_F.KeyDown
        If e.KeyCode = Keys.Home Then
            subShowCalendar(sender)
        End If
    End Sub

    Private Sub txt投入期間_T_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt投入期間_T.KeyDown
        If e.KeyCode = Keys.Home Then
            subShowCalendar(sender)
        End If
    End Sub

    ''' <summary>
    ''' The button's Tag, cast to I項目, picks the selection routine. After the routine returns, the
    ''' count label shows the matching *_Sel count from gudt検索条件 followed by "件", and focus moves to
    ''' the next control.
    ''' </summary>
    Private Sub btn選択_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn選択_店舗.Click _
                                                                                , btn選択_クラス.Click _
                                                                                , btn選択_仕入先.Click _
                                                                                , btn選択_メーカー.Click _
                                                                                , btn選択_品番.Click _
                                                                                , btn選択_部門.Click _
                                                                                , btn選択_シーズン.Click _
                                                                                , btn選択_レポート.Click

        Select Case CInt(CType(sender, Control).Tag)

            Case I項目.Btn選択_店舗

                '店舗自由選択 選択
                Sub店舗自由選択()
                lbl選択件数_店舗.Text = gudt検索条件.intTenpo_Sel.ToString & "件"
                '選択項目にフォーカスセット
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case I項目.Btn選択_メーカー

                'メーカー選択
                Subメーカー自由選択()
                lbl選択件数_メーカー.Text = gudt検索条件.intmaker_Sel.ToString & "件"
                '選択項目にフォーカスセット
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case I項目.Btn選択_仕入先

                '仕入先選択
                Sub仕入先自由選択()
                lbl選択件数_仕入先.Text = gudt検索条件.intSiire_Sel.ToString & "件"
                '選択項目にフォーカスセット
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)


            Case I項目.Btn選択_クラス

                'クラス選択
                Subクラス自由選択()
                lbl選択件数_クラス.Text = gudt検索条件.intClass_Sel.ToString & "件"
                '選択項目にフォーカスセット
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case I項目.Btn選択_レポート

                'レポート選択
                Subレポート自由選択()
                lbl選択件数_レポート.Text = gudt検索条件.intReport_Sel.ToString & "件"
                '選択項目にフォーカスセット
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case I項目.Btn選択_シーズン

                '季節選択
                Sub季節自由選択()
                lbl選択件数_シーズン.Text = gudt検索条件.intKisetu_Sel.ToString & "件"
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case I項目.Btn選択_部門
                Sub部門自由選択()
                lbl選択件数_部門.Text = gudt検索条件.intBumon_Sel.ToString & "件"
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

            Case I項目.Btn選択_品番

                Sub品番自由選択()
                lbl選択件数_品番.Text = gudt検索条件.intHinban_Sel.ToString & "件"
                '選択項目にフォーカスセット
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)



        End Select

    End Sub

End Class
