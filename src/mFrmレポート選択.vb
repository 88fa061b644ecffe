''' <summary>
''' レポート選択: ticks report codes (SNAME MAIN 5) of the company.
''' In: mstrReportCode, the comma list of codes picked before ("3,15"; Nothing or "" for none).
''' Out on OK: mstrReportCode = the ticked codes in list order ("" for none), mintItemCount = how many.
''' </summary>
Public Class mFrmレポート選択
    Inherits mFrm選択Base

    Public mstrReportCode As String
    Public mintItemCount As Integer

    Protected Overrides Function fncReadRows() As List(Of 選択Row)
        Return fncQuery("SELECT SUB AS CD, NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = 5 ORDER BY SUB")
    End Function

    Protected Overrides Function fncPrevious() As IEnumerable(Of String)
        Return If(mstrReportCode, "").Split(","c).Where(Function(s) IsNumeric(s)).Select(Function(s) CLng(s).ToString())
    End Function

    Protected Overrides Sub subStore(ByVal rows As List(Of 選択Row))
        Dim ticked = rows.Where(Function(r) r.Ticked).Select(Function(r) r.Code).ToList()
        mstrReportCode = String.Join(",", ticked)
        mintItemCount = ticked.Count
    End Sub
End Class
