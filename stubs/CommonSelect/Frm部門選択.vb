' Stand-in for the maker's shared selection dialogs: department selection (部門選択).
Imports CommonSelect

Namespace Frm部門選択

    Public Structure BUMON_SETDef
        Public intCd As Integer
        Public strBNM As String
        Public blnBSEL As Boolean
    End Structure

    ''' <summary>
    ''' Ticks departments (BUMON) of the company with codes mintBumon_S to mintBumon_E.
    ''' mintGroup_S/_E are kept only: BUMON carries no group column.
    ''' </summary>
    Public Class mFrm部門選択
        Inherits CodeListForm

        Public mint部門選択 As Integer
        Public mintGroup_S As Integer
        Public mintGroup_E As Integer
        Public mintBumon_S As Integer
        Public mintBumon_E As Integer
        ''' <summary>In: rows of the previous pick the caller knows of (0 = none); out: rows listed.</summary>
        Public mintBumon_Max As Integer
        Public mudtBUMON_SET() As BUMON_SETDef

        Public Sub New()
            MyBase.New(True)
        End Sub

        Protected Overrides Function fncReadRows() As List(Of CodeRow)
            Return fncReadRange("SELECT CD, NM FROM BUMON WHERE KAISYA = :KAISYA AND CD BETWEEN :CD_S AND :CD_E ORDER BY CD",
                                mintBumon_S, mintBumon_E)
        End Function

        Protected Overrides Function fncPrevious() As IEnumerable(Of Long)
            Return If(mudtBUMON_SET, New BUMON_SETDef() {}).Take(mintBumon_Max).
                Where(Function(u) u.blnBSEL).Select(Function(u) CLng(u.intCd))
        End Function

        Protected Overrides Sub subStore(ByVal rows As List(Of CodeRow))
            mudtBUMON_SET = rows.Select(Function(r) New BUMON_SETDef With {.intCd = CInt(r.Code), .strBNM = r.Name, .blnBSEL = r.Ticked}).ToArray()
            mintBumon_Max = rows.Count
        End Sub
    End Class

End Namespace
