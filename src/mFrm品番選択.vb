Imports Oracle.DataAccess.Client

''' <summary>
''' 品番選択: ticks the distinct 品番 of the company's products (SYOHN, name = MAX(NM)), narrowed to
''' the makers (or suppliers when gintSwitchMakerSiire &lt;&gt; 0) in mstrMakerList and the departments
''' in mstrBumonList; an empty list means all.
''' In: mudtBUMON_SET / mintBumon_Max, the previous pick (may be Nothing / 0).
''' Out on OK: one element per listed 品番, blnBSEL = ticked, and mintBumon_Max = their number.
''' mudtGROUP_SET and mintGroup_Max are passed through unchanged.
''' </summary>
Public Class mFrm品番選択
    Inherits mFrm選択Base

    Public mintBumon_Max As Integer
    Public mintGroup_Max As Integer
    Public mudtBUMON_SET() As gudt品番_SETDef
    Public mudtGROUP_SET() As gudtCD_SETDef
    Public mstrMakerList As String
    Public mstrBumonList As String

    Protected Overrides Function fncReadRows() As List(Of 選択Row)
        Dim params As New List(Of OracleParameter)
        Dim strSQL As String =
            "SELECT HINBAN AS CD, MAX(NM) AS NM FROM SYOHN WHERE KAISYA = :KAISYA AND LENGTH(TRIM(HINBAN)) > 0" &
            fncInList(If(gintSwitchMakerSiire = 0, "MAKER", "SIIRE"), mstrMakerList, params) &
            fncInList("BUMON", mstrBumonList, params) &
            " GROUP BY HINBAN ORDER BY HINBAN"
        Return fncQuery(strSQL, params.ToArray())
    End Function

    ''' <summary>" AND col IN (:p0, :p1 ...)" with one parameter per code of the comma list; "" when the list is empty.</summary>
    Private Shared Function fncInList(ByVal strCol As String, ByVal strList As String, ByVal params As List(Of OracleParameter)) As String
        Dim names As New List(Of String)
        For Each s As String In If(strList, "").Split(","c)
            If s.Trim() = "" Then Continue For
            Dim strName As String = "p" & params.Count
            params.Add(New OracleParameter(strName, CInt(s)))
            names.Add(":" & strName)
        Next
        If names.Count = 0 Then Return ""
        Return " AND " & strCol & " IN (" & String.Join(", ", names) & ")"
    End Function

    Protected Overrides Function fncPrevious() As IEnumerable(Of String)
        Return If(mudtBUMON_SET, New gudt品番_SETDef() {}).Take(mintBumon_Max).
            Where(Function(u) u.blnBSEL AndAlso u.strCd IsNot Nothing).Select(Function(u) u.strCd.Trim())
    End Function

    Protected Overrides Sub subStore(ByVal rows As List(Of 選択Row))
        mudtBUMON_SET = rows.Select(Function(r) New gudt品番_SETDef With {.strCd = r.Code, .strBNM = r.Name, .blnBSEL = r.Ticked}).ToArray()
        mintBumon_Max = rows.Count
    End Sub
End Class
