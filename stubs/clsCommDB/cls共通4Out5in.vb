' Stand-in for the rounding helper of the maker's common library (clsCommDB): truncates or rounds a decimal to a number of places.

Namespace clsCommDB

    Public Class cls共通4Out5in

        Public mdecInData As Decimal
        ''' <summary>0 truncate, 1 round half up, 2 round up (both away from zero).</summary>
        Public mintInType As Integer
        ''' <summary>Decimal places kept (negative: tens, hundreds, ...).</summary>
        Public mintInKETA As Integer
        Public mdecOutData As Decimal

        ''' <summary>Sets mdecOutData from mdecInData, mintInType and mintInKETA.</summary>
        Public Sub sub4Out5In()
            Dim scale As Decimal = 1D
            For i As Integer = 1 To Math.Abs(mintInKETA)
                scale *= 10D
            Next
            If mintInKETA < 0 Then scale = 1D / scale

            Dim shifted As Decimal = Math.Abs(mdecInData) * scale
            Select Case mintInType
                Case 1
                    shifted = Decimal.Floor(shifted + 0.5D)
                Case 2
                    shifted = Decimal.Ceiling(shifted)
                Case Else
                    shifted = Decimal.Truncate(shifted)
            End Select
            mdecOutData = Math.Sign(mdecInData) * shifted / scale
        End Sub

    End Class

End Namespace
