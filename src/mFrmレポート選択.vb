''' <summary>
''' レポート選択: 会社のレポートコード(SNAME MAIN 5)にチェックを付ける。
''' 入力: mstrReportCode = 前回のコードのカンマ区切り("3,15"、なしは Nothing か "")。
''' OK 時: mstrReportCode = チェックしたコード(一覧順、なしは "")、mintItemCount = その件数。
''' </summary>
Public Class mFrmレポート選択
    Inherits mFrm選択Base

    Public mstrReportCode As String
    Public mintItemCount As Integer

    Protected Overrides Function fncReadRows() As List(Of 選択Row)
        Return fncQuery("SELECT SUB AS CD, NM FROM SNAME WHERE KAISYA = :KAISYA AND MAIN = 5 ORDER BY SUB")
    End Function

    Protected Overrides Function fncPrevious() As List(Of String)
        Dim lstCd As New List(Of String)

        ' If() turns Nothing into "". Splitting "" yields one empty piece, which IsNumeric
        ' rejects. CLng then ToString normalises each piece to match the list codes; for example,
        ' "03, 15" gives "3" and "15".
        For Each strCd As String In If(mstrReportCode, "").Split(","c)
            If IsNumeric(strCd) Then
                lstCd.Add(CLng(strCd).ToString())
            End If
        Next
        Return lstCd
    End Function

    Protected Overrides Sub subStore(ByVal lstRow As List(Of 選択Row))
        Dim lstCd As New List(Of String)

        For Each objRow As 選択Row In lstRow
            If objRow.blnSEL Then
                lstCd.Add(objRow.strCd)
            End If
        Next
        ' Codes come out in list order, which is SUB order. With nothing ticked, String.Join
        ' returns "" and the count is 0.
        mstrReportCode = String.Join(",", lstCd)
        mintItemCount = lstCd.Count
    End Sub
End Class
