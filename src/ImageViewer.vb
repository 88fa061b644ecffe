''' <summary>
''' 商品画像を原寸(画面に収まらなければ縮小)で表示する。クリックか Esc で閉じる。
''' </summary>
Public Class ImageViewer
    Inherits Form

    Private WithEvents picImage As New PictureBox

    Public Property Image As Image

    Public Sub New()
        Text = "商品画像"
        StartPosition = FormStartPosition.CenterParent
        ' Without KeyPreview the focused PictureBox would get the keys first, and the Esc check in
        ' ImageViewer_KeyDown would not run.
        KeyPreview = True
        picImage.Dock = DockStyle.Fill
        picImage.SizeMode = PictureBoxSizeMode.Zoom
        Controls.Add(picImage)
    End Sub

    ''' <summary>
    ''' Image must be set before the form loads, because it is read here both for the copy and for
    ''' the window size.
    ''' </summary>
    Private Sub ImageViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '元の画像と同じ大きさの枠では Mono が共有の画像を描かないため、複製を表示する
        picImage.Image = New Bitmap(Image)
        Dim rctArea As Rectangle = Screen.FromControl(Me).WorkingArea
        ' Keeps 40 and 60 pixel margins: a 3000×800 image on a 1920×1040 working area gives an
        ' 1880×800 client area, and Zoom scales the picture into it.
        ClientSize = New Size(Math.Min(Image.Width, rctArea.Width - 40), Math.Min(Image.Height, rctArea.Height - 60))
    End Sub

    Private Sub picImage_Click(sender As Object, e As EventArgs) Handles picImage.Click
        Close()
    End Sub

    Private Sub ImageViewer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
End Class
