' Stand-in for the maker's shared selection dialogs: season selection (季節選択).
Imports CommonSelect

Namespace Frm季節選択

    ''' <summary>Ticks seasons (SNAME MAIN 3, SUB = code) of the company with codes mintKisetu_S to mintKisetu_E.</summary>
    Public Class mFrm季節選択
        Inherits CodeListForm

        Public mint季節選択 As Integer
        Public mintKisetu_S As Integer
        Public mintKisetu_E As Integer
        ''' <summary>In: rows of the previous pick the caller knows of (0 = none); out: rows listed.</summary>
        Public mintKisetu_Max As Integer
        Public mudtKISETU_SET() As CD_SETDef

        Public Sub New()
            MyBase.New(True)
        End Sub

        Protected Overrides Function fncReadRows() As List(Of CodeRow)
            Return fncReadRange("SELECT SUB AS CD, NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = 3 AND SUB BETWEEN :CD_S AND :CD_E ORDER BY SUB",
                                mintKisetu_S, mintKisetu_E)
        End Function

        Protected Overrides Function fncPrevious() As IEnumerable(Of Long)
            Return If(mudtKISETU_SET, New CD_SETDef() {}).Take(mintKisetu_Max).
                Where(Function(u) u.blnSEL).Select(Function(u) CLng(u.intCd))
        End Function

        Protected Overrides Sub subStore(ByVal rows As List(Of CodeRow))
            mudtKISETU_SET = rows.Select(Function(r) New CD_SETDef With {.intCd = CInt(r.Code), .strNM = r.Name, .blnSEL = r.Ticked}).ToArray()
            mintKisetu_Max = rows.Count
        End Sub
    End Class

End Namespace
