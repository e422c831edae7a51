' Stand-in for the RenleTro.GS1 library: the GS1 check digit and the 14-digit GTIN form.
Namespace RenleTro.GS1

    Public Class GTIN

        Private ReadOnly _digits As String

        ''' <summary>
        ''' Holds a valid GTIN-8, 12, 13 or 14 as 14 digits with leading zeros. This stand-in knows
        ''' one output form only, so the format number is not read.
        ''' </summary>
        Public Sub New(data As String, format As Integer)
            If Not IsValidGtin(data) Then Throw New ArgumentException("Not a valid GTIN: " & data)
            _digits = data.PadLeft(14, "0"c)
        End Sub

        Public Function Data() As String
            Return _digits
        End Function

        ''' <summary>GS1 check digit: weights 3 and 1 from the right, up to the next ten.</summary>
        Public Shared Function IsValidGtin(code As String) As Boolean
            If code Is Nothing OrElse Not {8, 12, 13, 14}.Contains(code.Length) OrElse Not code.All(AddressOf Char.IsDigit) Then Return False
            Dim sum As Integer = 0
            For i As Integer = 1 To code.Length - 1
                Dim digit As Integer = AscW(code(code.Length - 1 - i)) - AscW("0"c)
                sum += If(i Mod 2 = 1, digit * 3, digit)
            Next
            Return (10 - sum Mod 10) Mod 10 = AscW(code(code.Length - 1)) - AscW("0"c)
        End Function

    End Class

End Namespace
