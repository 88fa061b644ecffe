Imports Oracle.DataAccess.Client

''' <summary>
''' 品番選択: 会社の商品(SYOHN)の品番(名称 = MAX(NM))にチェックを付ける。
''' mstrMakerList のメーカー(gintSwitchMakerSiire &lt;&gt; 0 なら仕入先)と mstrBumonList の部門で絞る。空なら全件。
''' 入力: mudtHINBAN_SET / mintHinban_Max = 前回の選択(Nothing / 0 可)。
''' OK 時: 一覧の一行ごとに一要素(blnHSEL = チェック)、mintHinban_Max = その件数。
''' mudtGROUP_SET・mintGroup_Max はそのまま返す。
''' </summary>
Public Class mFrm品番選択
    Inherits mFrm選択Base

    Public mintHinban_Max As Integer
    Public mintGroup_Max As Integer
    ''' <summary>
    ''' This form never reads or writes mudtGROUP_SET and mintGroup_Max.
    ''' </summary>
    Public mudtHINBAN_SET() As gudt品番_SETDef
    Public mudtGROUP_SET() As gudtCD_SETDef
    Public mstrMakerList As String
    Public mstrBumonList As String

    Protected Overrides Function fncReadRows() As List(Of 選択Row)
        Dim lstParam As New List(Of OracleParameter)
        Dim strSQL As String

        ' Rows with a blank HINBAN are left out. GROUP BY HINBAN merges products that share a
        ' HINBAN into one row whose name is the largest NM.
        strSQL = "SELECT HINBAN AS CD, MAX(NM) AS NM FROM SYOHN WHERE KAISYA = :KAISYA AND LENGTH(TRIM(HINBAN)) > 0"
        ' The same mstrMakerList filters either the MAKER or the SIIRE column, depending on the
        ' switch.
        If gintSwitchMakerSiire = 0 Then
            strSQL = strSQL & fncSQL_IN("MAKER", "MAKER", mstrMakerList, lstParam)
        Else
            strSQL = strSQL & fncSQL_IN("SIIRE", "SIIRE", mstrMakerList, lstParam)
        End If
        ' fncSQL_IN appends its condition to the SQL and its parameters to lstParam. lstParam is
        ' then passed to fncQuery as the parameter array.
        strSQL = strSQL & fncSQL_IN("BUMON", "BUMON", mstrBumonList, lstParam)
        strSQL = strSQL & " GROUP BY HINBAN ORDER BY HINBAN"
        Return fncQuery(strSQL, lstParam.ToArray())
    End Function

    Protected Overrides Function fncPrevious() As List(Of String)
        Dim lstCd As New List(Of String)
        Dim intCnt As Integer

        If mudtHINBAN_SET Is Nothing Then Return lstCd
        For intCnt = 0 To Math.Min(mintHinban_Max, mudtHINBAN_SET.Length) - 1
            ' Entries with no code are skipped. Codes are trimmed because fncQuery trims the codes
            ' it lists, and the two are compared as exact text.
            If mudtHINBAN_SET(intCnt).blnHSEL AndAlso mudtHINBAN_SET(intCnt).strCd IsNot Nothing Then
                lstCd.Add(mudtHINBAN_SET(intCnt).strCd.Trim())
            End If
        Next intCnt
        Return lstCd
    End Function

    Protected Overrides Sub subStore(ByVal lstRow As List(Of 選択Row))
        ' An empty list gives a zero-length array and a count of 0.
        Dim udtSET(lstRow.Count - 1) As gudt品番_SETDef
        Dim intCnt As Integer = 0

        For Each objRow As 選択Row In lstRow
            udtSET(intCnt).strCd = objRow.strCd
            udtSET(intCnt).strHNM = objRow.strNM
            udtSET(intCnt).blnHSEL = objRow.blnSEL
            intCnt = intCnt + 1
        Next
        mudtHINBAN_SET = udtSET
        mintHinban_Max = lstRow.Count
    End Sub
End Class
