' Stand-in of the host program, its part and no more: it reads config.xml and branding.txt beside
' it, creates welvaVia.Device, prints each device event, and opens what its argument names.
Module Host
    Private ReadOnly m_ConfigFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "config.xml")
    Private m_Config As dbPacket

    <STAThread>
    Sub Main(args As String())
        m_Config = UCDatabase.StringToPacket(File.ReadAllText(m_ConfigFile))
        Dim oDevice As New welvaVia.Device(m_Config, New Branding(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "branding.txt")))
        AddHandler oDevice.DeviceEvent, AddressOf OnDeviceEvent
        Select Case LCase(If(args.Length > 0, args(0), ""))
            Case "settings" : oDevice.Feature("CallSettings", "")
            Case "contact" : oDevice.Feature("Contact", If(args.Length > 1, args(1), ""))
            Case "migrate" : oDevice.Feature("Migration", "")
            Case "config", "config2"
                Dim f As New ConfigDialog(oDevice, If(LCase(args(0)) = "config2", New welvaVia.ConfigControl2, New welvaVia.ConfigControl), m_Config)
                If f.ShowDialog() = DialogResult.OK Then Keep(f.Values)
            Case Else
                Console.WriteLine("Communicator settings | config | config2 | contact [id] | migrate")
        End Select
    End Sub

    ''' <summary>Prints each event; a new password is kept, encoded as the configuration keeps it.</summary>
    Sub OnDeviceEvent(oPacket As dbPacket)
        Console.WriteLine("Device event: " & oPacket.OuterXml)
        If oPacket.Value("Event") = "NewPassword" Then
            m_Config.Value("Password") = Common.EncodeText(oPacket.Value("Password"))
            Keep(m_Config)
        End If
    End Sub

    Sub Keep(oConfig As dbPacket)
        Console.WriteLine("Configuration kept: " & oConfig.OuterXml)
        File.WriteAllText(m_ConfigFile, oConfig.OuterXml)
    End Sub
End Module

''' <summary>
''' The host's configuration dialog around a device's control, with what the controls call on it
''' late-bound: the licence-mode combo cmbmode, ShowAudio and ShowActivities.
''' </summary>
Public Class ConfigDialog
    Inherits Form

    Public cmbmode As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}
    Public ReadOnly lAudio As New Label With {.Text = "Audio devices: default", .AutoSize = True}
    Public ReadOnly lActivities As New Label With {.Text = "Activities: on", .AutoSize = True}
    Public ReadOnly Control As Object
    ''' <summary>What the control's GetValues gave when OK was pressed.</summary>
    Public Values As dbPacket

    Public Sub New(oDevice As welvaVia.Device, oControl As UserControl, oConfig As dbPacket)
        Text = "Configuration"
        AutoSize = True
        Dim p As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Dock = DockStyle.Fill}
        Dim bOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        p.Controls.AddRange({oControl, New Label With {.Text = "Licence mode:", .AutoSize = True}, cmbmode, lAudio, lActivities, bOK})
        Controls.Add(p)
        AcceptButton = bOK
        Control = oControl
        Control.m_Device = oDevice
        ' Once the dialog has its window, since the control may post back to it from a worker.
        AddHandler Load, Sub() Control.SetValues(oConfig)
        AddHandler bOK.Click, Sub() Values = Control.GetValues()
    End Sub

    Public Sub ShowAudio(bShow As Boolean)
        lAudio.Visible = bShow
    End Sub

    Public Sub ShowActivities(bShow As Boolean)
        lActivities.Visible = bShow
    End Sub
End Class
