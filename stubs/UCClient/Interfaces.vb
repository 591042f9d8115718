' Stand-in of the host library's interfaces: the members that welvaVia calls or serves.
Namespace Interfaces
    Public Interface IBranding
        Function GetText(sName As String, Optional sDefault As String = "") As String
        Function GetInteger(sName As String, iDefault As Integer) As Integer
    End Interface

    Public Interface IDeviceTelephony
        Function MakeCall(sNumber As String, sCallerId As String) As dbResult
        Function SetupTransfer(sCallId As String, sNumber As String) As dbResult
    End Interface

    ''' <summary>The link to the account's server that a device loads.</summary>
    Public Interface IEquipment
        Inherits IDeviceTelephony
        Function Initialize(oConfig As dbPacket) As dbResult
        Function Connect() As dbResult
        Function GetDirectory() As dbResult
        Function Configure(oConfig As dbPacket) As dbResult
        ''' <summary>A contact by id, or the account's "Services" or "Outgoings".</summary>
        Function GetData(sType As String, sId As String) As dbResult
        ''' <summary>Stores a contact; a new one (empty id) gets an id, given back as Packet.Id.</summary>
        Function Save(sType As String, sId As String, oValues As dbValues) As dbResult
        Function Delete(sType As String, sId As String) As dbResult
        ''' <summary>The id of a call in that state, or "".</summary>
        Function GetConnectionId(sState As String) As String
        ''' <summary>The line's state, as IDLE or OFFHOOK.</summary>
        ReadOnly Property State As String
    End Interface
End Namespace
