Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Document.Section

''' <summary>
''' ファーストセラー帳票(A4横)。ページヘッダーに画面タイトル・プログラムID・作成日・頁と、画面定義の
''' 帳票ヘッダーA～D(gudt帳票ヘッダー項目Data(1～4))の4段の見出しを、明細に gdtbMain の1行を
''' 一覧(Template1)と同じ4段で印字する。位置と大きさはインチ。
''' </summary>
Public Class rptH2540MT
    Inherits SectionReport

    ''' <summary>
    ''' These sections are public so that mFrmRptPrint can hook Detail.Format to count rows.
    ''' </summary>
    Public ReadOnly PageHeader As New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
    Public ReadOnly Detail As New GrapeCity.ActiveReports.SectionReportModel.Detail()

    ''' <summary>
    ''' Four lines at 0.16 in make the detail block 0.64 in tall.
    ''' </summary>
    Private Const msngLineH As Single = 0.16F           '1段の高さ
    Private Const msngCaptionTop As Single = 0.5F       '見出し4段の上端

    '列幅: SEQ, 商品コード/品番/商品名, 導入数/売上数/現在庫/消化率, 週, 売上数, 在庫数, 消化率,
    '      投入日/経過日数/原単価, 当初売単価/売変日/売変単価, 売上金額/粗利益
    Private Shared ReadOnly msngColWidth As Single() = {0.4F, 2.3F, 1.1F, 0.75F, 1.05F, 1.0F, 0.9F, 1.15F, 1.15F, 1.05F}

    '明細4段の列1～9の項目(gdtbMain の列名)。Nothing は空き。JAN_NM は3・4段の2段分。
    Private Shared ReadOnly mstrDetailField As String()() = {
        New String() {"JAN", "SIIRE_KOSU", "WEEK0", "WEEK0_URIAGE", "WEEK0_ZAIKO", "WEEK0_SYOKARITU", "TONYUBI", "TOSYO_UKIN", "URIAGE_KINGAKU"},
        New String() {"HINBAN", "URIAGE_KOSU", "WEEK1", "WEEK1_URIAGE", "WEEK1_ZAIKO", "WEEK1_SYOKARITU", "ZAIRYU_NISSU", "BAIHENBI", "ARARIEKI"},
        New String() {"JAN_NM", "ZAIKO_KOSU", "WEEK2", "WEEK2_URIAGE", "WEEK2_ZAIKO", "WEEK2_SYOKARITU", "DKIN", "BAIHEN_UKIN", Nothing},
        New String() {Nothing, "SYOKARITU", "WEEK3", "WEEK3_URIAGE", "WEEK3_ZAIKO", "WEEK3_SYOKARITU", Nothing, Nothing, Nothing}}

    Private Shared ReadOnly mFont As New Font("MS Gothic", 8.0F)
    Private Shared ReadOnly mTitleFont As New Font("MS Gothic", 14.0F, FontStyle.Bold)

    Public Sub New()
        ' The report's document takes the screen title as its name.
        Document.Name = gHeaderTitle
        PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        PageSettings.Orientation = PageOrientation.Landscape
        PageSettings.Margins.Left = 0.4F
        PageSettings.Margins.Right = 0.4F
        PageSettings.Margins.Top = 0.35F
        PageSettings.Margins.Bottom = 0.35F

        subPageHeader_Set()
        subDetail_Set()
        Sections.Add(PageHeader)
        Sections.Add(Detail)
    End Sub

    'ページヘッダーの作成
    Private Sub subPageHeader_Set()
        ' Total printable width, 10.85 in. It is used to right-align the date and page-number
        ' boxes.
        Dim sngWidth As Single = fncColLeft_Get(msngColWidth.Length)
        ' 0.5 + 4 x 0.16 + 0.05 = 1.19 in.
        PageHeader.Height = msngCaptionTop + 4 * msngLineH + 0.05F

        With PageHeader.Controls
            .Add(New Label With {.Text = gstrPGMID, .Font = mFont, .Location = New PointF(0, 0.05F), .Size = New SizeF(1.5F, 0.2F)})
            ' The title spans from 2.5 in to 8.35 in, a width of 5.85 in, so it sits between the
            ' program ID on the left and the date/page boxes on the right.
            .Add(New Label With {.Text = gHeaderTitle, .Font = mTitleFont, .Alignment = TextAlignment.Center,
                                 .Location = New PointF(2.5F, 0), .Size = New SizeF(sngWidth - 5.0F, 0.35F)})
            .Add(New ReportInfo With {.FormatString = "作成日 {RunDateTime:yyyy/MM/dd HH:mm}", .Font = mFont, .Alignment = TextAlignment.Right,
                                      .Location = New PointF(sngWidth - 2.5F, 0.05F), .Size = New SizeF(2.5F, 0.16F)})
            .Add(New ReportInfo With {.FormatString = "{PageNumber} / {PageCount} 頁", .Font = mFont, .Alignment = TextAlignment.Right,
                                      .Location = New PointF(sngWidth - 2.5F, 0.21F), .Size = New SizeF(2.5F, 0.16F)})
        End With

        '見出し: 帳票ヘッダーA～Dの項目1～9を4段×列1～9に。D段の先頭がC段と同じ(商品名)ならC段を2段分に。
        Dim strCaption(3)() As String
        Dim intRow As Integer
        For intRow = 1 To 4
            strCaption(intRow - 1) = fncHeaderNm_Get(intRow)
        Next

        ' Also true when D's first heading is empty. For example, C "商品名" with D "" still merges
        ' the two lines into one heading.
        Dim blnNameSpans2 As Boolean = strCaption(3)(0) = "" OrElse strCaption(3)(0) = strCaption(2)(0)
        Dim intLine As Integer
        Dim intCol As Integer
        Dim intLines As Integer

        ' An empty 4-line heading box covers column 0, above the SEQ field.
        PageHeader.Controls.Add(fncCaption_Make("", 0, 0, 4))
        For intLine = 0 To 3
            For intCol = 1 To 9
                ' When C's first heading spans two lines, the D-line cell in column 1 is skipped
                ' so that boxes do not overlap.
                If intCol = 1 AndAlso intLine = 3 AndAlso blnNameSpans2 Then Continue For
                intLines = If(intCol = 1 AndAlso intLine = 2 AndAlso blnNameSpans2, 2, 1)
                PageHeader.Controls.Add(fncCaption_Make(strCaption(intLine)(intCol - 1), intCol, intLine, intLines))
            Next
        Next
    End Sub

    '明細の作成
    Private Sub subDetail_Set()
        Dim intLine As Integer
        Dim intCol As Integer
        Dim strField As String
        Dim sngY As Single

        ' 0.68 in tall, with the separator line drawn at 0.66 in.
        Detail.Height = 4 * msngLineH + 0.04F

        Detail.Controls.Add(fncField_Make("SEQ", 0, 0, 1))
        For intLine = 0 To 3
            For intCol = 1 To 9
                strField = mstrDetailField(intLine)(intCol - 1)
                If strField IsNot Nothing Then Detail.Controls.Add(fncField_Make(strField, intCol, intLine, If(strField = "JAN_NM", 2, 1)))
            Next
        Next
        sngY = 4 * msngLineH + 0.02F
        ' The gray line runs across the full 10.85 in width under each row.
        Detail.Controls.Add(New Line With {.X1 = 0, .Y1 = sngY, .X2 = fncColLeft_Get(msngColWidth.Length), .Y2 = sngY, .LineColor = Color.Gray})
    End Sub

    ''' <summary>帳票ヘッダー項目の1～9(前後の空白を除く)。intRow は 1(A)～4(D)。</summary>
    Private Shared Function fncHeaderNm_Get(ByVal intRow As Integer) As String()
        Dim strNm As String()
        Dim intI As Integer

        ' Indexes 1 to 4 are used directly as A to D.
        With gudt帳票ヘッダー項目Data(intRow)
            strNm = New String() {.mstrHeaderNm1, .mstrHeaderNm2, .mstrHeaderNm3, .mstrHeaderNm4, .mstrHeaderNm5,
                                  .mstrHeaderNm6, .mstrHeaderNm7, .mstrHeaderNm8, .mstrHeaderNm9}
        End With
        For intI = 0 To strNm.Length - 1
            ' Nothing becomes "", so the heading comparisons and the Label texts never see
            ' Nothing.
            strNm(intI) = If(strNm(intI), "").Trim()
        Next
        Return strNm
    End Function

    ''' <summary>列 intCol の左端(それより左の列幅の合計)。</summary>
    Private Shared Function fncColLeft_Get(ByVal intCol As Integer) As Single
        ' For example, fncColLeft_Get(3) = 0.4 + 2.3 + 1.1 = 3.8 in, where column 3 starts.
        Dim dblLeft As Double = 0
        Dim intI As Integer

        For intI = 0 To intCol - 1
            dblLeft += msngColWidth(intI)
        Next
        Return CSng(dblLeft)
    End Function

    ''' <summary>見出し1つ(枠付き・灰色・中央寄せ)。</summary>
    Private Function fncCaption_Make(ByVal strText As String, ByVal intCol As Integer, ByVal intLine As Integer, ByVal intLines As Integer) As Label
        Dim lblCaption As New Label()

        subControl_Place(lblCaption, intCol, msngCaptionTop + intLine * msngLineH, intLines)
        lblCaption.Text = strText
        lblCaption.Alignment = TextAlignment.Center
        lblCaption.BackColor = Color.Gainsboro
        lblCaption.Border.LeftStyle = BorderLineStyle.Solid
        lblCaption.Border.TopStyle = BorderLineStyle.Solid
        lblCaption.Border.RightStyle = BorderLineStyle.Solid
        lblCaption.Border.BottomStyle = BorderLineStyle.Solid
        Return lblCaption
    End Function

    ''' <summary>明細の項目1つ。書式と寄せは項目名で決める。</summary>
    Private Function fncField_Make(ByVal strField As String, ByVal intCol As Integer, ByVal intLine As Integer, ByVal intLines As Integer) As TextBox
        Dim txtField As New TextBox()

        subControl_Place(txtField, intCol, intLine * msngLineH, intLines)
        txtField.DataField = strField
        ' The first matching case wins. "WEEK#" matches only WEEK0 to WEEK3. The WEEKn_SYOKARITU
        ' fields fall to the EndsWith case, and the WEEKn_URIAGE and WEEKn_ZAIKO fields fall to
        ' Case Else.
        Select Case True
            Case strField = "JAN"
                ' The format "0" prints the whole number with no group separators.
                txtField.OutputFormat = "0"
            ' HINBAN and JAN_NM keep the default alignment and no format.
            Case strField = "HINBAN", strField = "JAN_NM"
            Case strField Like "WEEK#", strField = "SEQ"
                txtField.Alignment = TextAlignment.Center
            Case strField.EndsWith("SYOKARITU")
                ' The quoted % is printed as a literal, so the value is not multiplied by 100; for
                ' example, 12.345 prints as "12.3%".
                txtField.OutputFormat = "#,##0.0'%'"
                txtField.Alignment = TextAlignment.Right
            Case strField = "TONYUBI", strField = "BAIHENBI"
                txtField.OutputFormat = "yyyy/MM/dd"
                txtField.Alignment = TextAlignment.Center
            Case strField = "DKIN"
                txtField.OutputFormat = "#,##0.00"
                txtField.Alignment = TextAlignment.Right
            Case Else
                txtField.OutputFormat = "#,##0"
                txtField.Alignment = TextAlignment.Right
        End Select
        Return txtField
    End Function

    ''' <summary>列 intCol・上端 sngTop に intLines 段分の大きさで置く。</summary>
    Private Sub subControl_Place(ByVal objCtl As TextControl, ByVal intCol As Integer, ByVal sngTop As Single, ByVal intLines As Integer)
        objCtl.Font = mFont
        objCtl.VerticalAlignment = VerticalTextAlignment.Middle
        objCtl.Location = New PointF(fncColLeft_Get(intCol), sngTop)
        ' The height is the line count times 0.16 in; for example, JAN_NM is 0.32 in tall in the
        ' 2.3 in column 1.
        objCtl.Size = New SizeF(msngColWidth(intCol), intLines * msngLineH)
    End Sub

End Class
