' Stand-in for StringProtection: the program hides some of its own strings behind numbers, and the
' table that holds them is not in the sources. Nothing is decoded here: every string is empty and
' nothing is blocked.
Namespace StringProtection

    Public Class ProtectedStrings

        Public Shared Function GetString(id As Integer) As String
            Return String.Empty
        End Function

        Public Shared Function IsBlocked(id As Integer) As Boolean
            Return False
        End Function

    End Class

End Namespace
