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

    Public ReadOnly PageHeader As New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
    Public ReadOnly Detail As New GrapeCity.ActiveReports.SectionReportModel.Detail()

    Private Const LineH As Single = 0.16F           '1段の高さ
    Private Const CaptionTop As Single = 0.5F       '見出し4段の上端

    '列幅: SEQ, 商品コード/品番/商品名, 導入数/売上数/現在庫/消化率, 週, 売上数, 在庫数, 消化率,
    '      投入日/経過日数/原単価, 当初売単価/売変日/売変単価, 売上金額/粗利益
    Private Shared ReadOnly ColWidths As Single() = {0.4F, 2.3F, 1.1F, 0.75F, 1.05F, 1.0F, 0.9F, 1.15F, 1.15F, 1.05F}

    '明細4段の列1～9の項目(gdtbMain の列名)。Nothing は空き。JAN_NM は3・4段の2段分。
    Private Shared ReadOnly DetailFields As String()() = {
        New String() {"JAN", "SIIRE_KOSU", "WEEK0", "WEEK0_URIAGE", "WEEK0_ZAIKO", "WEEK0_SYOKARITU", "TONYUBI", "TOSYO_UKIN", "URIAGE_KINGAKU"},
        New String() {"HINBAN", "URIAGE_KOSU", "WEEK1", "WEEK1_URIAGE", "WEEK1_ZAIKO", "WEEK1_SYOKARITU", "ZAIRYU_NISSU", "BAIHENBI", "ARARIEKI"},
        New String() {"JAN_NM", "ZAIKO_KOSU", "WEEK2", "WEEK2_URIAGE", "WEEK2_ZAIKO", "WEEK2_SYOKARITU", "DKIN", "BAIHEN_UKIN", Nothing},
        New String() {Nothing, "SYOKARITU", "WEEK3", "WEEK3_URIAGE", "WEEK3_ZAIKO", "WEEK3_SYOKARITU", Nothing, Nothing, Nothing}}

    Private Shared ReadOnly mFont As New Font("MS Gothic", 8.0F)
    Private Shared ReadOnly mTitleFont As New Font("MS Gothic", 14.0F, FontStyle.Bold)

    Public Sub New()
        Document.Name = gHeaderTitle
        PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        PageSettings.Orientation = PageOrientation.Landscape
        PageSettings.Margins.Left = 0.4F
        PageSettings.Margins.Right = 0.4F
        PageSettings.Margins.Top = 0.35F
        PageSettings.Margins.Bottom = 0.35F

        BuildPageHeader()
        BuildDetail()
        Sections.Add(PageHeader)
        Sections.Add(Detail)
    End Sub

    Private Sub BuildPageHeader()
        Dim width As Single = ColWidths.Sum()
        PageHeader.Height = CaptionTop + 4 * LineH + 0.05F

        With PageHeader.Controls
            .Add(New Label With {.Text = gstrPGMID, .Font = mFont, .Location = New PointF(0, 0.05F), .Size = New SizeF(1.5F, 0.2F)})
            .Add(New Label With {.Text = gHeaderTitle, .Font = mTitleFont, .Alignment = TextAlignment.Center,
                                 .Location = New PointF(2.5F, 0), .Size = New SizeF(width - 5.0F, 0.35F)})
            .Add(New ReportInfo With {.FormatString = "作成日 {RunDateTime:yyyy/MM/dd HH:mm}", .Font = mFont, .Alignment = TextAlignment.Right,
                                      .Location = New PointF(width - 2.5F, 0.05F), .Size = New SizeF(2.5F, 0.16F)})
            .Add(New ReportInfo With {.FormatString = "{PageNumber} / {PageCount} 頁", .Font = mFont, .Alignment = TextAlignment.Right,
                                      .Location = New PointF(width - 2.5F, 0.21F), .Size = New SizeF(2.5F, 0.16F)})
        End With

        '見出し: 帳票ヘッダーA～Dの項目1～9を4段×列1～9に。D段の先頭がC段と同じ(商品名)ならC段を2段分に。
        Dim captions As String()() = Enumerable.Range(1, 4).Select(Function(r) CaptionNames(r)).ToArray()
        Dim nameSpans2 As Boolean = captions(3)(0) = "" OrElse captions(3)(0) = captions(2)(0)
        PageHeader.Controls.Add(Caption("", 0, 0, 4))
        For line As Integer = 0 To 3
            For col As Integer = 1 To 9
                If col = 1 AndAlso line = 3 AndAlso nameSpans2 Then Continue For
                Dim lines As Integer = If(col = 1 AndAlso line = 2 AndAlso nameSpans2, 2, 1)
                PageHeader.Controls.Add(Caption(captions(line)(col - 1), col, line, lines))
            Next
        Next
    End Sub

    Private Sub BuildDetail()
        Detail.Height = 4 * LineH + 0.04F

        Detail.Controls.Add(Field("SEQ", 0, 0, 1))
        For line As Integer = 0 To 3
            For col As Integer = 1 To 9
                Dim name As String = DetailFields(line)(col - 1)
                If name IsNot Nothing Then Detail.Controls.Add(Field(name, col, line, If(name = "JAN_NM", 2, 1)))
            Next
        Next
        Dim y As Single = 4 * LineH + 0.02F
        Detail.Controls.Add(New Line With {.X1 = 0, .Y1 = y, .X2 = ColWidths.Sum(), .Y2 = y, .LineColor = Color.Gray})
    End Sub

    ''' <summary>帳票ヘッダー項目の1～9(前後の空白を除く)。row は 1(A)～4(D)。</summary>
    Private Shared Function CaptionNames(row As Integer) As String()
        With gudt帳票ヘッダー項目Data(row)
            Return New String() {.mstrHeaderNm1, .mstrHeaderNm2, .mstrHeaderNm3, .mstrHeaderNm4, .mstrHeaderNm5,
                                 .mstrHeaderNm6, .mstrHeaderNm7, .mstrHeaderNm8, .mstrHeaderNm9}.Select(Function(s) If(s, "").Trim()).ToArray()
        End With
    End Function

    Private Function Caption(text As String, col As Integer, line As Integer, lines As Integer) As Label
        Dim c As Label = Place(Of Label)(col, CaptionTop + line * LineH, lines)
        c.Text = text
        c.Alignment = TextAlignment.Center
        c.BackColor = Color.Gainsboro
        c.Border.LeftStyle = BorderLineStyle.Solid
        c.Border.TopStyle = BorderLineStyle.Solid
        c.Border.RightStyle = BorderLineStyle.Solid
        c.Border.BottomStyle = BorderLineStyle.Solid
        Return c
    End Function

    Private Function Field(name As String, col As Integer, line As Integer, lines As Integer) As TextBox
        Dim c As TextBox = Place(Of TextBox)(col, line * LineH, lines)
        c.DataField = name
        Select Case True
            Case name = "JAN"
                c.OutputFormat = "0"
            Case name = "HINBAN", name = "JAN_NM"
            Case name Like "WEEK#", name = "SEQ"
                c.Alignment = TextAlignment.Center
            Case name.EndsWith("SYOKARITU")
                c.OutputFormat = "#,##0.0'%'"
                c.Alignment = TextAlignment.Right
            Case name = "TONYUBI", name = "BAIHENBI"
                c.OutputFormat = "yyyy/MM/dd"
                c.Alignment = TextAlignment.Center
            Case name = "DKIN"
                c.OutputFormat = "#,##0.00"
                c.Alignment = TextAlignment.Right
            Case Else
                c.OutputFormat = "#,##0"
                c.Alignment = TextAlignment.Right
        End Select
        Return c
    End Function

    Private Function Place(Of T As {TextControl, New})(col As Integer, top As Single, lines As Integer) As T
        Dim c As New T()
        c.Font = mFont
        c.VerticalAlignment = VerticalTextAlignment.Middle
        c.Location = New PointF(ColWidths.Take(col).Sum(), top)
        c.Size = New SizeF(ColWidths(col), lines * LineH)
        Return c
    End Function

End Class
