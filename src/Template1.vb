Imports GrapeCity.Win.MultiRow
Imports System.Drawing.Printing
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Document.Section

Partial Public Class Template1
    Inherits GrapeCity.Win.MultiRow.Template

    '部品の宣言(本体はDesigner)
End Class
