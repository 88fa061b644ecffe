' Stand-in for the maker's shared selection dialogs: store selection (店舗選択).
Imports CommonSelect

Namespace Frm店舗選択

    Public Structure TENPO_SETDef
        Public intCd As Integer
        Public strTNM As String
        Public blnTSEL As Boolean
    End Structure

    ''' <summary>Ticks stores (TENPO) of the company with codes mintTenpo_S to mintTenpo_E.</summary>
    Public Class mFrm店舗選択
        Inherits CodeListForm

        Public mint店舗選択 As Integer
        Public mintTenpo_S As Integer
        Public mintTenpo_E As Integer
        ''' <summary>In: rows of the previous pick the caller knows of (0 = none); out: rows listed.</summary>
        Public mintTenpo_Max As Integer
        Public mudtTENPO_SET() As TENPO_SETDef

        Public Sub New()
            MyBase.New(True)
        End Sub

        Protected Overrides Function fncReadRows() As List(Of CodeRow)
            Return fncReadRange("SELECT CD, NM FROM TENPO WHERE KAISYA = :KAISYA AND CD BETWEEN :CD_S AND :CD_E ORDER BY CD",
                                mintTenpo_S, mintTenpo_E)
        End Function

        Protected Overrides Function fncPrevious() As IEnumerable(Of Long)
            Return If(mudtTENPO_SET, New TENPO_SETDef() {}).Take(mintTenpo_Max).
                Where(Function(u) u.blnTSEL).Select(Function(u) CLng(u.intCd))
        End Function

        Protected Overrides Sub subStore(ByVal rows As List(Of CodeRow))
            mudtTENPO_SET = rows.Select(Function(r) New TENPO_SETDef With {.intCd = CInt(r.Code), .strTNM = r.Name, .blnTSEL = r.Ticked}).ToArray()
            mintTenpo_Max = rows.Count
        End Sub
    End Class

End Namespace
