' Lets the form's condition fields pick values through modal dialogs and turns the choices into
' shared search state. subHome_Key_Down opens the general master lookup held in gFrmMs_Get for the
' field whose tag is passed. It leaves the picked code and name in mstrCd and mstrNm, with
' mintHomeFlag set to 1. The class, report, part-number, store and department routines each pass
' the current entries of gudt検索条件 to their dialog and show it modally; on confirmation they
' rebuild comma-separated code and name lists and a selected count there. The part-number dialog
' reads the maker or supplier and department lists stored by earlier selections, and the
' department dialog reads field 5's range, so those must be set first to take effect.
' fncPDFFile_Out drives gobjCommDB's file-save routine for a PDF and reports its status through
' CntFP.
Partial Public Class frmH2540MT
    Inherits System.Windows.Forms.Form

    ''' -----------------------------------------------
    ''' <summary>
    '''     ヘルプ Enter Key Down時の処理</summary>
    ''' <param name="intTag"></param>
    ''' -----------------------------------------------
    Private Sub subHome_Key_Down(ByVal intTag As Integer)
        Dim intHonpo As Integer

        ' The field's mintHome value picks which master the lookup searches; it is handed to the
        ' dialog as .mintInMaster below.
        intHonpo = gudt項目Data(intTag).mintHome
        ' Results are cleared first, so a skipped or cancelled lookup leaves an empty code and
        ' name and a flag of 0 for the caller to test.
        mstrCd = "" : mstrNm = "" : mintHomeFlag = 0

        Dim iInMaster As Integer
        ' iInMaster becomes 1 only when the dialog is to be shown.
        iInMaster = 0

        With gFrmMs_Get
            Select Case intHonpo
                ' For these master kinds nothing is set, so iInMaster stays 0 and no dialog opens;
                ' the call ends with the cleared results.
                Case 4, 10, 18, 20, 28 '得意先 委託先 商品 
                    If gudt項目Data(1).mintFlag = 1 Then '店舗１
                    End If
                Case Else
                    ' Every other kind clears the first extra search condition on the shared
                    ' dialog, so a value left from an earlier lookup is not applied.
                    .mblnInCond1_Flag = False : .mstrInCond1_Name = "" : .mlngInCond1_From = 0 : .mlngInCond1_To = 0
                    iInMaster = 1
            End Select
            If iInMaster = 1 Then
                ' The second condition is cleared the same way before the master kind and company
                ' are passed in.
                .mblnInCond2_Flag = False : .mstrInCond2_Name = "" : .mlngInCond2_From = 0 : .mlngInCond2_To = 0
                .mintInMaster = intHonpo
                .mintInKaisya = gintIni会社
                mblnChk_Cancel = True
                ' The dialog becomes 500 tall when the first extra condition is active and 525
                ' when the second is too; with both cleared above, it keeps its current height.
                If .mblnInCond1_Flag = True Then
                    .Height = 500
                    If .mblnInCond2_Flag = True Then
                        .Height = 525
                    End If
                End If
                ' ShowDialog blocks until the lookup closes; its mblnOutFlag then tells whether a
                ' row was chosen.
                .ShowDialog()

                If .mblnOutFlag = True Then
                    mintHomeFlag = 1
                    ' The branch reads the dialog's mintInMaster, set to intHonpo above. Each mask
                    ' only places digits without padding, so a code of 42 becomes "42" under both
                    ' "###0" and "############0". After the code and name are stored, focus moves
                    ' to the next control in tab order, wrapping at the end.
                    Select Case .mintInMaster
                        Case 3 'レジ
                            mstrCd = Format(.mlngOutCD, "####0")
                            mstrNm = gFrmMs_Get.mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        Case 4 '得意先
                            mstrCd = Format(.mlngOutCD, "###0")
                            mstrNm = gFrmMs_Get.mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        Case 5 'クラス
                            mstrCd = Format(.mlngOutCD, "###0")
                            mstrNm = gFrmMs_Get.mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        Case 6 '分類
                            mstrCd = Format(.mlngOutCD, "###0")
                            mstrNm = gFrmMs_Get.mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        Case 7 '大分類
                            mstrCd = Format(.mlngOutCD, "###0")
                            mstrNm = gFrmMs_Get.mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        Case 8 '委託先
                            mstrCd = Format(.mlngOutCD, "#####0")
                            mstrNm = gFrmMs_Get.mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        Case 9 'レポート
                            mstrCd = Format(.mlngOutCD, "########0")
                            mstrNm = gFrmMs_Get.mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        Case 10 '商品
                            mstrCd = Format(.mlngOutCD, "############0")
                            mstrNm = gFrmMs_Get.mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        ' For this kind no code or name is stored and focus stays put, although
                        ' mintHomeFlag is already 1.
                        Case 12 '部門
                        Case 14 'フリーマスタ名称
                            mstrCd = Format(.mlngOutCD, "####0")
                            mstrNm = gFrmMs_Get.mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        Case 23 'Gコード
                            mstrCd = Format(.mlngOutCD, "###0")
                            mstrNm = gFrmMs_Get.mstrOutNM
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

                    End Select
                Else
                    ' When the lookup closes without a choice and the field's tag is 0, the
                    ' function-key routine runs instead.
                    If intTag = 0 Then
                        subFkey_Function()
                    End If
                End If
            End If

        End With


    End Sub
    ''' -----------------------------------------------
    ''' <summary>
    '''     クラス自由選択:コーディング</summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------
    Sub Subクラス自由選択()

        Dim intCnt As Integer
        Dim strCD_LIST As String
        Dim strNM_LIST As String

        ' The dialog is offered only when the class button's flag is 10 or 11; any other value
        ' leaves the search state untouched.
        If gudt項目Data(I項目.Btn選択_クラス).mintFlag = 10 Or gudt項目Data(I項目.Btn選択_クラス).mintFlag = 11 Then
            ' A new dialog is built on each call and disposed at the end, so the selection carries
            ' between calls only through gudt検索条件.
            Dim frmFREE As mFrmクラス選択 = New mFrmクラス選択()

            With frmFREE
                ' The caption is the field name with every "*" and ":" removed; for example,
                ' "*クラス:" becomes "クラス".
                .mstr名称 = Replace(Replace(gudt項目Data(I項目.Btn選択_クラス).mstrName, "*", ""), ":", "")
                .mintClass_Max = gudt検索条件.intClass_Max
                ' The stored selection array and its count go in, so the dialog opens with the
                ' previous picks; InitFrom and InitTo give the start and end of the class range.
                .mudtClass_SET = gudt検索条件.udtClass_SET
                .mintClass_S = gudt項目Data(I項目.Btn選択_クラス).mlngInitFrom
                .mintClass_E = gudt項目Data(I項目.Btn選択_クラス).mlngInitTo

                .ShowDialog()

                If .mblnOutFlag = True Then
                    ' Lists and count are rebuilt from scratch on each confirmation, with selected
                    ' entries joined by commas in array order. If the entries with codes 3 and 15
                    ' are selected, the codes read "3,15", the trimmed names are joined the same
                    ' way, and intClass_Sel becomes 2. With nothing selected, both lists are empty
                    ' and the count is 0.
                    strCD_LIST = "" : strNM_LIST = ""
                    gudt検索条件.intClass_Sel = 0
                    For intCnt = 0 To .mintClass_Max - 1
                        If .mudtClass_SET(intCnt).blnSEL = True Then
                            If strCD_LIST <> "" Then
                                strCD_LIST = strCD_LIST & ","
                                strNM_LIST = strNM_LIST & ","
                            End If
                            strCD_LIST = strCD_LIST & Format(.mudtClass_SET(intCnt).intCd, "####0")
                            strNM_LIST = strNM_LIST & .mudtClass_SET(intCnt).strNM.Trim
                            gudt検索条件.intClass_Sel = gudt検索条件.intClass_Sel + 1
                        End If
                    Next intCnt

                    gudt検索条件.strCLASS_CD = strCD_LIST
                    gudt検索条件.strCLASS_NM = strNM_LIST

                    ' The dialog's array and count are stored back, so the next call starts from
                    ' this selection.
                    gudt検索条件.intClass_Max = .mintClass_Max
                    gudt検索条件.udtClass_SET = .mudtClass_SET

                End If

            End With
            frmFREE.Dispose()
        End If

    End Sub
    ''' -----------------------------------------------
    ''' <summary>
    '''     レポート選択:コーディング</summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------
    Sub Subレポート自由選択()

        ' Shown only for flag 10 or 11, like the class selection. The previous report code is
        ' passed in, and only on confirmation are the new code and the dialog's item count stored.
        If gudt項目Data(I項目.Btn選択_レポート).mintFlag = 10 Or gudt項目Data(I項目.Btn選択_レポート).mintFlag = 11 Then
            Dim frm As mFrmレポート選択 = New mFrmレポート選択()

            With frm
                .mstr名称 = Replace(Replace(gudt項目Data(I項目.Btn選択_レポート).mstrName, "*", ""), ":", "")
                .mstrReportCode = gudt検索条件.strReportCode 'レポートマスタCd

                .ShowDialog()

                If .mblnOutFlag = True Then
                    gudt検索条件.strReportCode = .mstrReportCode
                    gudt検索条件.intReport_Sel = .mintItemCount
                End If
            End With
        End If
    End Sub
    ''' -----------------------------------------------
    ''' <summary>
    '''     品番自由選択:コーディング</summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------
    Sub Sub品番自由選択()

        Dim intCnt As Integer
        Dim strCD_LIST As String
        Dim strNM_LIST As String

        If gudt項目Data(I項目.Btn選択_品番).mintFlag = 10 Or gudt項目Data(I項目.Btn選択_品番).mintFlag = 11 Then
            Dim frmFREE As mFrm品番選択 = New mFrm品番選択()

            With frmFREE
                .mstr名称 = Replace(Replace(gudt項目Data(I項目.Btn選択_品番).mstrName, "*", ""), ":", "")
                ' Both the part-number and group arrays, with their counts, go in and come back,
                ' so groups chosen in the dialog carry over to the next call.
                .mintHinban_Max = gudt検索条件.intHinban_Max
                .mintGroup_Max = gudt検索条件.intGroup_Max
                .mudtHINBAN_SET = gudt検索条件.udtHINBAN_SET
                .mudtGROUP_SET = gudt検索条件.udtGROUP_SET

                ' The narrowing list comes from the maker codes when the switch is 0 and from the
                ' supplier codes otherwise. An empty string is sent when that selection's count is
                ' 0, so leftover code text is not passed on.
                If gintSwitchMakerSiire = 0 Then 'メーカー仕入切替スイッチ：メーカー=0
                    If gudt検索条件.intmaker_Sel <> 0 Then
                        .mstrMakerList = gudt検索条件.strMAKER_CD
                    Else
                        .mstrMakerList = ""
                    End If
                Else
                    If gudt検索条件.intSiire_Sel <> 0 Then
                        .mstrMakerList = gudt検索条件.strSIIRE_CD
                    Else
                        .mstrMakerList = ""
                    End If
                End If
                ' The department list built by Sub部門自由選択 is passed the same way, and is empty
                ' while no department is selected.
                If gudt検索条件.intBumon_Sel <> 0 Then
                    .mstrBumonList = gudt検索条件.strBUMON_CD
                Else
                    .mstrBumonList = ""
                End If
                .ShowDialog()

                If .mblnOutFlag = True Then
                    strCD_LIST = "" : strNM_LIST = ""
                    gudt検索条件.intHinban_Sel = 0
                    ' Codes are upper-cased and wrapped in single quotes before joining, so picks
                    ' "ab1" and "CD2" give "'AB1','CD2'", unlike the unquoted numeric lists of the
                    ' other selections.
                    For intCnt = 0 To .mintHinban_Max - 1
                        If .mudtHINBAN_SET(intCnt).blnHSEL = True Then
                            If strCD_LIST <> "" Then
                                strCD_LIST = strCD_LIST & ","
                                strNM_LIST = strNM_LIST & ","
                            End If
                            strCD_LIST = strCD_LIST & _
                                "'" & .mudtHINBAN_SET(intCnt).strCd.ToUpper & "'"
                            strNM_LIST = strNM_LIST & .mudtHINBAN_SET(intCnt).strHNM.Trim
                            gudt検索条件.intHinban_Sel = gudt検索条件.intHinban_Sel + 1
                        End If
                    Next intCnt

                    gudt検索条件.strHINBAN_CD = strCD_LIST
                    gudt検索条件.strHINBAN_NM = strNM_LIST

                    gudt検索条件.intHinban_Max = .mintHinban_Max
                    gudt検索条件.intGroup_Max = .mintGroup_Max
                    gudt検索条件.udtHINBAN_SET = .mudtHINBAN_SET
                    gudt検索条件.udtGROUP_SET = .mudtGROUP_SET
                End If

            End With
            frmFREE.Dispose()
        End If

    End Sub
    ''' -----------------------------------------------
    ''' <summary>
    '''     店舗自由選択:コーディング</summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------
    Sub Sub店舗自由選択()

        Dim intCnt As Integer
        Dim strCD_LIST As String
        Dim strNM_LIST As String
        ' Uses the shared dialog instance gFrm店舗選択 instead of creating one, and does not dispose
        ' it, so the dialog keeps its own state between calls. There is no flag check here; the
        ' button's flag itself is handed over as mint店舗選択.
        Dim frmFREE As Frm店舗選択.mFrm店舗選択 = gFrm店舗選択

        With frmFREE
            ' The common database object must be assigned before mbln起動終了No_Log is set below,
            ' because that property is reached through the dialog's reference.
            .gobjcommDB = gobjCommDB
            .mint店舗選択 = gudt項目Data(I項目.Btn選択_店舗).mintFlag '店舗
            .mstr名称 = Replace(Replace(gudt項目Data(I項目.Btn選択_店舗).mstrName, "*", ""), ":", "")
            .mintTenpo_S = gudt項目Data(I項目.Btn選択_店舗).mlngInitFrom
            .mintTenpo_E = gudt項目Data(I項目.Btn選択_店舗).mlngInitTo
            .mintTenpo_Max = gudt検索条件.intTenpo_Max

            .gobjcommDB.mbln起動終了No_Log = True
            .ShowDialog()

            If .mblnOutFlag = True Then
                strCD_LIST = "" : strNM_LIST = ""
                gudt検索条件.intTenpo_Sel = 0
                ' Codes join as unpadded numbers; for example, stores 1 and 20 give "1,20". Only
                ' the count goes back into gudt検索条件, while the selection array stays in the shared
                ' dialog.
                For intCnt = 0 To .mintTenpo_Max - 1
                    If .mudtTENPO_SET(intCnt).blnTSEL = True Then
                        If strCD_LIST <> "" Then
                            strCD_LIST = strCD_LIST & ","
                            strNM_LIST = strNM_LIST & ","
                        End If
                        strCD_LIST = strCD_LIST & Format(.mudtTENPO_SET(intCnt).intCd, "####0")
                        strNM_LIST = strNM_LIST & .mudtTENPO_SET(intCnt).strTNM.Trim
                        gudt検索条件.intTenpo_Sel = gudt検索条件.intTenpo_Sel + 1
                    End If
                Next intCnt

                gudt検索条件.strTENPO_CD = strCD_LIST
                gudt検索条件.strTENPO_NM = strNM_LIST

                gudt検索条件.intTenpo_Max = .mintTenpo_Max
            End If

        End With
    End Sub
    ''' -----------------------------------------------
    ''' <summary>
    '''     店舗自由選択:コーディング</summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------
    Sub Sub店舗１自由選択()

    End Sub
    ''' -----------------------------------------------
    ''' <summary>
    '''     部門自由選択:コーディング</summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------
    Sub Sub部門自由選択()

        Dim intCnt As Integer
        Dim strCD_LIST As String
        Dim strNM_LIST As String
        ' Shares its dialog instance like the store selection, but opens it only for flag 10 or
        ' 11.
        Dim frmFREE As Frm部門選択.mFrm部門選択 = gFrm部門選択

        If gudt項目Data(I項目.Btn選択_部門).mintFlag = 10 Or gudt項目Data(I項目.Btn選択_部門).mintFlag = 11 Then
            With frmFREE
                .gobjcommDB = gobjCommDB
                .mint部門選択 = gudt項目Data(I項目.Btn選択_部門).mintFlag '部門
                .mstr名称 = Replace(Replace(gudt項目Data(I項目.Btn選択_部門).mstrName, "*", ""), ":", "")
                .mintBumon_Max = gudt検索条件.intBumon_Max
                ' A group range is passed only when field 5's flag is 1. The start comes from
                ' field 5's InitFrom. When field 5 has no To text, the end equals the start, which
                ' gives a single group.
                If gudt項目Data(5).mintFlag = 1 Then
                    .mintGroup_S = gudt項目Data(5).mlngInitFrom
                    If gudt項目Data(5).mintToTxtFlag = 0 Then
                        .mintGroup_E = gudt項目Data(5).mlngInitFrom
                    Else
                        .mintGroup_E = gudt項目Data(5).mlngInitTo
                    End If
                End If
                ' The department start and end come from the department button's own InitFrom and
                ' InitTo, separate from the group range above.
                .mintBumon_S = gudt項目Data(I項目.Btn選択_部門).mlngInitFrom
                .mintBumon_E = gudt項目Data(I項目.Btn選択_部門).mlngInitTo

                .gobjcommDB.mbln起動終了No_Log = True
                .ShowDialog()

                ' On confirmation the department codes and names are rebuilt as comma lists.
                ' Sub品番自由選択 later passes these lists as mstrBumonList, but only while intBumon_Sel
                ' is non-zero.
                If .mblnOutFlag = True Then
                    strCD_LIST = "" : strNM_LIST = ""
                    gudt検索条件.intBumon_Sel = 0
                    For intCnt = 0 To .mintBumon_Max - 1
                        If .mudtBUMON_SET(intCnt).blnBSEL = True Then
                            If strCD_LIST <> "" Then
                                strCD_LIST = strCD_LIST & ","
                                strNM_LIST = strNM_LIST & ","
                            End If
                            strCD_LIST = strCD_LIST & Format(.mudtBUMON_SET(intCnt).intCd, "####0")
                            strNM_LIST = strNM_LIST & .mudtBUMON_SET(intCnt).strBNM.Trim
                            gudt検索条件.intBumon_Sel = gudt検索条件.intBumon_Sel + 1
                        End If
                    Next intCnt

                    gudt検索条件.strBUMON_CD = strCD_LIST
                    gudt検索条件.strBUMON_NM = strNM_LIST

                    gudt検索条件.intBumon_Max = .mintBumon_Max

                End If

            End With
        End If
    End Sub

    ''' -----------------------------------------------
    ''' <summary>
    '''     ＰＤＦ書出し</summary>
    ''' <returns>書出し状態</returns>
    ''' -----------------------------------------------
    Private Function fncPDFFile_Out() As Integer
        Dim intStatus As Integer

        ' The title and default file name are the header title with both full-width and half-width
        ' spaces removed; a header of "売上 日報" with program id P1 gives the name "売上日報_P1.PDF".
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＰＤＦ書出し"
        gobjCommDB.mstrCSV_Write_Path = gstrIniPDF_PATH
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".PDF"
        gobjCommDB.mstrCSV_Write_Filter = "PDFファイル(*.pdf)|*.PDF"
        ' The save dialog filter and the extension check both use ".PDF".
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".PDF"
        ' pfcCSV_Write_Main runs the save step and leaves its outcome in mintCSV_Write_Status,
        ' which is read right after.
        gobjCommDB.pfcCSV_Write_Main()
        intStatus = gobjCommDB.mintCSV_Write_Status

        ' Each status picks a message number: 0 uses 29, 1 uses 21, 2 uses 23 and any other value
        ' uses 20. The text is copied only when FncGET_MSG returns True; otherwise the previous
        ' text in mcntFPstrMsg stays and is shown again with display mode 5.
        Select Case intStatus
            Case 0
                With gobjCommDB
                    If .FncGET_MSG(29, 29) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                End With
                CntFP.cntsubFP_Disp(5)
            Case 1
                With gobjCommDB
                    If .FncGET_MSG(21, 21) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    CntFP.cntsubFP_Disp(5)
                End With
            Case 2
                With gobjCommDB
                    If .FncGET_MSG(23, 23) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    CntFP.cntsubFP_Disp(5)
                End With
            Case Else
                With gobjCommDB
                    If .FncGET_MSG(20, 20) Then
                        CntFP.mcntFPstrMsg = .mstrMsg_1
                    End If
                    CntFP.cntsubFP_Disp(5)
                End With
        End Select

        ' The raw status is returned so the caller can tell the outcomes apart.
        Return intStatus
    End Function

    ''' <summary>
    ''' Groups string fields, one per condition kind or report setting, such as store, several date
    ''' fields, check boxes, radio buttons, four report headers and the printer. The structure holds
    ''' only strings and no logic.
    ''' </summary>
    Public Structure XmlData
        Public Xml名称 As String
        Public Xmlタイトル As String
        Public Xml店舗 As String
        Public Xml年月 As String
        Public Xml日付 As String
        Public Xml大分類 As String
        Public Xml分類 As String
        Public Xml部門 As String
        Public Xml仕入先 As String
        Public Xmlメーカー As String
        Public Xml商品 As String
        Public Xml得意先 As String
        Public Xml担当者 As String
        Public Xmlクラス As String
        Public Xml委託 As String
        Public Xmlレポート As String
        Public Xmlレジ As String
        Public Xml品番 As String
        Public Xmlカラー As String
        Public Xmlサイズ As String
        Public Xml季節 As String
        Public Xml年月日 As String
        Public Xml年月日２ As String
        Public Xml年月日３ As String
        Public Xml年月日４ As String
        Public Xml年月日５ As String
        Public Xml店舗１ As String
        Public Xmlテンダー As String
        Public Xml売上数 As String
        Public Xmlチェック1 As String
        Public Xmlチェック2 As String
        Public Xmlラジオ1 As String
        Public Xmlラジオ2 As String
        Public Xmlラジオ3 As String
        Public Xml帳票ヘッダーA As String
        Public Xml帳票ヘッダーB As String
        Public Xml帳票ヘッダーC As String
        Public Xml帳票ヘッダーD As String
        Public Xmlプリンター As String
    End Structure
End Class
