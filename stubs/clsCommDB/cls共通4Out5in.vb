' Stand-in for the rounding helper of the maker's common library (clsCommDB): rounds a decimal half up to a number of places.

Namespace clsCommDB

    Public Class cls共通4Out5in

        Public mdecInData As Decimal
        ''' <summary>Rounding mode: the program passes only 1, round half up (away from zero), which sub4Out5In always does.</summary>
        Public mintInType As Integer
        ''' <summary>Decimal places kept (0 or more).</summary>
        Public mintInKETA As Integer
        Public mdecOutData As Decimal

        ''' <summary>Sets mdecOutData to mdecInData rounded half up (away from zero) to mintInKETA places.</summary>
        Public Sub sub4Out5In()
            Dim scale As Decimal = 1D
            For i As Integer = 1 To mintInKETA
                scale *= 10D
            Next

            Dim shifted As Decimal = Decimal.Floor(Math.Abs(mdecInData) * scale + 0.5D)
            mdecOutData = Math.Sign(mdecInData) * shifted / scale
        End Sub

    End Class

End Namespace
