Imports UCClient.Interfaces

''' <summary>
''' The device that the host creates with its configuration and branding. It reaches the user's
''' account through its equipment, opens the call settings, a contact card and the migration when
''' the host asks for them, and raises what it posts to the host as DeviceEvent.
''' </summary>
Public Class Device
    Implements IDeviceTelephony

    ''' <summary>The configuration, its password in clear.</summary>
    Public m_Config As dbPacket
    Public m_Branding As IBranding
    Public m_Branding2 As IBranding
    ''' <summary>A separate telephony device, when the host sets one.</summary>
    Public m_DevTelephony As IDeviceTelephony = Nothing

    Private m_Equipment As IEquipment = Nothing
    Private ReadOnly m_Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Public Event DeviceEvent(ByVal oPacket As dbPacket)

    ''' <summary>
    ''' The host keeps the password encoded, as ConfigControl.GetValues gives it. The equipment is
    ''' the configuration's Method (else Equipment), loaded from the host's folder; then the
    ''' migration of the PC's contacts is offered unless it was declined or done.
    ''' </summary>
    Public Sub New(ByVal oConfig As dbPacket, ByVal oBranding As IBranding)
        m_Config = UCDatabase.StringToPacket(oConfig.OuterXml)
        m_Config.Value("Password") = Common.DecodeText(m_Config.Value("Password"))
        m_Branding = oBranding
        m_Branding2 = oBranding

        Dim sEquipment As String = m_Config.Value("Method", m_Config.Value("Equipment"))
        m_Equipment = CreateNetObjectFrom(My.Application.Info.DirectoryPath & "\" & sEquipment & ".dll", sEquipment & ".Equipment")
        If m_Equipment Is Nothing Then Exit Sub
        m_Equipment.Initialize(m_Config)
        m_Equipment.Connect()

        Dim sMigration As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\UC", "Migration", "")
        If IsTrue(m_Config.Value("UseCloudContacts")) And sMigration <> "-1" And sMigration <> "1" And
            (Exist(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Contacts.dat") Or
             Exist(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Contacts.dat")) Then
            Feature("Migration", "")
        End If
    End Sub

    ''' <summary>
    ''' Opens "CallSettings", "Contact" (sArg is its id, empty for a new one) or "Migration"; any
    ''' other feature, as "LocationCheck", is the host's and is posted to it as an event.
    ''' </summary>
    Public Sub Feature(ByVal sName As String, ByVal sArg As String)
        Select Case UCase(sName)
            Case "CALLSETTINGS"
                Using f As New frmFeatures
                    f.m_Device = Me
                    f.ShowDialog()
                End Using
            Case "CONTACT"
                Using f As New frmCloudContact
                    f.m_device = Me
                    f.Id = sArg
                    f.m_Translate = m_Translate
                    f.ShowDialog()
                End Using
            Case "MIGRATION"
                Using f As New frmMigrate
                    f.m_device = Me
                    f.ShowDialogInvoke()
                End Using
            Case Else
                Dim p As New dbPacket("Packet", "Event=" & sName)
                p.Value("Argument") = sArg
                RaiseDeviceEvent(p)
        End Select
    End Sub

    Public Sub RaiseDeviceEvent(ByVal oPacket As dbPacket)
        RaiseEvent DeviceEvent(oPacket)
    End Sub

    Public Sub PostEventError(ByVal sError As String)
        Dim p As New dbPacket("Packet", "Event=Error")
        p.Value("Description") = sError
        RaiseDeviceEvent(p)
    End Sub

    ''' <summary>
    ''' "Configuration", "Branding", the account's "Services" and "Outgoings" (Nothing without
    ''' equipment), or what was set.
    ''' </summary>
    Public Function GetProperty(ByVal sName As String) As Object
        Select Case UCase(sName)
            Case "CONFIGURATION" : Return m_Config
            Case "BRANDING" : Return m_Branding
            Case "SERVICES", "OUTGOINGS" : Return m_Equipment?.GetData(sName, "").Packet
        End Select
        Dim o As Object = Nothing
        m_Properties.TryGetValue(sName, o)
        Return o
    End Function

    Public Sub SetProperty(ByVal sName As String, ByVal oValue As Object)
        m_Properties(sName) = oValue
    End Sub

    Public Function HasService(ByVal sName As String) As Boolean
        Return IsTrue(GetProperty("Services").Value(sName))
    End Function

    Public Function QT(ByVal sText As String, Optional ByVal bAccelerator As Boolean = False, Optional ByVal sParam1 As String = "", Optional ByVal sParam2 As String = "") As String
        Return welvaViaGlobal.QT(sText, bAccelerator, sParam1, sParam2)
    End Function

    Public Function ApplicationName() As String
        Return My.Application.Info.AssemblyName
    End Function

    ''' <summary>Where the licence serial and its data are kept.</summary>
    Public Function RegistryKey() As String
        Return "HKEY_CURRENT_USER\Software\UC\" & ApplicationName()
    End Function

    ''' <summary>
    ''' True only when the licence data that the licence service stored, checked against its hash,
    ''' lists the licence, as ConfigControl.SetValuesLic reads it.
    ''' </summary>
    Public Function HasLicense(ByVal sName As String) As Boolean
        Dim sData As String = My.Computer.Registry.GetValue(RegistryKey(), "Data", "")
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\DigitalPersona\Applications\Sim", "", "") <> Common.EncodeHash(sData) Then Return False
        sData = Common.DecodeText(sData)
        sData = Left(sData, InStr(sData & ":#:", ":#:") - 1)
        For Each xLic As dbPacket In UCDatabase.StringToPacket(sData).SubPacket("Licenses").SubPackets
            If UCase(xLic.InnerText) = UCase(sName) Then Return True
        Next
        Return False
    End Function

    Public Function GetLicenseName(ByVal sName As String) As String
        Return m_Branding2.GetText("License-" & sName, sName)
    End Function

    Public Function ServiceCheck() As dbResult
        Return New LicenseService().Check(m_Config)
    End Function

    Public Function ServiceRelease() As dbResult
        Return New LicenseService().Release(m_Config)
    End Function

    Public Function GetContactData(ByVal sType As String, ByVal sId As String) As dbResult
        Return m_Equipment.GetData(sType, sId)
    End Function

    Public Function Save(ByVal sType As String, ByVal sId As String, ByVal oValues As dbValues) As dbResult
        Return m_Equipment.Save(sType, sId, oValues)
    End Function

    Public Function Delete(ByVal sType As String, ByVal sId As String) As dbResult
        Return m_Equipment.Delete(sType, sId)
    End Function

    Public Function MakeCall(ByVal sNumber As String, ByVal sCallerId As String) As dbResult Implements IDeviceTelephony.MakeCall
        Return m_Equipment.MakeCall(sNumber, sCallerId)
    End Function

    Public Function SetupTransfer(ByVal sCallId As String, ByVal sNumber As String) As dbResult Implements IDeviceTelephony.SetupTransfer
        Return m_Equipment.SetupTransfer(sCallId, sNumber)
    End Function

    Public ReadOnly Property State As String
        Get
            Return m_Equipment.State
        End Get
    End Property

    Public Function GetConnectionId(ByVal sState As String) As String
        Return m_Equipment.GetConnectionId(sState)
    End Function
End Class
