' Stand-in of the equipment equBroadsoft3, the device's link to the account's server. It keeps the
' account's services, outgoing call-center numbers and cloud contacts in a file (the
' configuration's EquipmentData, else equBroadsoft3.xml beside it), and its calls in memory, and
' prints what it does.
Imports System.IO
Imports UCClient.Interfaces

Namespace equBroadsoft3
    Public Class Equipment
        Implements IEquipment

        Private m_File As String
        Private m_Data As dbPacket
        ''' <summary>Each call's state (CONNECTED or HELDXFER) by its id.</summary>
        Private ReadOnly m_Calls As New Dictionary(Of String, String)
        Private m_LastCall As Integer = 0

        Public Function Initialize(oConfig As dbPacket) As dbResult Implements IEquipment.Initialize
            m_File = oConfig.Value("EquipmentData", Path.Combine(Path.GetDirectoryName(GetType(Equipment).Assembly.Location), "equBroadsoft3.xml"))
            Return New dbResult(True, "")
        End Function

        Public Function Connect() As dbResult Implements IEquipment.Connect
            m_Data = UCDatabase.StringToPacket(File.ReadAllText(m_File))
            Console.WriteLine("equBroadsoft3: connected, account data in " & m_File)
            Return New dbResult(m_Data.Valid, "")
        End Function

        Public Function GetDirectory() As dbResult Implements IEquipment.GetDirectory
            Return New dbResult(True, "", m_Data)
        End Function

        Public Function Configure(oConfig As dbPacket) As dbResult Implements IEquipment.Configure
            Return New dbResult(False, "This line has nothing to configure.")
        End Function

        Public Function GetData(sType As String, sId As String) As dbResult Implements IEquipment.GetData
            ' A copy, as a server sends it.
            Dim p As dbPacket = UCDatabase.StringToPacket(m_Data.SubPacket(If(UCase(sType) = "CONTACT", ContactPath(sId), sType)).OuterXml)
            If Not p.Valid And UCase(sType) = "CONTACT" Then Return New dbResult(False, "No contact " & sId)
            Return New dbResult(True, "", p)
        End Function

        ''' <summary>A contact needs a name; a new one (sId empty) gets the next free id.</summary>
        Public Function Save(sType As String, sId As String, oValues As dbValues) As dbResult Implements IEquipment.Save
            Dim p As dbPacket = oValues
            If Len(p.Value("Contact")) = 0 Then Return New dbResult(False, "A contact needs a name.")
            Dim xContacts As dbPacket = m_Data.SubPacket("Contacts", True)
            If Len(sId) = 0 Then
                For Each c As dbPacket In xContacts.SubPackets
                    sId = CStr(Math.Max(Val(sId), Val(c.Id)))
                Next
                sId = CStr(Val(sId) + 1)
            Else
                m_Data.Remove(ContactPath(sId))
            End If
            xContacts.Append(p)
            Dim xSaved As dbPacket = xContacts.SubPackets(xContacts.Count - 1)
            xSaved.Value("Id") = sId
            File.WriteAllText(m_File, m_Data.OuterXml)
            Console.WriteLine("equBroadsoft3: contact " & sId & " saved: " & xSaved.Value("Contact"))
            Return New dbResult(True, "", xSaved)
        End Function

        Public Function Delete(sType As String, sId As String) As dbResult Implements IEquipment.Delete
            If Not m_Data.HasSubPacket(ContactPath(sId)) Then Return New dbResult(False, "No contact " & sId)
            m_Data.Remove(ContactPath(sId))
            File.WriteAllText(m_File, m_Data.OuterXml)
            Console.WriteLine("equBroadsoft3: contact " & sId & " deleted")
            Return New dbResult(True, "")
        End Function

        ''' <summary>The path of the contact with that id; "Contacts\#0" names none.</summary>
        Private Function ContactPath(sId As String) As String
            Return "Contacts\#" & (m_Data.SubPacket("Contacts").SubPackets.FindIndex(Function(c) c.Id = sId) + 1)
        End Function

        Public Function MakeCall(sNumber As String, sCallerId As String) As dbResult Implements IDeviceTelephony.MakeCall
            m_LastCall += 1
            m_Calls("C" & m_LastCall) = "CONNECTED"
            Console.WriteLine("equBroadsoft3: call C" & m_LastCall & " to " & sNumber & " connected")
            Return New dbResult(True, "", New dbPacket("Call", "Id=C" & m_LastCall))
        End Function

        ''' <summary>Holds the connected call (sCallId, or "*" for the one there is) and calls sNumber to transfer it to.</summary>
        Public Function SetupTransfer(sCallId As String, sNumber As String) As dbResult Implements IDeviceTelephony.SetupTransfer
            If sCallId = "*" Then sCallId = GetConnectionId("CONNECTED")
            If Not m_Calls.ContainsKey(sCallId) Then Return New dbResult(False, "No call to transfer.")
            m_Calls(sCallId) = "HELDXFER"
            Console.WriteLine("equBroadsoft3: call " & sCallId & " held to transfer to " & sNumber)
            Return MakeCall(sNumber, "")
        End Function

        Public Function GetConnectionId(sState As String) As String Implements IEquipment.GetConnectionId
            For Each c As KeyValuePair(Of String, String) In m_Calls
                If c.Value = sState Then Return c.Key
            Next
            Return ""
        End Function

        Public ReadOnly Property State As String Implements IEquipment.State
            Get
                Return If(m_Calls.Count > 0, "OFFHOOK", "IDLE")
            End Get
        End Property
    End Class
End Namespace
