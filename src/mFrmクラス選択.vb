Imports Oracle.DataAccess.Client

''' <summary>
''' クラス選択: 会社のクラス(SNAME MAIN 4、コード mintClass_S～mintClass_E)にチェックを付ける。
''' 入力: mudtClass_SET / mintClass_Max = 前回の選択(Nothing / 0 可)。
''' OK 時: 一覧の一行ごとに一要素(blnSEL = チェック)、mintClass_Max = その件数。
''' </summary>
Public Class mFrmクラス選択
    Inherits mFrm選択Base

    ''' <summary>
    ''' Only the first mintClass_Max entries of mudtClass_SET count as the previous choice, even if
    ''' the array is longer.
    ''' </summary>
    Public mintClass_Max As Integer
    Public mudtClass_SET() As gudtCD_SETDef
    Public mintClass_S As Integer
    Public mintClass_E As Integer

    ''' <summary>
    ''' fncRangeEnd removes the upper limit when the end code is 0 or below the start. For example,
    ''' start 10 and end 0 gives BETWEEN 10 AND Integer.MaxValue.
    ''' </summary>
    Protected Overrides Function fncReadRows() As List(Of 選択Row)
        Return fncQuery("SELECT SUB AS CD, NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = 4 AND SUB BETWEEN :CD_S AND :CD_E ORDER BY SUB",
                        New OracleParameter("CD_S", mintClass_S), New OracleParameter("CD_E", fncRangeEnd(mintClass_S, mintClass_E)))
    End Function

    Protected Overrides Function fncPrevious() As List(Of String)
        Dim lstCd As New List(Of String)
        Dim intCnt As Integer

        If mudtClass_SET Is Nothing Then Return lstCd
        ' Math.Min keeps the index inside the array if the count exceeds its length. A count of 0
        ' runs the loop from 0 to -1, which does nothing.
        For intCnt = 0 To Math.Min(mintClass_Max, mudtClass_SET.Length) - 1
            If mudtClass_SET(intCnt).blnSEL Then
                ' Codes are compared as text with the trimmed CD column, so the integer 7 becomes
                ' "7".
                lstCd.Add(mudtClass_SET(intCnt).intCd.ToString())
            End If
        Next intCnt
        Return lstCd
    End Function

    Protected Overrides Sub subStore(ByVal lstRow As List(Of 選択Row))
        ' An empty list declares udtSET(-1), which is a zero-length array, and the count becomes
        ' 0.
        Dim udtSET(lstRow.Count - 1) As gudtCD_SETDef
        Dim intCnt As Integer = 0

        For Each objRow As 選択Row In lstRow
            ' The list code is text, so it is turned back into the integer the structure holds.
            udtSET(intCnt).intCd = CInt(objRow.strCd)
            udtSET(intCnt).strNM = objRow.strNM
            udtSET(intCnt).blnSEL = objRow.blnSEL
            intCnt = intCnt + 1
        Next
        mudtClass_SET = udtSET
        mintClass_Max = lstRow.Count
    End Sub
End Class
