' Converts already-split arrays of string fields into the form's global definition arrays, and
' runs three selection dialogs that write their results into the shared search conditions. The
' converters fill gudtCommandData, gudt帳票ヘッダー項目Data, gudtチェックボックス項目Data, gudtラジオボックス項目Data and
' gudt項目Data. In the converters that take one item per call, field 0 is not read and the caller
' supplies the target slot as intI. The three selection routines read flags, names and initial
' ranges from gudt項目Data, so the item definitions must be converted before any dialog is opened.
' Each dialog reads and writes gudt検索条件.
#Region "Option"
Option Strict On
Option Explicit On
#End Region

#Region "Imports"
Imports clsCommDB
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Viewer.Win
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports Oracle.DataAccess.Client
Imports Oracle.DataAccess.Types
Imports Microsoft.VisualBasic
#End Region

Partial Public Class frmH2540MT
    Inherits System.Windows.Forms.Form

#Region "タグ、ラベル、項目の読み込み"
    ''' <summary>
    ''' Copies the first five fields into command slots 1 to 5, shifted by one, so strData(i) goes
    ''' to gudtCommandData(i + 1). Fields past index 4 are ignored. A shorter array fills only the
    ''' leading slots and leaves the rest as they were.
    ''' </summary>
    Private Sub subＣｏｍｍａｎｄ項目定義変換処理(ByVal strData() As String)
        Dim i As Integer = 0
        ' Looping to GetUpperBound means an array with fewer than five fields is never read out of
        ' range.
        For i = 0 To strData.GetUpperBound(0)
            Select Case i
                Case 0
                    gudtCommandData(1).mstrConnand = strData(0)
                Case 1
                    gudtCommandData(2).mstrConnand = strData(1)
                Case 2
                    gudtCommandData(3).mstrConnand = strData(2)
                Case 3
                    gudtCommandData(4).mstrConnand = strData(3)
                Case 4
                    gudtCommandData(5).mstrConnand = strData(4)
            End Select
        Next i

    End Sub

    ''' <summary>
    ''' Fields 1 to 30 become header names 1 to 30 of slot intI. The array needs at least 31
    ''' elements, or the access to the last index throws.
    ''' </summary>
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        With gudt帳票ヘッダー項目Data(intI)
            .mstrHeaderNm1 = strData(1)
            .mstrHeaderNm2 = strData(2)
            .mstrHeaderNm3 = strData(3)
            .mstrHeaderNm4 = strData(4)
            .mstrHeaderNm5 = strData(5)
            .mstrHeaderNm6 = strData(6)
            .mstrHeaderNm7 = strData(7)
            .mstrHeaderNm8 = strData(8)
            .mstrHeaderNm9 = strData(9)
            .mstrHeaderNm10 = strData(10)
            .mstrHeaderNm11 = strData(11)
            .mstrHeaderNm12 = strData(12)
            .mstrHeaderNm13 = strData(13)
            .mstrHeaderNm14 = strData(14)
            .mstrHeaderNm15 = strData(15)
            .mstrHeaderNm16 = strData(16)
            .mstrHeaderNm17 = strData(17)
            .mstrHeaderNm18 = strData(18)
            .mstrHeaderNm19 = strData(19)
            .mstrHeaderNm20 = strData(20)
            .mstrHeaderNm21 = strData(21)
            .mstrHeaderNm22 = strData(22)
            .mstrHeaderNm23 = strData(23)
            .mstrHeaderNm24 = strData(24)
            .mstrHeaderNm25 = strData(25)
            .mstrHeaderNm26 = strData(26)
            .mstrHeaderNm27 = strData(27)
            .mstrHeaderNm28 = strData(28)
            .mstrHeaderNm29 = strData(29)
            .mstrHeaderNm30 = strData(30)

        End With

    End Sub

    ''' <summary>
    ''' Fields 1 to 6 hold the group box's flag, caption, position and size. After that come eight
    ''' blocks of four fields, one block per check box, in the order enable value, X, Y and caption,
    ''' starting at fields 7, 11, 15 and so on up to 35.
    ''' </summary>
    Private Sub subチェックボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)


        With gudtチェックボックス項目Data(intI)
            .mintFlag = CInt(strData(1))
            .mstrGbxNm = strData(2)
            .mintLocationX = CInt(strData(3))
            .mintLocationY = CInt(strData(4))
            .mintSizeWidth = CInt(strData(5))
            .mintSizeHeight = CInt(strData(6))
            ' CBool turns any nonzero numeric string into True, so both "1" and "2" enable the
            ' box. The same field is read again below with CInt, so it must be numeric.
            .mblnchkNm1Flag = CBool(strData(7))
            .mintchkNm1_X = CInt(strData(8))
            .mintchkNm1_Y = CInt(strData(9))
            .mstrchkNm1 = strData(10).Trim
            .mblnchkNm2Flag = CBool(strData(11))
            .mintchkNm2_X = CInt(strData(12))
            .mintchkNm2_Y = CInt(strData(13))
            .mstrchkNm2 = strData(14).Trim
            .mblnchkNm3Flag = CBool(strData(15))
            .mintchkNm3_X = CInt(strData(16))
            .mintchkNm3_Y = CInt(strData(17))
            .mstrchkNm3 = strData(18).Trim
            .mblnchkNm4Flag = CBool(strData(19))
            .mintchkNm4_X = CInt(strData(20))
            .mintchkNm4_Y = CInt(strData(21))
            .mstrchkNm4 = strData(22).Trim
            .mblnchkNm5Flag = CBool(strData(23))
            .mintchkNm5_X = CInt(strData(24))
            .mintchkNm5_Y = CInt(strData(25))
            .mstrchkNm5 = strData(26).Trim
            .mblnchkNm6Flag = CBool(strData(27))
            .mintchkNm6_X = CInt(strData(28))
            .mintchkNm6_Y = CInt(strData(29))
            .mstrchkNm6 = strData(30).Trim
            .mblnchkNm7Flag = CBool(strData(31))
            .mintchkNm7_X = CInt(strData(32))
            .mintchkNm7_Y = CInt(strData(33))
            .mstrchkNm7 = strData(34).Trim
            .mblnchkNm8Flag = CBool(strData(35))
            .mintchkNm8_X = CInt(strData(36))
            .mintchkNm8_Y = CInt(strData(37))
            .mstrchkNm8 = strData(38).Trim

            ' A value of 2 both enables the box and pre-checks it. Each test only ever sets _Chk
            ' to True, so a box whose field is not 2 keeps whatever _Chk it already had.
            If CInt(strData(7)) = 2 Then
                .mblnchkNm1_Chk = True
            End If

            If CInt(strData(11)) = 2 Then
                .mblnchkNm2_Chk = True
            End If

            If CInt(strData(15)) = 2 Then
                .mblnchkNm3_Chk = True
            End If

            If CInt(strData(19)) = 2 Then
                .mblnchkNm4_Chk = True
            End If

            If CInt(strData(23)) = 2 Then
                .mblnchkNm5_Chk = True
            End If

            If CInt(strData(27)) = 2 Then
                .mblnchkNm6_Chk = True
            End If

            If CInt(strData(31)) = 2 Then
                .mblnchkNm7_Chk = True
            End If

            If CInt(strData(35)) = 2 Then
                .mblnchkNm8_Chk = True
            End If



        End With

    End Sub

    ''' <summary>
    ''' Uses the same 39-field layout as the check-box converter and fills gudtラジオボックス項目Data(intI).
    ''' The only difference is how the initial selection is chosen.
    ''' </summary>
    Private Sub subラジオボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)


        With gudtラジオボックス項目Data(intI)
            .mintFlag = CInt(strData(1))
            .mstrGbxNm = strData(2)
            .mintLocationX = CInt(strData(3))
            .mintLocationY = CInt(strData(4))
            .mintSizeWidth = CInt(strData(5))
            .mintSizeHeight = CInt(strData(6))
            .mblnchkNm1Flag = CBool(strData(7))
            .mintchkNm1_X = CInt(strData(8))
            .mintchkNm1_Y = CInt(strData(9))
            .mstrchkNm1 = strData(10).Trim
            .mblnchkNm2Flag = CBool(strData(11))
            .mintchkNm2_X = CInt(strData(12))
            .mintchkNm2_Y = CInt(strData(13))
            .mstrchkNm2 = strData(14).Trim
            .mblnchkNm3Flag = CBool(strData(15))
            .mintchkNm3_X = CInt(strData(16))
            .mintchkNm3_Y = CInt(strData(17))
            .mstrchkNm3 = strData(18).Trim
            .mblnchkNm4Flag = CBool(strData(19))
            .mintchkNm4_X = CInt(strData(20))
            .mintchkNm4_Y = CInt(strData(21))
            .mstrchkNm4 = strData(22).Trim
            .mblnchkNm5Flag = CBool(strData(23))
            .mintchkNm5_X = CInt(strData(24))
            .mintchkNm5_Y = CInt(strData(25))
            .mstrchkNm5 = strData(26).Trim
            .mblnchkNm6Flag = CBool(strData(27))
            .mintchkNm6_X = CInt(strData(28))
            .mintchkNm6_Y = CInt(strData(29))
            .mstrchkNm6 = strData(30).Trim
            .mblnchkNm7Flag = CBool(strData(31))
            .mintchkNm7_X = CInt(strData(32))
            .mintchkNm7_Y = CInt(strData(33))
            .mstrchkNm7 = strData(34).Trim
            .mblnchkNm8Flag = CBool(strData(35))
            .mintchkNm8_X = CInt(strData(36))
            .mintchkNm8_Y = CInt(strData(37))
            .mstrchkNm8 = strData(38).Trim

            ' The ElseIf chain pre-selects only the first button whose field is 2, so at most one
            ' button starts selected. For example, with field 7 = 1, field 11 = 2 and field 15 =
            ' 2, only button 2 gets _Chk.
            If CInt(strData(7)) = 2 Then
                .mblnchkNm1_Chk = True
            ElseIf CInt(strData(11)) = 2 Then
                .mblnchkNm2_Chk = True
            ElseIf CInt(strData(15)) = 2 Then
                .mblnchkNm3_Chk = True
            ElseIf CInt(strData(19)) = 2 Then
                .mblnchkNm4_Chk = True
            ElseIf CInt(strData(23)) = 2 Then
                .mblnchkNm5_Chk = True
            ElseIf CInt(strData(27)) = 2 Then
                .mblnchkNm6_Chk = True
            ElseIf CInt(strData(31)) = 2 Then
                .mblnchkNm7_Chk = True
            ElseIf CInt(strData(35)) = 2 Then
                .mblnchkNm8_Chk = True
            End If

        End With

    End Sub

    ''' <summary>
    ''' Maps fields 1 to 18 of one item row into gudt項目Data(intI). Most fields must be numeric
    ''' because CInt or CLng is applied to them.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        With gudt項目Data(intI)

            .mstrName = strData(1)
            .mintFlag = CInt(strData(2))
            .mintKey = CInt(strData(3))
            .mintPosX = CInt(strData(4))
            .mintPosY = CInt(strData(5))
            .mintIndex = CInt(strData(6))
            .mintTabStop = CInt(strData(7))
            .mintHome = CInt(strData(8))
            .mintOrder = CInt(strData(9))
            .mintNoteFlag = CInt(strData(10))
            .mstrNoteContents = strData(11)
            ' The to-text flag is taken from field 12 only when the item flag is 1. For any other
            ' flag it is forced to 0, whatever field 12 holds.
            If .mintFlag = 1 Then
                .mintToTxtFlag = CInt(strData(12))
            Else
                .mintToTxtFlag = 0
            End If

            ' The part-number selection item keeps its initial range as text, with the upper bound
            ' trimmed. Every other item parses fields 13 and 14 as Long, so those fields must be
            ' numeric for all other items.
            If intI = I項目.Btn選択_品番 Then
                .mstrInitFrom = strData(13)
                .mstrInitTo = strData(14).Trim
            Else
                .mlngInitFrom = CLng(strData(13))
                .mlngInitTo = CLng(strData(14))
            End If

            .mintNnsMaxByte = CInt(strData(15))
            .mintCopyFlag = CInt(strData(16))                '20140305

            .mstrMemo1 = strData(17)
            .mstrMemo2 = strData(18)

        End With
    End Sub

#End Region
    ' ''選択ボタン↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓
    Public Sub Subメーカー自由選択()
        ' The maker dialog opens only when the item flag is 10 or 11. For any other flag the
        ' routine does nothing and gudt検索条件 is left unchanged.
        If gudt項目Data(I項目.Btn選択_メーカー).mintFlag = 10 Or gudt項目Data(I項目.Btn選択_メーカー).mintFlag = 11 Then

            '単一選択
            With gFrmメーカー選択
                ''テーブル設定
                .gobjcommDB = gobjCommDB                              ''共通クラス
                .mintメーカー選択 = gudt項目Data(I項目.Btn選択_メーカー).mintFlag
                ' Strips every "*" and ":" from the item name before passing it as the dialog
                ' title. For example, "*メーカー:" becomes "メーカー".
                .mstr名称 = Replace(Replace(gudt項目Data(I項目.Btn選択_メーカー).mstrName, "*", ""), ":", "")

                '検索最大値
                .mintmaker_Max = gudt検索条件.intmaker_Max

                '初期値
                If gudt項目Data(5).mintFlag = 1 Then
                    .mintGroup_S = CInt(gudt項目Data(5).mlngInitFrom)
                    ' The group range comes from item 5, and only when that item's flag is 1. With
                    ' a to-text flag of 0 the range is the single value From..From; otherwise it
                    ' is From..To.
                    If gudt項目Data(5).mintToTxtFlag = 0 Then
                        .mintGroup_E = CInt(gudt項目Data(5).mlngInitFrom)
                    Else
                        .mintGroup_E = CInt(gudt項目Data(5).mlngInitTo)
                    End If
                End If
                ' The maker range is passed as the item's numeric initial bounds, narrowed with
                ' CInt, so values outside the Integer range would throw.
                .mintmaker_S = CInt(gudt項目Data(I項目.Btn選択_メーカー).mlngInitFrom)
                .mintmaker_E = CInt(gudt項目Data(I項目.Btn選択_メーカー).mlngInitTo)

                ' This logging flag is set on the shared database object before every dialog is
                ' shown, because the dialog now holds that same object.
                .gobjcommDB.mbln起動終了No_Log = True

                'Show
                .Visible = False
                ' ShowDialog throws if the form is already visible, so the form is hidden first.
                ' The call blocks until the dialog closes.
                .ShowDialog()

                ''検索項目にセット
                If .mblnOutFlag Then
                    ' If the dialog closes without setting mblnOutFlag, the previous maker codes,
                    ' names and counts in gudt検索条件 are kept.
                    Dim strCd As String = ""
                    Dim strNM As String = ""
                    Dim intI As Integer

                    gudt検索条件.intmaker_Sel = 0
                    ' Scans entries 0 to Max - 1 as reported by the dialog, not the Max value that
                    ' was passed in, because the dialog may have changed it.
                    For intI = 0 To .mintmaker_Max - 1

                        If .mudtmaker_SET(intI).blnSEL Then

                            ' A separator is added only before the second and later entries.
                            ' Format "####0" always yields at least one digit, so strCd is
                            ' non-empty after the first selected entry.
                            If strCd <> "" Then
                                strCd = strCd & ","
                                strNM = strNM & ","
                            End If

                            ' Codes are written without leading zeros. For example, selected codes
                            ' 5 and 120 with names "A " and "B" give "5,120" and "A,B", and a
                            ' count of 2.
                            strCd = strCd & Format(.mudtmaker_SET(intI).intCd, "####0")
                            strNM = strNM & .mudtmaker_SET(intI).strNM.Trim

                            gudt検索条件.intmaker_Sel = gudt検索条件.intmaker_Sel + 1

                        End If
                    Next
                    ' When nothing is selected, both strings become empty and the count is 0,
                    ' which replaces any earlier selection.
                    gudt検索条件.strMAKER_CD = strCd
                    gudt検索条件.strMAKER_NM = strNM
                    ' The dialog's entry count is stored back so the next call passes it in as the
                    ' search maximum.
                    gudt検索条件.intmaker_Max = .mintmaker_Max       '表示用

                End If

            End With

        End If

    End Sub


    ''' <summary>
    ''' Works like the maker routine, but uses the supplier item, gFrm仕入選択 and the Siire fields of
    ''' gudt検索条件. It passes the same optional group range taken from item 5.
    ''' </summary>
    Public Sub Sub仕入先自由選択()
        If gudt項目Data(I項目.Btn選択_仕入先).mintFlag = 10 Or gudt項目Data(I項目.Btn選択_仕入先).mintFlag = 11 Then

            '単一選択
            With gFrm仕入選択
                ''テーブル設定
                .gobjcommDB = gobjCommDB                              ''共通クラス
                .mint仕入先選択 = gudt項目Data(I項目.Btn選択_仕入先).mintFlag
                .mstr名称 = Replace(Replace(gudt項目Data(I項目.Btn選択_仕入先).mstrName, "*", ""), ":", "")

                '検索最大値
                .mintSiire_Max = gudt検索条件.intSiire_Max

                '初期値
                If gudt項目Data(5).mintFlag = 1 Then
                    .mintGroup_S = CInt(gudt項目Data(5).mlngInitFrom)
                    If gudt項目Data(5).mintToTxtFlag = 0 Then
                        .mintGroup_E = CInt(gudt項目Data(5).mlngInitFrom)
                    Else
                        .mintGroup_E = CInt(gudt項目Data(5).mlngInitTo)
                    End If
                End If
                .mintSiire_S = CInt(gudt項目Data(I項目.Btn選択_仕入先).mlngInitFrom)
                .mintSiire_E = CInt(gudt項目Data(I項目.Btn選択_仕入先).mlngInitTo)

                ' The shared database object gets the same logging flag before the dialog opens.
                ' This form is not hidden before ShowDialog.
                .gobjcommDB.mbln起動終了No_Log = True

                'Show
                .ShowDialog()

                ''検索項目にセット
                If .mblnOutFlag Then
                    Dim strCd As String = ""
                    Dim strNM As String = ""
                    Dim intI As Integer

                    ' The selected count is reset only when the dialog returns mblnOutFlag. The
                    ' loop then rebuilds the comma lists in the same way as for makers.
                    gudt検索条件.intSiire_Sel = 0
                    For intI = 0 To .mintSiire_Max - 1

                        If .mudtSiire_SET(intI).blnSEL Then

                            If strCd <> "" Then
                                strCd = strCd & ","
                                strNM = strNM & ","
                            End If

                            strCd = strCd & Format(.mudtSiire_SET(intI).intCd, "####0")
                            strNM = strNM & .mudtSiire_SET(intI).strNM.Trim

                            gudt検索条件.intSiire_Sel = gudt検索条件.intSiire_Sel + 1

                        End If
                    Next
                    gudt検索条件.strSIIRE_CD = strCd
                    gudt検索条件.strSIIRE_NM = strNM
                    gudt検索条件.intSiire_Max = .mintSiire_Max       '表示用

                End If

            End With

        End If

    End Sub

    ''' <summary>
    ''' Works like the other two selection routines, but uses the season item and gFrm季節選択. It
    ''' passes no group range, only the season bounds.
    ''' </summary>
    Public Sub Sub季節自由選択()
        If gudt項目Data(I項目.Btn選択_シーズン).mintFlag = 10 Or gudt項目Data(I項目.Btn選択_シーズン).mintFlag = 11 Then

            '単一選択
            With gFrm季節選択
                ''テーブル設定
                .gobjcommDB = gobjCommDB                              ''共通クラス
                .mint季節選択 = gudt項目Data(I項目.Btn選択_シーズン).mintFlag
                .mstr名称 = Replace(Replace(gudt項目Data(I項目.Btn選択_シーズン).mstrName, "*", ""), ":", "")

                '検索最大値
                .mintKisetu_Max = gudt検索条件.intKisetu_Max

                '初期値

                .mintKisetu_S = CInt(gudt項目Data(I項目.Btn選択_シーズン).mlngInitFrom)
                ' The season bounds are narrowed from Long with CInt, so they must fit in Integer.
                .mintKisetu_E = CInt(gudt項目Data(I項目.Btn選択_シーズン).mlngInitTo)

                .gobjcommDB.mbln起動終了No_Log = True

                'Show
                .ShowDialog()

                ''検索項目にセット
                If .mblnOutFlag Then
                    Dim strCd As String = ""
                    Dim strNM As String = ""
                    Dim intI As Integer

                    gudt検索条件.intKisetu_Sel = 0
                    For intI = 0 To .mintKisetu_Max - 1

                        If .mudtKISETU_SET(intI).blnSEL Then

                            If strCd <> "" Then
                                strCd = strCd & ","
                                strNM = strNM & ","
                            End If

                            strCd = strCd & Format(.mudtKISETU_SET(intI).intCd, "####0")
                            strNM = strNM & .mudtKISETU_SET(intI).strNM.Trim

                            gudt検索条件.intKisetu_Sel = gudt検索条件.intKisetu_Sel + 1

                        End If
                    Next

                    ' The season codes and names go into the SEASON fields. The dialog's entry
                    ' count is kept in intKisetu_Max for the next call.
                    gudt検索条件.strSEASON_CD = strCd
                    gudt検索条件.strSEASON_NM = strNM
                    gudt検索条件.intKisetu_Max = .mintKisetu_Max       '表示用
                End If

            End With

        End If

    End Sub
    ''↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑選択ボタン

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer-managed components are released only on an explicit dispose, not when called
        ' from finalization. The base form is disposed in every case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
