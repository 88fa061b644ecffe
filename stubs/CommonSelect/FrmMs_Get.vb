' Stand-in for the maker's shared selection dialogs: the one-row master lookup (マスタ検索).
Imports CommonSelect

Namespace FrmMs_Get

    ''' <summary>
    ''' Lists master mintInMaster of company mintInKaisya and returns the row picked with Enter or a
    ''' double-click in mlngOutCD / mstrOutNM. Only master 14 (buyers, TANTO) is known; any other
    ''' master lists nothing. Conditions 1 and 2 are kept only: the program never flags them.
    ''' </summary>
    Public Class mFrmMs_Get
        Inherits CodeListForm

        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        Public mlngOutCD As Long
        Public mstrOutNM As String

        Public Sub New()
            MyBase.New(False)
        End Sub

        Protected Overrides Function fncReadRows() As List(Of CodeRow)
            Select Case mintInMaster
                Case 14 '担当者(バイヤー)
                    Return fncReadRange("SELECT CD, NM FROM TANTO WHERE KAISYA = :KAISYA AND CD BETWEEN :CD_S AND :CD_E ORDER BY CD", 0, 0)
                Case Else
                    Return New List(Of CodeRow)
            End Select
        End Function

        Protected Overrides Function fncCaption() As String
            Return If(mintInMaster = 14, "担当者", "マスタ") & "検索"
        End Function

        Protected Overrides Function fncKaisya() As Integer
            Return mintInKaisya
        End Function

        Protected Overrides Sub subStore(ByVal rows As List(Of CodeRow))
            mlngOutCD = rows(0).Code
            mstrOutNM = rows(0).Name
        End Sub
    End Class

End Namespace
