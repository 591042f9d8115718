Imports welvaVia

''' <summary>Job 1: the call settings that the device opens, against the XSI stand-in.</summary>
Public Class CallSettingsTests
    Private Const User As String = "alice@example.com"

    ''' <summary>Starts the XSI stand-in on a free loopback port with the seed, less the services named.</summary>
    Private Shared Function StartServer(ByRef sUrl As String, ParamArray sUnassigned As String()) As XsiServer.Server
        ' Each test gets the same starting seed, then loses only the services it names.
        Dim xSeed As New Xml.XmlDocument
        xSeed.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.xml"))
        For Each s As String In sUnassigned
            ' A name missing from the seed makes the index give Nothing, and the next line then
            ' throws.
            Dim x As Xml.XmlNode = xSeed.GetElementsByTagName(s)(0)
            x.ParentNode.RemoveChild(x)
        Next
        ' The edited seed goes to a temporary file, so seed.xml itself is never changed and each
        ' server starts from its own copy.
        Dim sSeed As String = Path.GetTempFileName()
        xSeed.Save(sSeed)
        ' Binding port 0 makes the system pick a free port; the listener is stopped at once so the
        ' server can bind that port.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim iPort As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        ' The scheme is given here; the third test shows that an address without one is reached
        ' over TLS.
        sUrl = "http://127.0.0.1:" & iPort
        Dim oServer As New XsiServer.Server(iPort, sSeed)
        oServer.Start()
        Return oServer
    End Function

    ''' <summary>True once the background load has filled the tabs.</summary>
    Private Shared Function Loaded(f As frmFeatures) As Boolean
        Return f.Tabs.Enabled AndAlso f.Tabs.TabPages.Contains(f.TabPage10)
    End Function

    <Fact>
    Public Sub SeededValuesLoadAndEachPagesChangesReachTheServer()
        Dim sUrl As String = Nothing
        Dim oServer As XsiServer.Server = StartServer(sUrl)
        Dim oDevice As New Device(Config(sUrl, EquipmentData()), Branding())
        Dim lEvents As New List(Of String)
        ' Events are kept in arrival order, because the assertion at the end expects exactly three
        ' events in a fixed order.
        AddHandler oDevice.DeviceEvent, Sub(p) lEvents.Add(p.Value("Event"))
        Dim sShown As String = ""

        Drive(Sub() oDevice.Feature("CallSettings", ""),
              Function(f As Form)
                  Dim x As frmFeatures = TryCast(f, frmFeatures)
                  ' Until the features form is shown and loaded, this returns False and leaves the
                  ' form alone.
                  If x Is Nothing OrElse Not Loaded(x) Then Return False
                  ' This is read before any edit, so it holds the tab order and the seeded values:
                  ' for example, busy forwarding is on to +31201000002 after 3 rings, and outgoing
                  ' row 2 is Support.
                  sShown = String.Join(",", x.Tabs.TabPages.Cast(Of TabPage)().Select(Function(t) t.Name)) & "|" &
                      x.chkForwardBusy.Checked & " " & x.txtForwardBusy.Text & " " & x.txtForwardNoAnsRings.Text & "|" &
                      x.grdAnywhere.Rows(1).Cells(0).Value & " " & x.grdAnywhere.Rows(1).Cells(5).Value & "|" &
                      x.txtInAlso.Text & " " & x.radInNoans2.Checked & "|" & x.cmbPaAvailability.Text & "|" & x.grdOutgoing.Rows(2).Cells(2).Value

                  x.chkForwardAll.Checked = True
                  x.txtForwardAll.Text = "+31209999999"

                  ' Row 0's description cell is made current and an edit is opened and cancelled,
                  ' as a click would do, so that no edit is open when the value below is written.
                  x.grdAnywhere.CurrentCell = x.grdAnywhere.Rows(0).Cells(5)
                  x.grdAnywhere.BeginEdit(False)
                  x.grdAnywhere.CancelEdit()
                  x.grdAnywhere.Rows(0).Cells(5).Value = "Work mobile"
                  ' Clearing row 1's number drops that location: the server ends with only the
                  ' edited row 0 and the inserted row.
                  x.grdAnywhere.Rows(1).Cells(0).Value = ""
                  ' The new row's cells are the number, four check boxes and the description,
                  ' "Car".
                  x.grdAnywhere.Rows.Insert(2, "+31655555555", True, False, False, False, "Car")

                  x.radOutgoingMatch2.Checked = True
                  x.grdOutgoing.Rows(0).Cells(0).Value = False
                  x.grdOutgoing.Rows(2).Cells(0).Value = True

                  x.chkRemote.Checked = True
                  x.chkDnd.Checked = True
                  x.chkHideTel.Checked = True
                  x.txtInAlso.Text = "+31611111111"
                  ' Index 3 reaches the server as presence "Lunch"; the seeded value shown was
                  ' "Meeting".
                  x.cmbPaAvailability.SelectedIndex = 3
                  ' The old password matches, so the change is accepted: the server, the device's
                  ' m_Config and a NewPassword event all end with Secret2.
                  x.txtOldPassword.Text = "Secret1"
                  x.txtNewPassword.Text = "Secret2"
                  x.txtNewPassword2.Text = "Secret2"
                  x.OK.PerformClick()
                  Return True
              End Function)

        ' The server is read after Drive returns, that is, after OK has sent the changes, and only
        ' then stopped.
        Dim s As dbPacket = UCDatabase.StringToPacket(oServer.UserXml(User))
        oServer.Stop()
        Assert.Equal("TabPage1,TabPage9,TabPage2,TabPage2a,TabPage3,TabPage4,TabPage5,TabPage6,TabPage7,TabPage8,TabPage10|" &
                     "True +31201000002 3|+31302000002 Home|+31612000009 True|Meeting|Support", sShown)
        Assert.Equal("true +31209999999", s.Value("Services\CallForwardingAlways\active") & " " & s.Value("Services\CallForwardingAlways\forwardToPhoneNumber"))
        Assert.Equal("+31612000001 Work mobile|+31655555555 Car", String.Join("|",
            s.SubPacket("Services\BroadWorksAnywhere\locations").SubPackets.Select(Function(l) l.Value("phoneNumber") & " " & l.Value("description"))))
        Assert.Equal("true support@example.com", s.Value("Services\CallCenter\makeOutgoingCallsAsCallCenter") & " " & s.Value("Services\CallCenter\outgoingCallDNIS\serviceUserId"))
        Assert.Equal("true true true", s.Value("Services\RemoteOffice\active") & " " & s.Value("Services\DoNotDisturb\active") & " " & s.Value("Services\CallingLineIDDeliveryBlocking\active"))
        Assert.Equal("+31611111111 Lunch Secret2", s.Value("Services\CommPilotExpress\availableInOffice\additionalPhoneNumberToRing") & " " &
                     s.Value("Services\PersonalAssistant\presence") & " " & s.Value("Password"))
        Assert.Equal({"OUTGOINGASCHANGE", "LocationCheck", "NewPassword"}, lEvents)
        Assert.Equal("Secret2", oDevice.m_Config.Value("Password"))
    End Sub

    <Fact>
    Public Sub PasswordErrorsComeBackAsOneDeviceErrorCancelSendsNothingAndUnassignedServicesShowNoTab()
        Dim sUrl As String = Nothing
        ' Without RemoteOffice and PersonalAssistant in the seed, neither TabPage3 nor TabPage9
        ' may appear.
        Dim oServer As XsiServer.Server = StartServer(sUrl, "RemoteOffice", "PersonalAssistant")
        Dim oDevice As New Device(Config(sUrl, EquipmentData()), Branding())
        Dim lEvents As New List(Of String)
        AddHandler oDevice.DeviceEvent, Sub(p) lEvents.Add(p.Value("Event") & ": " & p.Value("Description"))
        Dim bTabsShown As Boolean = True

        ' Each round is split on spaces into old password, new password, confirmation and button:
        ' a wrong old password, then a confirmation that differs, then valid passwords that are
        ' cancelled.
        For Each sPasswords As String In {"wrong Secret2 Secret2 OK", "Secret1 Secret2 Secret3 OK", "Secret1 Secret2 Secret2 Cancel"}
            Drive(Sub() oDevice.Feature("CallSettings", ""),
                  Function(f As Form)
                      Dim x As frmFeatures = TryCast(f, frmFeatures)
                      If x Is Nothing OrElse Not Loaded(x) Then Return False
                      ' Each round overwrites this value, so the assertion checks only the last
                      ' opening.
                      bTabsShown = x.Tabs.TabPages.Contains(x.TabPage3) Or x.Tabs.TabPages.Contains(x.TabPage9)
                      x.txtOldPassword.Text = sPasswords.Split(" "c)(0)
                      x.txtNewPassword.Text = sPasswords.Split(" "c)(1)
                      x.txtNewPassword2.Text = sPasswords.Split(" "c)(2)
                      x.chkDnd.Checked = True
                      If sPasswords.EndsWith("OK") Then x.OK.PerformClick() Else x.Cancel.PerformClick()
                      Return True
                  End Function)
        Next

        Dim s As dbPacket = UCDatabase.StringToPacket(oServer.UserXml(User))
        oServer.Stop()
        Assert.False(bTabsShown)
        ' Each of the two refused rounds gives exactly one Error event, and the cancelled round
        ' gives none.
        Assert.Equal({"Error: Invalid old password", "Error: Invalid password"}, lEvents)
        ' The password stays Secret1, because no round both matched and pressed OK.
        Assert.Equal("Secret1 true", s.Value("Password") & " " & s.Value("Services\DoNotDisturb\active"))
    End Sub

    <Fact>
    Public Sub AnAddressWithoutSchemeIsReachedOverTlsAndTypedAmpersandsAndBracketsReachTheServer()
        ' An address without a scheme: the first byte that the client sends opens a TLS handshake.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        ' The first byte the client sends is read on a worker, so the form can be driven
        ' meanwhile.
        Dim tFirst As Threading.Tasks.Task(Of Integer) = Threading.Tasks.Task.Run(Function() l.AcceptTcpClient().GetStream().ReadByte())
        Drive(Sub() Call New Device(Config("127.0.0.1:" & CType(l.LocalEndpoint, Net.IPEndPoint).Port, EquipmentData()), Branding()).Feature("CallSettings", ""),
              Function(f As Form)
                  ' The form is closed only after the byte has arrived; the reply never comes, so
                  ' the dialog cannot load.
                  If Not tFirst.IsCompleted Then Return False
                  f.Close()
                  Return True
              End Function)
        l.Stop()
        Assert.Equal(&H16, tFirst.Result)

        Dim sUrl As String = Nothing
        Dim oServer As XsiServer.Server = StartServer(sUrl)
        Dim oDevice As New Device(Config(sUrl, EquipmentData()), Branding())
        Dim sError As String = ""
        ' Any Error description is collected, so an empty string shows that no request failed.
        AddHandler oDevice.DeviceEvent, Sub(p) If p.Value("Event") = "Error" Then sError &= p.Value("Description")

        Drive(Sub() oDevice.Feature("CallSettings", ""),
              Function(f As Form)
                  Dim x As frmFeatures = TryCast(f, frmFeatures)
                  If x Is Nothing OrElse Not Loaded(x) Then Return False
                  x.grdAnywhere.CurrentCell = x.grdAnywhere.Rows(0).Cells(5)
                  x.grdAnywhere.BeginEdit(False)
                  x.grdAnywhere.CancelEdit()
                  ' "&" and "<" are characters reserved in XML markup; the assertion requires the
                  ' server to store both values exactly as typed.
                  x.grdAnywhere.Rows(0).Cells(5).Value = "R&D"
                  x.txtOldPassword.Text = "Secret1"
                  x.txtNewPassword.Text = "S<&2"
                  x.txtNewPassword2.Text = "S<&2"
                  x.OK.PerformClick()
                  Return True
              End Function)

        Dim s As dbPacket = UCDatabase.StringToPacket(oServer.UserXml(User))
        oServer.Stop()
        Assert.Equal("", sError)
        Assert.Equal("R&D S<&2", s.SubPacket("Services\BroadWorksAnywhere\locations").SubPackets.First().Value("description") & " " & s.Value("Password"))
    End Sub
End Class
