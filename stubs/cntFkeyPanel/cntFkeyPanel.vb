' Stands in for the maker's function-key panel (message line, progress bar, F1-F12 / SF1-SF12 buttons).
Namespace cntFkeyPanel

    Public Class cntFkeyPanel
        Inherits UserControl

        Public mcntFPstrMsg As String = ""
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrF_NAME(24) As String
        Public mcntFPintPbar(1) As Integer

        Public Event cntFkey_Down(ByVal intKey As Integer)
        Public Event cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer)

        Public WithEvents btn1 As Button
        Public WithEvents btn12 As Button

        Private ReadOnly mlblMsg As New Label()
        Private ReadOnly mpbar As New ProgressBar()
        Private ReadOnly mbtn(12) As Button
        Private mintPage As Integer = 1
        Private mblnMouseOn As Boolean

        Public Sub New()
            Me.Size = New Size(1012, 100)

            mlblMsg.Location = New Point(4, 2)
            mlblMsg.Size = New Size(1004, 22)
            mlblMsg.BorderStyle = BorderStyle.Fixed3D
            mlblMsg.TextAlign = ContentAlignment.MiddleLeft
            mlblMsg.UseMnemonic = False
            mlblMsg.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Me.Controls.Add(mlblMsg)

            mpbar.Location = New Point(4, 27)
            mpbar.Size = New Size(1004, 12)
            mpbar.Visible = False
            mpbar.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Me.Controls.Add(mpbar)

            ' Three groups of four keys, as on the keyboard.
            Dim x As Integer = 4
            For i As Integer = 1 To 12
                Dim b As New FkeyButton(Me, i)
                b.Location = New Point(x, 43)
                b.Size = New Size(80, 54)
                b.TabStop = False
                b.UseMnemonic = False
                b.Name = "btn" & i
                AddHandler b.Click, AddressOf Button_Click
                AddHandler b.MouseLeave, AddressOf Button_MouseLeave
                mbtn(i) = b
                Me.Controls.Add(b)
                x += If(i Mod 4 = 0, 90, 82)
            Next
            btn1 = mbtn(1) : btn12 = mbtn(12)

            ShowPage(1)
        End Sub

        ' 1 = page F1-F12, 2 = page SF1-SF12 (keys 13-24), 5 = message, 6 = progress bar.
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1, 2
                    ShowPage(intMode)
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                    mlblMsg.Refresh()
                Case 6
                    Dim total As Integer = mcntFPintPbar(0)
                    If total <= 0 Then
                        mpbar.Value = 0
                        mpbar.Visible = False
                    Else
                        mpbar.Maximum = total
                        mpbar.Value = Math.Max(0, Math.Min(total, mcntFPintPbar(1)))
                        mpbar.Visible = True
                    End If
                    mpbar.Refresh()
            End Select
        End Sub

        ' Called from the form's KeyDown with 1-24 (F1-F24). While page 2 is shown, F1-F12 mean keys 13-24.
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If intKey < 1 OrElse intKey > 24 Then Exit Sub
            If intKey <= 12 AndAlso mintPage = 2 Then intKey += 12
            If mcntFPintF_FUNC(intKey) Then RaiseEvent cntFkey_Down(intKey)
        End Sub

        Private Sub ShowPage(ByVal intPage As Integer)
            mintPage = intPage
            Dim prefix As String = If(intPage = 2, "SF", "F")
            Dim offset As Integer = If(intPage = 2, 12, 0)
            For i As Integer = 1 To 12
                Dim k As Integer = i + offset
                mbtn(i).Text = prefix & i & vbCrLf & mcntFPstrF_NAME(k)
                mbtn(i).Enabled = mcntFPintF_FUNC(k)
            Next
            Me.Refresh()
        End Sub

        Private Function KeyOf(ByVal sender As Object) As Integer
            Return CType(sender, FkeyButton).Index + If(mintPage = 2, 12, 0)
        End Function

        Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim k As Integer = KeyOf(sender)
            If mcntFPintF_FUNC(k) Then RaiseEvent cntFkey_Down(k)
        End Sub

        Private Sub Button_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
            If mblnMouseOn Then MouseState(False, KeyOf(sender))
        End Sub

        Private Sub MouseState(ByVal blnOn As Boolean, ByVal intKey As Integer)
            mblnMouseOn = blnOn
            RaiseEvent cntFkey_Mouse(blnOn, intKey)
        End Sub

        ' An ordinary Button that reports the left button going down before it takes the focus
        ' (so the form can switch field checks off first) and going up after its Click.
        Private Class FkeyButton
            Inherits Button

            Private ReadOnly mOwner As cntFkeyPanel
            Public ReadOnly Index As Integer

            Public Sub New(ByVal owner As cntFkeyPanel, ByVal intIndex As Integer)
                mOwner = owner
                Index = intIndex
            End Sub

            Protected Overrides Sub WndProc(ByRef m As Message)
                Const WM_LBUTTONDOWN As Integer = &H201
                Const WM_LBUTTONUP As Integer = &H202
                If m.Msg = WM_LBUTTONDOWN AndAlso Enabled Then mOwner.MouseState(True, mOwner.KeyOf(Me))
                MyBase.WndProc(m)
                ' Also ends when the button came up inside the press (e.g. a field's error message box).
                Dim ended As Boolean = m.Msg = WM_LBUTTONUP OrElse
                    (m.Msg = WM_LBUTTONDOWN AndAlso (Control.MouseButtons And MouseButtons.Left) = 0)
                If ended AndAlso mOwner.mblnMouseOn Then mOwner.MouseState(False, mOwner.KeyOf(Me))
            End Sub
        End Class

    End Class

End Namespace
