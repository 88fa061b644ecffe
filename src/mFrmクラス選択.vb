Imports Oracle.DataAccess.Client

''' <summary>
''' クラス選択: ticks classes (SNAME MAIN 4) of the company with codes mintClass_S to mintClass_E.
''' In: mudtClass_SET / mintClass_Max, the previous pick (may be Nothing / 0).
''' Out on OK: one element per listed class, blnSEL = ticked, and mintClass_Max = their number.
''' </summary>
Public Class mFrmクラス選択
    Inherits mFrm選択Base

    Public mintClass_Max As Integer
    Public mudtClass_SET() As gudtCD_SETDef
    Public mintClass_S As Integer
    Public mintClass_E As Integer

    Protected Overrides Function fncReadRows() As List(Of 選択Row)
        Return fncQuery("SELECT SUB AS CD, NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = 4 AND SUB BETWEEN :CD_S AND :CD_E ORDER BY SUB",
                        New OracleParameter("CD_S", mintClass_S), New OracleParameter("CD_E", fncRangeEnd(mintClass_S, mintClass_E)))
    End Function

    Protected Overrides Function fncPrevious() As IEnumerable(Of String)
        Return If(mudtClass_SET, New gudtCD_SETDef() {}).Take(mintClass_Max).
            Where(Function(u) u.blnSEL).Select(Function(u) u.intCd.ToString())
    End Function

    Protected Overrides Sub subStore(ByVal rows As List(Of 選択Row))
        mudtClass_SET = rows.Select(Function(r) New gudtCD_SETDef With {.intCd = CInt(r.Code), .strNM = r.Name, .blnSEL = r.Ticked}).ToArray()
        mintClass_Max = rows.Count
    End Sub
End Class
