' Stand-in for the vendor's licence authority (the server that checks and registers licences),
' which cannot be had here. It always refuses: no licence is ever valid and no registration
' passes, so the program stays in trial mode.
Public Class LicenceAuthority

    ''' <summary>Whether this machine holds a valid licence: never, here.</summary>
    Public Shared Function IsLicensed() As Boolean
        Return False
    End Function

    ''' <summary>Submits a registration; always refused, with the reason in sReason.</summary>
    Public Shared Function Register(ByVal sName As String, ByVal sEmail As String, ByVal sSerial As String, ByRef sReason As String) As Boolean
        sReason = "The licence authority refused this registration."
        Return False
    End Function

End Class
