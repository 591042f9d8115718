' Stand-in of a TAPI equipment, a PBX's telephone lines. It lists the lines of equTapi.xml beside
' it and prints the line that it configures; a TAPI line has no services, contacts or calls here.
Imports System.IO
Imports UCClient.Interfaces

Namespace equTapi
    Public Class Equipment
        Implements IEquipment

        Private m_Data As dbPacket

        Public Function Initialize(oConfig As dbPacket) As dbResult Implements IEquipment.Initialize
            Return New dbResult(True, "")
        End Function

        Public Function Connect() As dbResult Implements IEquipment.Connect
            m_Data = UCDatabase.StringToPacket(File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(Equipment).Assembly.Location), "equTapi.xml")))
            Return New dbResult(m_Data.Valid, "")
        End Function

        ''' <summary>A copy of the lines, under Extensions: each with Name, ShortName and LineIndex.</summary>
        Public Function GetDirectory() As dbResult Implements IEquipment.GetDirectory
            Return New dbResult(True, "", UCDatabase.StringToPacket(m_Data.OuterXml))
        End Function

        Public Function Configure(oConfig As dbPacket) As dbResult Implements IEquipment.Configure
            Dim sIndex As String = oConfig.Value("LineIndex")
            Dim oLine As dbPacket = m_Data.SubPacket("Extensions").SubPackets.Find(Function(l) l.Value("LineIndex") = sIndex)
            If oLine Is Nothing Then Return New dbResult(False, "No line " & sIndex)
            Console.WriteLine("equTapi: configuring line " & sIndex & ": " & oLine.Value("ShortName") & " " & oLine.Value("Name"))
            Return New dbResult(True, "")
        End Function

        Public Function GetData(sType As String, sId As String) As dbResult Implements IEquipment.GetData
            Return New dbResult(False, "A TAPI line has no " & sType)
        End Function

        Public Function Save(sType As String, sId As String, oValues As dbValues) As dbResult Implements IEquipment.Save
            Return New dbResult(False, "A TAPI line has no " & sType)
        End Function

        Public Function Delete(sType As String, sId As String) As dbResult Implements IEquipment.Delete
            Return New dbResult(False, "A TAPI line has no " & sType)
        End Function

        Public Function MakeCall(sNumber As String, sCallerId As String) As dbResult Implements IDeviceTelephony.MakeCall
            Return New dbResult(False, "The TAPI stand-in makes no calls.")
        End Function

        Public Function SetupTransfer(sCallId As String, sNumber As String) As dbResult Implements IDeviceTelephony.SetupTransfer
            Return New dbResult(False, "The TAPI stand-in makes no calls.")
        End Function

        Public Function GetConnectionId(sState As String) As String Implements IEquipment.GetConnectionId
            Return ""
        End Function

        Public ReadOnly Property State As String Implements IEquipment.State
            Get
                Return "IDLE"
            End Get
        End Property
    End Class
End Namespace
