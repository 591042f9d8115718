' Stand-in of the licence service's client: the service cannot be reached here, so it refuses
' every serial.
Public Class LicenseService
    Public Function Check(oConfig As dbPacket) As dbResult
        Return New dbResult(False, "The licence service of <1> could not register this serial number.")
    End Function

    Public Function Release(oConfig As dbPacket) As dbResult
        Return New dbResult(False, "The licence service of <1> could not release this serial number.")
    End Function
End Class
