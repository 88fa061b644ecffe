''' <summary>
''' 売価変更(H8221MT)の起動中、画面を使えなくし、終了したら画面のスレッドで戻す。
''' </summary>
Public Class BaiinLaunchState
    Public Property Owner As Form
    Public Property EnableAction As Action(Of Boolean)

    Public Sub OnEventRaised(ByVal sender As Object, ByVal e As EventArgs)
        ' BeginInvoke only queues EnableAction(True) on the Owner form's thread and returns
        ' without waiting, so Owner needs a window handle.
        Owner.BeginInvoke(EnableAction, True)
    End Sub
End Class
