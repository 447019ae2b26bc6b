' Stand-in for the vendor's licence server that modLicense asks to check a key. It cannot be
' had here, so it refuses every key.
Namespace LicenseServer

    Public Class LicenseClient
        Public Function CheckKey(strProduct As String, strKey As String) As Boolean
            Return False
        End Function
    End Class

End Namespace
