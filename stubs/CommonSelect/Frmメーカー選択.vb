' Stand-in for the maker's shared selection dialogs: maker selection (メーカー選択).
Imports CommonSelect

Namespace Frmメーカー選択

    ''' <summary>
    ''' Ticks makers (MAKER) of the company with codes mintmaker_S to mintmaker_E.
    ''' mintGroup_S/_E are kept only: MAKER carries no group column.
    ''' </summary>
    Public Class mFrmメーカー選択
        Inherits CodeListForm

        Public mintメーカー選択 As Integer
        Public mintGroup_S As Integer
        Public mintGroup_E As Integer
        Public mintmaker_S As Integer
        Public mintmaker_E As Integer
        ''' <summary>In: rows of the previous pick the caller knows of (0 = none); out: rows listed.</summary>
        Public mintmaker_Max As Integer
        Public mudtmaker_SET() As CD_SETDef

        Public Sub New()
            MyBase.New(True)
        End Sub

        Protected Overrides Function fncReadRows() As List(Of CodeRow)
            Return fncReadRange("SELECT CD, NM FROM MAKER WHERE KAISYA = :KAISYA AND CD BETWEEN :CD_S AND :CD_E ORDER BY CD",
                                mintmaker_S, mintmaker_E)
        End Function

        Protected Overrides Function fncPrevious() As IEnumerable(Of Long)
            Return If(mudtmaker_SET, New CD_SETDef() {}).Take(mintmaker_Max).
                Where(Function(u) u.blnSEL).Select(Function(u) CLng(u.intCd))
        End Function

        Protected Overrides Sub subStore(ByVal rows As List(Of CodeRow))
            mudtmaker_SET = rows.Select(Function(r) New CD_SETDef With {.intCd = CInt(r.Code), .strNM = r.Name, .blnSEL = r.Ticked}).ToArray()
            mintmaker_Max = rows.Count
        End Sub
    End Class

End Namespace
