' Stand-in for the price-change program (売価変更): shows the maker and 品番 it was started with.
Namespace H8221MT

    Public Module ModH8221MT

        ''' <summary>H8221MT.exe -maker N -hinban "X"</summary>
        Public Sub Main(ByVal args() As String)
            Dim intMaker As Integer = 0
            Dim strHinban As String = ""
            For i As Integer = 0 To args.Length - 2
                Select Case args(i).ToLowerInvariant()
                    Case "-maker" : Integer.TryParse(args(i + 1), intMaker)
                    Case "-hinban" : strHinban = args(i + 1)
                End Select
            Next

            Application.EnableVisualStyles()
            Application.Run(New frmH8221MT(intMaker, strHinban))
        End Sub

    End Module

    Public Class frmH8221MT
        Inherits Form

        Public Sub New(ByVal intMaker As Integer, ByVal strHinban As String)
            Text = "売価変更"
            ClientSize = New Size(360, 130)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            StartPosition = FormStartPosition.CenterScreen

            Dim lblMaker As New Label With {.Text = "メーカー：" & intMaker.ToString(), .Location = New Point(16, 16), .AutoSize = True}
            Dim lblHinban As New Label With {.Text = "品番：" & strHinban, .Location = New Point(16, 44), .AutoSize = True}
            Dim btnClose As New Button With {.Text = "閉じる", .Location = New Point(264, 88), .Size = New Size(80, 28)}
            AddHandler btnClose.Click, Sub() Close()

            Controls.AddRange(New Control() {lblMaker, lblHinban, btnClose})
            AcceptButton = btnClose
            CancelButton = btnClose
        End Sub

    End Class

End Namespace
