Imports welvaVia
Imports Communicator

''' <summary>Jobs 2 and 3: the device's configuration controls in the host's configuration dialog.</summary>
Public Class ConfigControlTests
    ''' <summary>
    ''' The test sets PasswordFail here to "1" and expects "0" after OK.
    ''' </summary>
    Private Const UC As String = "HKEY_CURRENT_USER\Software\UC"

    ''' <summary>Opens the host's dialog around oControl with the host's configuration; fEdit acts on it, then OK is pressed.</summary>
    Private Shared Function Configure(oControl As UserControl, fEdit As Action(Of ConfigDialog), Optional oConfig As dbPacket = Nothing) As ConfigDialog
        Dim oDevice As New Device(Config("http://127.0.0.1:1", EquipmentData()), Branding())
        Dim d As ConfigDialog = Nothing
        Drive(Sub()
                  ' A caller's configuration is used when one is given; otherwise a default with
                  ' empty equipment data is used.
                  d = New ConfigDialog(oDevice, oControl, If(oConfig, Config("http://127.0.0.1:1", "")))
                  d.ShowDialog()
              End Sub,
              Function(f As Form)
                  ' Any other form that appears, such as a message box, is answered with OK.
                  If f IsNot d Then Return Answer(f, "OK")
                  fEdit(d)
                  ' fEdit may already have closed the dialog; OK is pressed only if it is still
                  ' shown.
                  If d.Visible Then d.AcceptButton.PerformClick()
                  Return True
              End Function)
        ' The dialog is returned so that the caller can read Values after it has closed.
        Return d
    End Function

    <Fact>
    Public Sub ConfigControlShowsTheConfigurationAndGivesBackTheEditedOne()
        My.Computer.Registry.SetValue(UC, "PasswordFail", "1")
        Dim sShown As String = ""
        Dim d As ConfigDialog = Configure(New ConfigControl,
            Sub(x)
                Dim c As ConfigControl = x.Control
                ' This records the four methods in list order and the fields loaded from the
                ' configuration, before any edit.
                sShown = String.Join(",", c.cmbMethod.Items.Cast(Of dbPacket)().Select(Function(i) i.Id)) & "|" & c.cmbMethod.Text & "|" &
                    c.txtDevice.Text & " " & c.txtPassword.Text & " " & c.cmbDirectoryMode.Text & " " & c.chkSoftphone.Visible & " " & x.lAudio.Visible
                c.txtDevice.Text = "bob@example.com"
                c.chkSoftphone.Checked = True
                ' The audio label was hidden before and must be shown once the softphone box is
                ' checked.
                sShown &= " " & x.lAudio.Visible
            End Sub)
        Dim v As dbPacket = d.Values
        Assert.Equal("EQUBROADSOFT3,EQUBROADSOFT2,EQUBROADSOFT2T,EQUMETASWITCH|HTTP(S) protocol|alice@example.com Secret1 Enterprise True False True", sShown)
        ' The Password value is passed through Common.DecodeText before it is compared; Device
        ' comes back empty.
        Assert.Equal("bob@example.com  Secret1 EQUBROADSOFT3 127.0.0.1:8090 http://127.0.0.1:8090 0 Enterprise",
                     String.Join(" ", {"User", "Device", "Password", "Method", "Ip", "Xsi", "Lab", "DirectoryMode"}.Select(Function(n) If(n = "Password", Common.DecodeText(v.Value(n)), v.Value(n)))))
        ' LicenseRequired follows whichever licence mode the dialog's cmbmode has selected.
        Assert.Equal(d.cmbmode.SelectedItem.Id, v.Value("LicenseRequired"))
        Assert.Equal("1 devSip.Device", v.Value("Softphone") & " " & v.Value("ShortName"))
        Assert.Equal("0", My.Computer.Registry.GetValue(UC, "PasswordFail", ""))
    End Sub

    <Fact>
    Public Sub GetValuesFollowsEachMethodsRulesAndTheLabPrefixes()
        Dim lValues As New List(Of String)
        Configure(New ConfigControl,
            Sub(x)
                Dim c As ConfigControl = x.Control
                For Each sCase As String In {"EQUBROADSOFT2 LAB:1001@example.com", "EQUMETASWITCH LAB2:1002@other.net"}
                    UCClient.Base.Functions.SetComboId(c.cmbMethod, sCase.Split(" "c)(0))
                    c.txtDevice.Text = sCase.Split(" "c)(1)
                    Dim v As dbPacket = c.GetValues()
                    lValues.Add(v.Value("User") & " " & v.Value("Device") & " " & v.Value("Lab") & " " & v.Value("PairedEnabled"))
                Next
            End Sub)
        Assert.Equal({"1001@example.com  1 0", "1002@other.net LAB2:1002 2 0"}, lValues)
    End Sub

    <Fact>
    Public Sub TheSerialShowsItsChecksumAndTheRefusedRegistrationIsUndone()
        Dim lImages As New List(Of String)
        Dim sAfter As String = ""
        Dim oDevice As Device = Nothing
        Configure(New ConfigControl,
            Sub(x)
                Dim c As ConfigControl = x.Control
                oDevice = c.m_Device
                ' A short serial shows no image, "1111111E" shows the tick and "1111111F" shows
                ' the cross.
                For Each s As String In {"111", "1111111E", "1111111F"}
                    c.licSerial.Text = s
                    lImages.Add(If(c.picSerialValid.Image Is Nothing, "none", c.picSerialValid.Image.PixelFormat.ToString()))
                Next
                ' After the release, the button's Tag is back to REGISTER, the serial field is
                ' enabled again and Serial is empty in the registry.
                c.licSetRelease.PerformClick()
                sAfter = c.licSetRelease.Tag & " " & c.licSerial.Enabled
            End Sub)
        Dim sTick As String = Global.welvaVia.My.Resources.Tick16.PixelFormat.ToString()
        Dim sCross As String = Global.welvaVia.My.Resources.Cross16.PixelFormat.ToString()
        ' Images are told apart only by their PixelFormat, so the two resources must differ in it.
        Assert.NotEqual(sTick, sCross)
        Assert.Equal({"none", sTick, sCross}, lImages)
        Assert.Equal("REGISTER True", sAfter)
        Assert.Equal("", My.Computer.Registry.GetValue(oDevice.RegistryKey(), "Serial", ""))
    End Sub

    <Fact>
    Public Sub TheTapiMethodListsTheEquipmentsLinesConfiguresTheChosenOneAndGivesItBack()
        Dim oConfig As dbPacket = Config("http://127.0.0.1:1", "")
        oConfig.Value("Method") = "EQUTAPI"
        oConfig.Value("Equipment") = "EQUTAPI"
        oConfig.Value("DeviceName") = "Sales"
        Dim sShown As String = ""
        Dim oOut As New StringWriter
        Dim oConsole As TextWriter = Console.Out
        Console.SetOut(oOut)
        Dim d As ConfigDialog
        Try
            d = Configure(New ConfigControl,
                Sub(x)
                    Dim c As ConfigControl = x.Control
                    ' The lines come from a worker.
                    For i As Integer = 1 To 500
                        If c.tapDevice.Enabled Then Exit For
                        Application.DoEvents()
                        Threading.Thread.Sleep(10)
                    Next
                    sShown = c.pnlTapi.Visible & " " & String.Join(",", c.tapDevice.Items.Cast(Of Object)()) & "|" & c.tapDevice.Text
                    ' Index 2 is "203 - Support", whose LineIndex is 2, so the values must come
                    ' back as Device 203, LineIndex 2 and DeviceName Support.
                    c.tapDevice.SelectedIndex = 2
                    c.tapConfigure.PerformClick()
                End Sub, oConfig)
        Finally
            Console.SetOut(oConsole)
        End Try
        Dim v As dbPacket = d.Values
        Assert.Equal("True 201 - Reception,202 - Sales,203 - Support|202 - Sales", sShown)
        Assert.Contains("equTapi: configuring line 2: 203 Support", oOut.ToString())
        Assert.Equal("203 2 Support", v.Value("Device") & " " & v.Value("LineIndex") & " " & v.Value("DeviceName"))
    End Sub

    <Fact>
    Public Sub ParseJsonFlattensNestedObjectsAndArrays()
        ' Nested keys must become paths such as "org\id", and array items must be numbered from 1
        ' after the array's name, as in "phoneNumbers2\value" and "emails1"; both controls must
        ' give the same result.
        Const sJson As String = "{""displayName"":""Ann"",""org"":{""id"":""7"",""name"":""Acme""},""phoneNumbers"":[{""value"":""+311""},{""value"":""+312""}],""emails"":[""a@x"",""b@x""]}"
        Dim p As New dbPacket, p2 As New dbPacket
        Call New ConfigControl().ParseJson(sJson, "", p)
        Call New ConfigControl2().ParseJson(sJson, "", p2)
        For Each x As dbPacket In {p, p2}
            Assert.Equal("Ann 7 Acme +311 +312 a@x b@x", String.Join(" ", {"DisplayName", "org\id", "org\name", "phoneNumbers1\value", "phoneNumbers2\value", "emails1", "emails2"}.Select(Function(n) x.Value(n))))
        Next
    End Sub

    <Fact>
    Public Sub ConfigControl2ListsThePairedServersAndTheContactsModeAndLocksTheLicenceMode()
        ' Mode CRM must lock the licence mode at "CRM licence"; it is reset after the dialog so
        ' other tests do not see it.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Classes\Evtavan", "Mode", "CRM")
        Dim oConfig As dbPacket = Config("http://127.0.0.1:1", "")
        oConfig.Value("User") = "carol@other.net"
        ' With Lab 2, the device field must show the user with "LAB2:" in front, while the values
        ' keep the bare user and Lab 2.
        oConfig.Value("Lab") = "2"
        Dim sShown As String = ""
        Dim d As ConfigDialog = Configure(New ConfigControl2,
            Sub(x)
                Dim c As ConfigControl2 = x.Control
                sShown = String.Join(",", c.cmbServer.Items.Cast(Of dbPacket)().Select(Function(i) i.Value("Name") & "=" & i.Value("XSI"))) & "|" &
                    String.Join(",", c.cmbDirectoryMode.Items.Cast(Of dbPacket)().Select(Function(i) i.Id)) & " " & c.cmbDirectoryMode.Text & "|" &
                    c.linkForgotten.Visible & " " & x.cmbmode.Text & " " & x.cmbmode.Enabled & " " & c.txtDevice.Text
                c.cmbServer.SelectedIndex = 1
                c.cmbDirectoryMode.SelectedIndex = 0
            End Sub, oConfig)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Classes\Evtavan", "Mode", "")
        Dim v As dbPacket = d.Values
        Assert.Equal("Main=http://127.0.0.1:8090,Spare=http://localhost:8090|No,Yes Shared directory|True CRM licence False LAB2:carol@other.net", sShown)
        Assert.Equal("localhost:8090 http://localhost:8090 No CRM carol@other.net 2", String.Join(" ", {"Ip", "Xsi", "UseCloudContacts", "LicenseRequired", "User", "Lab"}.Select(Function(n) v.Value(n))))
    End Sub
End Class
