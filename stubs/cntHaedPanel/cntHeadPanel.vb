' Stands in for the maker's head panel (screen title, program id, version, store, terminal, staff, printer, date).
Namespace cntHaedPanel

    Public Class cntHeadPanel
        Inherits UserControl

        ' 0 title, 1 program id, 2 version, 3 "店舗番号:", 4 store, 5 "端末番号:", 6 terminal,
        ' 7 "担当者:", 8 staff code, 9 staff name, 10 unused, 11 printer name.
        Public mcntHP_NAME(11) As String

        Private ReadOnly mlbl(11) As Label
        Private ReadOnly mlblDate As Label

        Public Sub New()
            Me.Size = New Size(1012, 96)
            Dim bold As New Font(Me.Font, FontStyle.Bold)

            AddLabel(0, 250, 24, 512, 40, New Font(Me.Font.FontFamily, 20.0!, FontStyle.Bold), ContentAlignment.MiddleCenter)
            AddLabel(1, 8, 12, 90, 18, bold, ContentAlignment.MiddleLeft)
            AddLabel(2, 100, 12, 120, 18, Me.Font, ContentAlignment.MiddleLeft)
            AddLabel(11, 8, 72, 240, 18, Me.Font, ContentAlignment.MiddleLeft)
            For row As Integer = 0 To 2   ' (3,4) store, (5,6) terminal, (7,8,9) staff
                AddLabel(3 + row * 2, 770, 12 + row * 20, 72, 18, Me.Font, ContentAlignment.MiddleRight)
                AddLabel(4 + row * 2, 844, 12 + row * 20, 56, 18, bold, ContentAlignment.MiddleLeft)
            Next
            AddLabel(9, 900, 52, 108, 18, bold, ContentAlignment.MiddleLeft)

            mlblDate = New Label()
            mlblDate.Location = New Point(844, 72)
            mlblDate.Size = New Size(164, 18)
            Me.Controls.Add(mlblDate)
        End Sub

        Private Sub AddLabel(ByVal i As Integer, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer,
                             ByVal f As Font, ByVal align As ContentAlignment)
            Dim l As New Label()
            l.Location = New Point(x, y)
            l.Size = New Size(w, h)
            l.Font = f
            l.TextAlign = align
            l.UseMnemonic = False
            mlbl(i) = l
            Me.Controls.Add(l)
        End Sub

        Public Sub mcntHP_Init()
            For i As Integer = 0 To mcntHP_NAME.Length - 1
                mcntHP_NAME(i) = ""
            Next
        End Sub

        Public Sub mcntHP_Disp()
            For i As Integer = 0 To mlbl.Length - 1
                If mlbl(i) IsNot Nothing Then mlbl(i).Text = mcntHP_NAME(i)
            Next
            mlblDate.Text = DateTime.Today.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
            Me.Refresh()
        End Sub

    End Class

End Namespace
