' Stands in for the maker's validating text box (text / numeric / date input checked on leaving).
Imports System.ComponentModel
Imports System.Globalization

Namespace NnsTextBox

    Public Class NnsTextBox
        Inherits TextBox

        Public Enum CHAR_MODE
            全角半角 = 0    ' any character
        End Enum

        Public Enum USE_MODE
            文字 = 0        ' text
            数値 = 1        ' numeric
            日付 = 2        ' date
        End Enum

        ' Switched off by the form while keys that must not run field checks (F1, F3, F13) act.
        Public Shared Property NnsExitCheckSh As Boolean = True

        Public Property NnsCharMode As CHAR_MODE = CHAR_MODE.全角半角
        Public Property NnsDecimal As Short
        Public Property NnsDefault As String = ""
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean = True
        Public Property NnsFormat As String = ""
        Public Property NnsMaxByte As Short = Short.MaxValue
        Public Property NnsMaxValue As Decimal = Decimal.MaxValue
        Public Property NnsMinValue As Decimal = Decimal.MinValue
        Public Property NnsMode As USE_MODE = USE_MODE.文字
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean = True
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean = True
        Public Property Nnsﾏｲﾅｽ As Boolean

        Private Shared ReadOnly DateFormats As String() = {"yyyy/MM/dd", "yyyyMMdd", "yyyy/M/d"}

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If NnsSelAll Then SelectAll()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse e.KeyCode <> Keys.Enter OrElse e.Modifiers <> Keys.None OrElse Not NnsNextFocus Then Exit Sub
            e.Handled = True
            e.SuppressKeyPress = True   ' no beep
            Dim f As Form = FindForm()
            If f IsNot Nothing Then f.SelectNextControl(Me, True, True, True, True)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Exit Sub
            If Not Accepts(e.KeyChar) Then e.Handled = True
        End Sub

        ' Whether a typed character may go into the box in the current mode.
        Private Function Accepts(ByVal c As Char) As Boolean
            Select Case NnsMode
                Case USE_MODE.数値
                    Return (c >= "0"c AndAlso c <= "9"c) OrElse (c = "."c AndAlso NnsDecimal > 0)
                Case USE_MODE.日付
                    Return (c >= "0"c AndAlso c <= "9"c) OrElse c = "/"c
            End Select
            Return True
        End Function

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            MyBase.OnValidating(e)
            If e.Cancel OrElse Not Enabled OrElse Not NnsExitCheck OrElse Not NnsExitCheckSh Then Exit Sub

            Dim s As String = Text.Trim()
            Select Case NnsMode
                Case USE_MODE.数値
                    If s = "" Then s = NnsDefault
                    If s = "" Then
                        Text = ""
                    Else
                        Dim v As Decimal
                        If Not Decimal.TryParse(s, NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, v) _
                           OrElse v < NnsMinValue OrElse v > NnsMaxValue OrElse Decimal.Round(v, Math.Max(0, CInt(NnsDecimal))) <> v Then
                            Fail(e)
                            Exit Sub
                        End If
                        Text = If(NnsFormat = "", s, v.ToString(NnsFormat, CultureInfo.InvariantCulture))
                    End If
                Case USE_MODE.日付
                    If s <> "" Then
                        Dim d As Date
                        If Not Date.TryParseExact(s, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then
                            Fail(e)
                            Exit Sub
                        End If
                        Text = d.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
                    End If
            End Select
            NnsErrValue = False
        End Sub

        Private Sub Fail(ByVal e As CancelEventArgs)
            NnsErrValue = True
            e.Cancel = True
            MessageBox.Show(NnsMsg)
            SelectAll()
            ' Give the keyboard back to this box once the message box and the refused move are over.
            BeginInvoke(New MethodInvoker(Sub() If Enabled AndAlso Visible Then Focus()))
        End Sub

    End Class

End Namespace
