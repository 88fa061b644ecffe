' Stand-in for the maker's shared selection dialogs: supplier selection (仕入先選択).
Imports CommonSelect

Namespace Frm仕入選択

    ''' <summary>
    ''' Ticks suppliers (SIIRE) of the company with codes mintSiire_S to mintSiire_E.
    ''' mintGroup_S/_E are kept only: SIIRE carries no group column.
    ''' </summary>
    Public Class mFrm仕入選択
        Inherits CodeListForm

        Public mint仕入先選択 As Integer
        Public mintGroup_S As Integer
        Public mintGroup_E As Integer
        Public mintSiire_S As Integer
        Public mintSiire_E As Integer
        ''' <summary>In: rows of the previous pick the caller knows of (0 = none); out: rows listed.</summary>
        Public mintSiire_Max As Integer
        Public mudtSiire_SET() As CD_SETDef

        Public Sub New()
            MyBase.New(True)
        End Sub

        Protected Overrides Function fncReadRows() As List(Of CodeRow)
            Return fncReadRange("SELECT CD, NM FROM SIIRE WHERE KAISYA = :KAISYA AND CD BETWEEN :CD_S AND :CD_E ORDER BY CD",
                                mintSiire_S, mintSiire_E)
        End Function

        Protected Overrides Function fncPrevious() As IEnumerable(Of Long)
            Return If(mudtSiire_SET, New CD_SETDef() {}).Take(mintSiire_Max).
                Where(Function(u) u.blnSEL).Select(Function(u) CLng(u.intCd))
        End Function

        Protected Overrides Sub subStore(ByVal rows As List(Of CodeRow))
            mudtSiire_SET = rows.Select(Function(r) New CD_SETDef With {.intCd = CInt(r.Code), .strNM = r.Name, .blnSEL = r.Ticked}).ToArray()
            mintSiire_Max = rows.Count
        End Sub
    End Class

End Namespace
