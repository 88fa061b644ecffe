<System.ComponentModel.ToolboxItem(True)>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Template1
    Inherits GrapeCity.Win.MultiRow.Template

    Public Sub New()
        InitializeComponent()
    End Sub

    'Template overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Template Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents JAN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents SIIRE_KOSU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK0 As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents WEEK0_URIAGE As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK0_ZAIKO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK0_SYOKARITU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents TONYUBI As GrapeCity.Win.MultiRow.DateTimePickerCell
    Friend WithEvents TOSYO_UKIN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents URIAGE_KINGAKU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents HINBAN As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents URIAGE_KOSU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK1 As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents WEEK1_URIAGE As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK1_ZAIKO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK1_SYOKARITU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents ZAIRYU_NISSU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents BAIHENBI As GrapeCity.Win.MultiRow.DateTimePickerCell
    Friend WithEvents ARARIEKI As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents JAN_NM As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents ZAIKO_KOSU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK2 As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents WEEK2_URIAGE As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK2_ZAIKO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK2_SYOKARITU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents DKIN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents BAIHEN_UKIN As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents SYOKARITU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK3 As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents WEEK3_URIAGE As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK3_ZAIKO As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents WEEK3_SYOKARITU As GrapeCity.Win.MultiRow.NumericUpDownCell
    Friend WithEvents SEQ As GrapeCity.Win.MultiRow.RowHeaderCell
    Friend WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents ColumnHeaderCell1 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell2 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell3 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell4 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell5 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell6 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell7 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell8 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell9 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell10 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell11 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell12 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell13 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell14 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell15 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell16 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell17 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell18 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell19 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell20 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell21 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell22 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell23 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell24 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell25 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell26 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell27 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell28 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell29 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell30 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell31 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell32 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell33 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents MAKER As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents SIIRE As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents BUMON As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents KISETU As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents ColumnHeaderCell34 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell35 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell36 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents ColumnHeaderCell37 As GrapeCity.Win.MultiRow.ColumnHeaderCell
    Friend WithEvents TANTO As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents CLAS As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents REPORT As GrapeCity.Win.MultiRow.LabelCell
    Friend WithEvents LabelCell6 As GrapeCity.Win.MultiRow.LabelCell
End Class
