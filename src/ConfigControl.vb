Imports System.IO
Imports System.Data.OleDb
Imports UCClient
Imports UCClient.Interfaces
Imports UCClientUi
Imports Newtonsoft.Json.Linq
Imports System.Net
Imports System.Data
Imports System.Collections.Generic

''' <summary>
''' Hosts the account, licence and location settings of a device as a Windows Forms user control,
''' moving values between its fields and a shared dbPacket. SetValues fills the fields from the
''' packet, the branding and the registry, and GetValues writes them back into that same packet,
''' while the method combo's change handler reshapes the form for each connection method. Licence
''' serials are registered or released through m_Device and kept in the registry, and SetValuesLic
''' fills the parent form's mode list from the stored licence data. Helper routines run OAuth
''' sign-ins, load TAPI extensions on a worker thread, read countries and areas from a local OLE DB
''' file and parse JSON into dbPacket paths. In most routines a runtime error goes to
''' Common.DealError and execution resumes at the next statement.
''' </summary>
Public Class ConfigControl
    Inherits System.Windows.Forms.UserControl

    Private m_SiteId As String = Common.GetGuid(False)
    ''' <summary>
    ''' Device whose QT translations, branding, registry key and service calls this control uses;
    ''' SetValues, GetValues and the licence handlers dereference it, so it must be set before they
    ''' run.
    ''' </summary>
    Public m_Device As Device = Nothing

    ''' <summary>
    ''' Settings packet being edited. SetValues replaces it with the caller's packet, a reference
    ''' type since it is compared with Is Nothing, so GetValues writes straight into the caller's
    ''' object and returns it.
    ''' </summary>
    Private m_Config As New dbPacket

    Private gLocPath As String
    ''' <summary>
    ''' Connection to the Areas.lib location database, opened by InitLocation and left open so the
    ''' area query in locCountry_SelectedValueChanged2 can reuse it.
    ''' </summary>
    Dim gLocConn As OleDbConnection

    ''' <summary>
    ''' Equipment object created on a pool thread by SetTapiDevice; tapConfigure_Click needs it and
    ''' disables its button while it is Nothing.
    ''' </summary>
    Dim m_Equipment As IEquipment = Nothing
    ''' <summary>
    ''' True while SetValues loads the text boxes, so txtPassword_TextChanged does not treat the
    ''' loaded values as a user edit.
    ''' </summary>
    Dim bIgnoreChange As Boolean = False
    ''' <summary>
    ''' Checked every tenth row while areas load, to end the loading loop early.
    ''' </summary>
    Dim m_Quit As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shows a tick or cross for the serial's check character and sets the register/release button
    ''' from its Tag. Any runtime error is passed to Common.DealError and Resume Next carries on
    ''' with the following statement, the same pattern the other handlers use.
    ''' </summary>
    Private Sub lic_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles licSerial.TextChanged

        On Error GoTo errHandler
        Dim i As Integer

        ' Only a serial of exactly 8 characters after trimming is checked; any other length clears
        ' the indicator.
        If Len(Trim(licSerial.Text)) <> 8 Then
            picSerialValid.Image = Nothing
        Else
            ' Each of the first seven characters counts by its 1-based position in the
            ' 35-character alphabet, which has no zero; weights alternate 1 and 3, a character
            ' outside the alphabet adds 0, and matching ignores case.
            i = InStr("123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(licSerial.Text, 1, 1), CompareMethod.Text)
            i = i + InStr("123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(licSerial.Text, 2, 1), CompareMethod.Text) * 3
            i = i + InStr("123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(licSerial.Text, 3, 1), CompareMethod.Text)
            i = i + InStr("123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(licSerial.Text, 4, 1), CompareMethod.Text) * 3
            i = i + InStr("123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(licSerial.Text, 5, 1), CompareMethod.Text)
            i = i + InStr("123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(licSerial.Text, 6, 1), CompareMethod.Text) * 3
            i = i + InStr("123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(licSerial.Text, 7, 1), CompareMethod.Text)
            ' Example: 11111111 gives 1+3+1+3+1+3+1 = 13, and 13 Mod 35 + 1 = 14, so the eighth
            ' character must be the 14th alphabet character, E, to show a tick.
            i = (i Mod 35) + 1
            If i = InStr("123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", Mid(licSerial.Text, 8, 1), CompareMethod.Text) Then
                picSerialValid.Image = My.Resources.Tick16
            Else
                picSerialValid.Image = My.Resources.Cross16
            End If
        End If

        ' The Tag holds the button's mode: REGISTER leaves the serial editable and enables the
        ' button once text exists; any other Tag shows the release caption and locks the serial.
        If licSetRelease.Tag = "REGISTER" Then
            licSerial.Enabled = True
            licSetRelease.Enabled = Len(licSerial.Text) > 0
        Else
            licSetRelease.Text = m_Device.QT("&Release", True, "", "")
            licSetRelease.Image = My.Resources.Unlicense16
            licSerial.Enabled = False
        End If

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  btnLic_Click")
        Resume Next
    End Sub

    ''' <summary>
    ''' Runs the action named by the button's Tag: RELEASE gives the serial back through
    ''' m_Device.ServiceRelease and clears the stored licence, while REGISTER stores a new serial
    ''' and checks it through m_Device.ServiceCheck. Both hand the current m_Config to m_Device
    ''' first.
    ''' </summary>
    Private Sub licSetRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles licSetRelease.Click

        On Error GoTo errHandler

        Dim sKey As String = m_Device.RegistryKey()

        ' Switch on our function depending on our action
        Select Case UCase(licSetRelease.Tag)
            Case "RELEASE" ' Release current serial from this device

                ' With OkCancel, DefaultButton2 makes Cancel the default; any answer other than OK
                ' leaves everything unchanged.
                If MsgBox(m_Device.QT("Are you sure that you want to release this serial number? This action cannot be reversed.", False, "", ""),
                    MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Critical + MsgBoxStyle.OkCancel,
                    m_Device.QT("Registration", False, "", "")) <> vbOK Then Exit Sub
                Dim data As New dbValues
                m_Device.m_Config = m_Config 'SetConfig
                Dim res As dbResult = m_Device.ServiceRelease()
                ' On a failed release the stored serial is still cleared, and the error text is
                ' translated with the branded application name passed to QT.
                If Not res.Success Then
                    My.Computer.Registry.SetValue(sKey, "Serial", "")
                    Dim sName = Common.gAppDisplayName
                    If m_Device.m_Branding2 IsNot Nothing Then
                        sName = m_Device.m_Branding2.GetText("ApplicationDisplayName", sName)
                    End If
                    MsgBox(QT(res.ErrorText, False, sName, ""), MsgBoxStyle.Exclamation, QT("Error", False, "", ""))
                    Exit Sub
                End If
                ' The release code is six hex digits from Rnd scaled to 0 to &HFFFFFF, left-padded
                ' by taking the last six characters of 000000 plus Hex.
                MsgBox(m_Device.QT("Your serial number is:", False, "", "") & " " & licSerial.Text & vbNewLine &
                    m_Device.QT("Your release code is:", False, "", "") & " " & Microsoft.VisualBasic.Right("000000" & Hex(Rnd() * &HFFFFFF), 6) & vbNewLine & vbNewLine &
                    m_Device.QT("You must make a note of these two values if you want to register this serial number again.", False, "", ""),
                        MsgBoxStyle.OkOnly, m_Device.QT("Registration", False, "", ""))
                ' Tag switches to REGISTER before licSerial is cleared because clearing runs
                ' lic_TextChanged, which reads the Tag, keeps the box editable and disables the
                ' button for the empty text.
                licSetRelease.Tag = "REGISTER"
                licSetRelease.Text = m_Device.QT("S&et", True, "", "")
                licSerial.Text = ""
                licSerial.Enabled = True
                ' Clears the serial, the value named by the hashed application name and the
                ' licence Data, then rebuilds the parent's mode list with no licence data.
                Dim sHash = Common.EncodeHash(m_Device.ApplicationName())
                My.Computer.Registry.SetValue(sKey, "Serial", "")
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\DigitalPersona\Applications\Sim", sHash, "")
                My.Computer.Registry.SetValue(sKey, "Data", "")
                SetValuesLic()

            Case "REGISTER" ' Store and register new serial in this device and get configuration parameters if ok

                Dim data As New dbValues
                ' Surrounding spaces and all dashes are removed, so 1234-5678 is stored as
                ' 12345678.
                licSerial.Text = Replace(Trim(licSerial.Text), "-", "")
                ' The serial is written before ServiceCheck and cleared again if the check fails,
                ' so a rejected serial does not stay stored.
                My.Computer.Registry.SetValue(sKey, "Serial", licSerial.Text)
                m_Device.m_Config = m_Config 'SetConfig
                Dim res As dbResult = m_Device.ServiceCheck()
                If Not res.Success Then
                    My.Computer.Registry.SetValue(sKey, "Serial", "")
                    Dim sName = Common.gAppDisplayName
                    If m_Device.m_Branding2 IsNot Nothing Then
                        sName = m_Device.m_Branding2.GetText("ApplicationDisplayName", sName)
                    End If
                    MsgBox(QT(res.ErrorText, False, sName, ""), MsgBoxStyle.Exclamation, QT("Error", False, "", ""))
                    Exit Sub
                End If
                ' On success the button turns to Release and SetValuesLic applies the method,
                ' server, user and password the service returned.
                licSetRelease.Text = m_Device.QT("&Release", True, "", "")
                licSetRelease.Tag = "RELEASE"
                licSerial.Enabled = False
                SetValuesLic(res)
                ' Reading the value back detects a registry write that did not persist, which the
                ' message puts down to missing administrator rights.
                If My.Computer.Registry.GetValue(sKey, "Serial", "") <> licSerial.Text Then
                    MsgBox(m_Device.QT("Could not store license key.", False, "", "") & " " & m_Device.QT("You must be an 'Administrator' to do this.", False, "", ""),
                        MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, m_Device.QT("Registration", False, "", ""))
                End If

        End Select

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  licRelease_Click")
        Resume Next

    End Sub

    ''' <summary>
    ''' Builds an eight-character licence string either from a recognised unlock keyword or by
    ''' RC2-decrypting the 16 hex digits of sUnlock, then checks its three-letter prefix.
    ''' </summary>
    Public Function ValidateLicense(ByVal sSerial As String, ByVal sUnlock As String) As Boolean

        ' Validates a potential serial number / unlock code combination.
        ' Returns a boolean as to whether the combination is valid.

        On Error GoTo errHandler

        Dim sLic As String
        Dim lCode As Integer
        Dim dExp As Date = Nothing
        Dim oData As New dbValues

        Dim baKey(7) As Byte
        Dim baSrc(7) As Byte
        Dim baDest(7) As Byte

        Dim enc As System.Security.Cryptography.RC2 = System.Security.Cryptography.RC2.Create()
        Dim enc2 As System.Security.Cryptography.ICryptoTransform
        Dim encms As System.IO.MemoryStream
        Dim ecs As System.Security.Cryptography.CryptoStream

        ' Create encryption key
        Dim sKey As String
        ' The key material is the default value of a per-user registry key, or a new GUID string
        ' when that is absent; twelve characters at fixed positions are kept.
        sKey = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Classes\GnvHelper", "", Common.GetGuid(False))
        sKey = Mid(sKey, 2, 1) & Mid(sKey, 4, 1) & Mid(sKey, 6, 1) & Mid(sKey, 8, 1) & Mid(sKey, 10, 1) & Mid(sKey, 12, 1) &
            Mid(sKey, 15, 1) & Mid(sKey, 16, 1) & Mid(sKey, 18, 1) & Mid(sKey, 20, 1) & Mid(sKey, 22, 1) & Mid(sKey, 25, 1)

        ' Keyword unlocks build the licence directly: a three-letter type, three more characters,
        ' then an expiry day count stored as two characters, high byte first.
        If sUnlock = "0101010101010101" Then
            ' The count is days since 1 Jan 2000 plus 3. Example: for lCode 9000, Int(9000 / 256)
            ' = 35 and 9000 Mod 256 = 40, so the last two characters are ChrW(35) and ChrW(40).
            lCode = Microsoft.VisualBasic.DateDiff(DateInterval.Day, #1/1/2000#, Microsoft.VisualBasic.Now(), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 3  ' Expires in three days
            sLic = "UCL001" & ChrW(Int(lCode / 256)) & ChrW(lCode Mod 256)
        ElseIf sUnlock = "0303030303030303" Then
            lCode = Microsoft.VisualBasic.DateDiff(DateInterval.Day, #1/1/2000#, Microsoft.VisualBasic.Now(), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 3  ' Expires in three days
            sLic = "CRM001" & ChrW(Int(lCode / 256)) & ChrW(lCode Mod 256)
        ElseIf UCase(Mid(sUnlock, 1, 10)) = "FIELDTRIAL" Then
            lCode = Microsoft.VisualBasic.DateDiff(DateInterval.Day, #1/1/2000#, Microsoft.VisualBasic.Now(), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 7  ' Expires in a week
            sLic = Mid(sUnlock, 11, 3) & Mid(sUnlock, 14, 3) & ChrW(Int(lCode / 256)) & ChrW(lCode Mod 256)
        ElseIf sUnlock = "TAPTEPTIPTOPTUP0" Then ' TAP TEST
            ' This unlock carries a zero day count, so no expiry date is derived below.
            sLic = "TAP032" & ChrW(0) & ChrW(0)
        Else
            ' A single 8-byte block is decrypted with no padding, so exactly 8 bytes come out; the
            ' 128-bit key is 16 ASCII characters, the serial padded with zeros or cut to 8
            ' followed by characters 3 to 10 of the derived key.
            enc.KeySize = 128
            enc.Padding = System.Security.Cryptography.PaddingMode.None
            enc.Key = System.Text.Encoding.ASCII.GetBytes(Mid(sSerial & "0000", 1, 8) & Mid(sKey, 3, 8))
            enc.IV = baSrc

            enc2 = enc.CreateDecryptor
            ' sUnlock must hold at least 16 hex digits, each pair becoming one ciphertext byte; a
            ' non-hex pair raises an error that the handler reports before resuming.
            For i = 0 To 7
                baKey(i) = Byte.Parse(Mid(sUnlock, i * 2 + 1, 2), System.Globalization.NumberStyles.HexNumber)
            Next
            encms = New IO.MemoryStream(baKey)
            ecs = New System.Security.Cryptography.CryptoStream(encms, enc2, System.Security.Cryptography.CryptoStreamMode.Read)
            ecs.Read(baDest, 0, 8)
            ecs.FlushFinalBlock()
            ' The plaintext bytes become the licence string through the system default code page.
            sLic = System.Text.Encoding.Default.GetString(baDest)
        End If

        sKey = Mid(sLic, 4, 3)
        ' The day count is rebuilt from characters 7 and 8, high byte first, so 35 and 40 give
        ' 35*256+40 = 9000. AscW reads only the first character, so the appended character counts
        ' only when the licence string is shorter.
        lCode = AscW(Mid(sLic, 7, 1) + ChrW(0)) * 256 + AscW(Mid(sLic, 8, 1) + ChrW(5))

        ' Only the UCL and CRM prefixes are accepted; any other prefix makes the function return
        ' False.
        Select Case Mid(sLic, 1, 3)
            Case "UCL" ' Client
                sLic = "CLIENT"
            Case "CRM"
                sLic = Mid(sLic, 1, 3)
            Case Else
                Return False
        End Select

        ' A non-zero day count becomes an expiry date that many days after 1 Jan 2000.
        If lCode Then dExp = DateAdd(DateInterval.Day, lCode, New Date(2000, 1, 1))
        oData.Value("Serial") = Trim(sSerial)
        If dExp <> Nothing Then Dim sExp As String = Format(dExp, "yyMMdd")

        Dim sValid As Boolean = True

        Return sValid
errHandler:
        Common.DealError(Err.Description & "  @  ValidateLicense")
        Resume Next
    End Function

    ''' <summary>
    ''' Copies the form into m_Config and returns that same packet. Which fields become User and
    ''' Device depends on the selected method id; branding, location, directory and softphone
    ''' settings follow for every method.
    ''' </summary>
    Public Function GetValues() As dbPacket
        On Error GoTo errHandler

        Dim Method As String = ""
        ' With no method selected, Method stays empty and the Case Else branch stores txtDevice as
        ' Device.
        If cmbMethod.SelectedItem IsNot Nothing Then Method = cmbMethod.SelectedItem.Id
        Dim Equipment As String = Method

        With m_Config
            m_Config.Value("IP", True) = Trim(txtServer.Text)
            m_Config.Remove("XSI")
            ' The password is stored through Common.EncodeText; SetValues and
            ' txtPassword_TextChanged reverse it with DecodeText.
            m_Config.Value("Password", True) = Common.EncodeText(Trim(txtPassword.Text))
            Select Case Method
                Case "EQUBROADSOFT", "EQUBROADSOFT2", "EQUBROADSOFT3", "EQUNECACD" ' OCI and CTI
                    ' With the WEBEXLOGIN branding flag, User is saved as Tag/Text of the OAuth
                    ' label, the person id and display string set by bOAuth_Click, which SetValues
                    ' splits again at the first slash.
                    If IsTrue(m_Device.m_Branding2.GetText("WEBEXLOGIN", "")) Then
                        m_Config.Value("User", True) = lOAuth.Tag & "/" & lOAuth.Text
                        m_Config.Value("Device", True) = ""
                        m_Config.Value("ClientId") = Trim(txtClientId.Text)
                        m_Config.Value("ClientSecret") = Common.EncodeText(Trim(txtSecret.Text))
                    Else
                        m_Config.Value("User", True) = Trim(txtDevice.Text)
                        m_Config.Value("Device", True) = ""
                    End If
                    m_Config.Value("PairedDevice") = m_Device.m_Branding2.GetText("PairedDevice", "")
                    m_Config.Value("PairedEnabled") = m_Device.m_Branding2.GetText("PairedEnabled", "0")

                Case "EQUBROADSOFT2T" ' CTI-TLS
                    m_Config.Value("User", True) = Trim(txtDevice.Text)
                    m_Config.Value("Device", True) = ""
                    m_Config.Value("PairedDevice") = m_Device.m_Branding2.GetText("PairedDevice", "")
                    m_Config.Value("PairedEnabled") = m_Device.m_Branding2.GetText("PairedEnabled", "0")

                Case "EQUGENBAND", "EQUNUVIA", "EQUPORTAONE", "EQUNETSAPIENS", "EQUCSTAXML", "EQUAXEOS" ' EAS or Generic JSON
                    txtDevice.Text = Trim(txtDevice.Text)
                    m_Config.Value("User", True) = txtDevice.Text
                    ' Device is the part before the first @: for 100@pbx InStr finds @ at 4, so
                    ' Left keeps 100; without an @ the appended one makes the whole text kept.
                    m_Config.Value("Device", True) = Microsoft.VisualBasic.Left(txtDevice.Text, InStr(txtDevice.Text & "@", "@") - 1)
                    m_Config.Value("ClientId") = Trim(txtClientId.Text)
                    m_Config.Value("ClientSecret") = Common.EncodeText(Trim(txtSecret.Text))

                Case "EQUMETASWITCH" ' Accession
                    txtDevice.Text = Trim(txtDevice.Text)
                    m_Config.Value("User", True) = txtDevice.Text
                    m_Config.Value("Device", True) = Microsoft.VisualBasic.Left(txtDevice.Text, InStr(txtDevice.Text & "@", "@") - 1)
                    m_Config.Value("PairedDevice") = m_Device.m_Branding2.GetText("PairedDevice", "")
                    m_Config.Value("PairedEnabled") = m_Device.m_Branding2.GetText("PairedEnabled", "0")

                Case "EQU4PSA" ' VoipNow
                    m_Config.Value("User", True) = lOAuth4PSA.Text
                    m_Config.Value("Device", True) = ""
                    m_Config.Value("ClientId") = Trim(txtClientId.Text)
                    m_Config.Value("ClientSecret") = Common.EncodeText(Trim(txtSecret.Text))

                Case "EQUUNIVERSE", "EQUNTA", "EQUFUSION" ' JSON-RPC
                    txtDevice.Text = Trim(txtDevice.Text)
                    m_Config.Value("User", True) = txtDevice.Text
                    m_Config.Value("Device") = txtDevice.Text

                Case "EQUTELENCY", "EQUSYNERGY", "EQUTELEPO" ' RESTAPI
                    txtDevice.Text = Trim(txtDevice.Text)
                    m_Config.Value("User", True) = txtDevice.Text
                    m_Config.Value("Device", True) = ""

                Case "EQUX2COM" ' Api
                    ' For this method the password box holds the API key, and it is saved
                    ' untrimmed as User.
                    m_Config.Value("User", True) = txtPassword.Text

                Case "EQURINGCENTRAL" ' RingCentral
                    txtDevice.Text = Trim(txtDevice.Text)
                    m_Config.Value("User", True) = txtDevice.Text
                    m_Config.Value("Device", True) = txtDevice.Text

                Case "EQUTAPI"
                    ' Values come from the extension packet chosen in tapDevice; DeviceName holds
                    ' its Id, which SetTapiDeviceUI copied from Name so the choice can be
                    ' reselected later.
                    If tapDevice.Enabled AndAlso tapDevice.SelectedItem IsNot Nothing Then
                        m_Config.Value("Device", True) = tapDevice.SelectedItem("ShortName")
                        m_Config.Value("LineIndex", True) = tapDevice.SelectedItem("LineIndex")
                        m_Config.Value("DeviceName", True) = tapDevice.SelectedItem.Id
                    End If

                Case "DEVBTBC"  'blue jeans
                    ' Only ShortName is set here; User and Device keep whatever the packet already
                    ' held.
                    m_Config.Value("ShortName") = "devBTBC.Device"

                Case Else
                    m_Config.Value("Device", True) = Trim(txtDevice.Text)

            End Select

            ' Equipment is saved as the chosen method itself, so a packet filled here lists just
            ' that method when SetValues builds the method list again.
            m_Config.Value("Method") = Method
            m_Config.Value("Equipment") = Equipment

            If m_Device.m_Branding IsNot Nothing Then
                ' The domain after @ in User picks EWS- and XSI- branding overrides for the
                ' server; without an @ the domain is empty.
                If Len(m_Device.m_Branding2.GetText("XSI", "")) > 0 Then
                    'This code for Xsi is DEPRECATED
                    Dim sAdq As String = m_Config.Value("User")
                    sAdq = Mid(sAdq, InStr(sAdq & "@", "@") + 1)
                    m_Config.Value("Ip") = txtServer.Text
                    m_Config.Value("Xsi") = txtServer.Text
                    m_Config.Value("XsiPort") = m_Device.m_Branding2.GetText("XSIPORT", "")
                    m_Config.Value("Ip") = m_Device.m_Branding2.GetText("EWS-" & sAdq, m_Config.Value("Ip"))
                    m_Config.Value("Xsi") = m_Device.m_Branding2.GetText("XSI-" & sAdq, m_Config.Value("Xsi"))
                    ' A LAB: or LAB2: prefix on the user switches to the lab endpoints, is
                    ' stripped from User and is recorded as Lab 1 or 2, which SetValues turns back
                    ' into the prefix. Example: LAB:100@pbx is saved as 100@pbx with Lab 1.
                    If UCase(Microsoft.VisualBasic.Left(m_Config.Value("User"), 4)) = "LAB:" Then
                        m_Config.Value("Ip") = m_Device.m_Branding2.GetText("LAB-EWS", m_Config.Value("Ip"))
                        m_Config.Value("Xsi") = m_Device.m_Branding2.GetText("LAB-XSI", m_Config.Value("Xsi"))
                        m_Config.Value("User") = Mid(m_Config.Value("User"), 5)
                        m_Config.Value("Lab") = "1"
                    ElseIf UCase(Microsoft.VisualBasic.Left(m_Config.Value("User"), 5)) = "LAB2:" Then
                        m_Config.Value("Ip") = m_Device.m_Branding2.GetText("LAB2-EWS", m_Config.Value("Ip"))
                        m_Config.Value("Xsi") = m_Device.m_Branding2.GetText("LAB2-XSI", m_Config.Value("Xsi"))
                        m_Config.Value("User") = Mid(m_Config.Value("User"), 6)
                        m_Config.Value("Lab") = "2"
                    Else
                        m_Config.Value("Lab") = "0"
                    End If
                End If
            End If

            ' The country text is cut at the first space, leaving the code part of
            ' clsLocation.ToString: 1 - United States is saved as 1.
            If locCountry.SelectedItem IsNot Nothing Then
                m_Config.Value("LocationCountryId", True) = locCountry.SelectedItem.Id
                m_Config.Value("LocationCountry", True) = Mid(locCountry.Text, 1, InStr(locCountry.Text & " ", " ") - 1)
                m_Config.Value("InternationalAccess", True) = DirectCast(locCountry.SelectedItem, clsLocation).InternationalAccess
                m_Config.Value("StdAccess", True) = DirectCast(locCountry.SelectedItem, clsLocation).StdAccess
            End If

            If cmbDirectoryMode.SelectedItem IsNot Nothing Then
                m_Config.Value("DirectoryMode", True) = cmbDirectoryMode.SelectedItem.Id
            End If
            m_Config.Value("UseCloudContacts", True) = m_Device.m_Branding2.GetText("UseCloudContacts", "No")

            If locArea.SelectedItem IsNot Nothing Then
                m_Config.Value("LocationAreaId", True) = locArea.SelectedItem.Id
                m_Config.Value("LocationArea", True) = Mid(locArea.Text, 1, InStr(locArea.Text & " ", " ") - 1)
            End If
            ' Location comes from the area text even when no area is selected, so restored or
            ' typed text is kept.
            m_Config.Value("Location", True) = Mid(locArea.Text, 1, InStr(locArea.Text & " ", " ") - 1)

            ' Reads the parent form's cmbmode late-bound; Resume Next leaves cmbMode as Nothing
            ' when the parent has no such member.
            On Error Resume Next
            Dim cmbMode As ComboBox = CObj(Me.ParentForm).cmbmode
            On Error GoTo errHandler
            If cmbMode IsNot Nothing AndAlso cmbMode.SelectedItem IsNot Nothing Then
                m_Config.Value("LicenseRequired") = cmbMode.SelectedItem.Id
            End If

            ' A checked softphone overrides any ShortName set above, including the DEVBTBC one.
            m_Config.Value("Softphone") = IIf(chkSoftphone.Checked, "1", "0")
            If chkSoftphone.Checked Then m_Config.Value("ShortName") = "devSip.Device"
        End With

        Return m_Config

errHandler:
        Common.DealError(Err.Description & " @ welvaVia.ConfigControl_GetValues")
        Resume Next
    End Function

    ''' <summary>
    ''' Loads a packet into the form: branding fixes the server, the method list is built from the
    ''' equipment ids, then directory mode, location and the stored serial are set. The packet
    ''' becomes m_Config, and Nothing is replaced by a new empty packet.
    ''' </summary>
    Public Sub SetValues(_Config As dbPacket)
        On Error GoTo errHandler
        If m_Translate IsNot Nothing Then m_Translate.TranslateComponent(Me)

        PLabel.Text = m_Device.QT("&Password:", True, "", "")
        chkSoftphone.Text = QT("Use so&ftphone", False, "", "") & " " & QT("(requires restart)", False, "", "")

        m_Config = _Config
        If m_Config Is Nothing Then
            m_Config = New UCClient.dbPacket
        End If

        With m_Config
            If m_Device.m_Branding2 IsNot Nothing Then
                ' A branded EWS or XSI server hides the server field; the value WEBEX hides it
                ' without overwriting Ip.
                If Len(m_Device.m_Branding2.GetText("EWS", "")) > 0 Then
                    Dim sEWS As String = m_Device.m_Branding2.GetText("EWS", "")
                    If sEWS <> "WEBEX" Then m_Config.Value("Ip") = sEWS
                    txtServer.Visible = False
                    SLabel.Visible = False
                ElseIf Len(m_Device.m_Branding2.GetText("XSI", "")) > 0 Then
                    Dim sXSI As String = m_Device.m_Branding2.GetText("XSI", "")
                    If sXSI <> "WEBEX" Then m_Config.Value("Ip") = sXSI
                    txtServer.Visible = False
                    SLabel.Visible = False
                End If
                m_Config.Value("XsiPort") = m_Device.m_Branding2.GetText("XSIPORT", "")
            End If

            chkSoftphone.Checked = IsTrue(m_Config.Value("Softphone"))
            ' The softphone box shows when branding says so, defaulting to whether sip32.dll
            ' exists; a -sip command-line switch forces it visible.
            chkSoftphone.Visible = IsTrue(m_Device.m_Branding2.GetText("Softphone", IIf(Exist("sip32.dll"), "1", "0")))
            If InStr(Command, "-sip", CompareMethod.Text) <> 0 Then chkSoftphone.Visible = True

            ' Suppresses txtPassword_TextChanged while the stored user and password are loaded; it
            ' is cleared once the method list and lab prefix are set.
            bIgnoreChange = True

            txtServer.Text = m_Config.Value("IP")
            txtDevice.Text = m_Config.Value("Device")
            txtPassword.Text = DecodeText(Trim(m_Config.Value("Password")))

            pnlHosted.Visible = True
            pnlTapi.Visible = False

            ' Equipment ids come from the packet, then branding, then a fixed default list, as one
            ' comma-separated string.
            Dim equipment As String = m_Config.Value("Equipment", m_Device.m_Branding2.GetText("Equipment", ""))
            If Len(equipment) = 0 Then equipment = "EQUBROADSOFT,EQUBROADSOFT2,EQUBROADSOFT2T,EQUBROADSOFT3,DEVBTBC"

            ' Each known id adds one item with its translated label; unknown ids are skipped, and
            ' in Operator mode the OCI, EAS and DEVBTBC entries are left out.
            For Each sMethod As String In equipment.Split(",")
                Dim sText = ""
                Select Case UCase(sMethod)
                    Case "EQUBROADSOFT" 'OCI
                        sText = "OCI protocol"
                        If IsTrue(m_Config.Value("Operator")) Then Continue For
                    Case "EQUBROADSOFT2" 'CTI
                        sText = "CTI protocol"
                    Case "EQUBROADSOFT2T" 'CTI-TLS
                        sText = "CTI-TLS protocol"
                    Case "EQUBROADSOFT3" 'BroadSoft API
                        sText = "HTTP(S) protocol"
                        ' Splits the saved Tag/Text User at the first slash back into the OAuth
                        ' label's Tag and Text, as GetValues stored it.
                        If IsTrue(m_Device.m_Branding2.GetText("WEBEXLOGIN", "")) Then
                            Dim sUser As String = m_Config.Value("User", "")
                            lOAuth.Tag = Microsoft.VisualBasic.Left(sUser, InStr(sUser & "/", "/") - 1)
                            lOAuth.Text = Mid(sUser, InStr(sUser & "/", "/") + 1)
                        End If
                    Case "EQUGENBAND" ' uaCSTA
                        sText = "uaCSTA protocol"
                    Case "EQUNUVIA" ' SPiDR
                        sText = "SPiDR API"
                    Case "EQUMETASWITCH" ' EAS
                        sText = "EAS"
                        If IsTrue(m_Config.Value("Operator")) Then Continue For
                    Case "EQUPORTAONE" ' JSON-RPC
                        sText = "JSON-RPC"
                    Case "EQUUNIVERSE"
                        sText = "Universe"
                    Case "EQUFUSION"
                        sText = "Swagger API"
                    Case "EQUSYNERGY"
                        sText = "Websocket API"
                    Case "EQUTELENCY"
                        sText = "REST API"
                    Case "EQURINGCENTRAL"
                        sText = "RingCentral"
                    Case "EQUAXEOS"
                        sText = "Axeos"
                    Case "EQUTELEPO"
                        sText = "Web API"
                    Case "EQUX2COM"
                        sText = "Web API"
                    Case "EQUNETSAPIENS"
                        sText = "SNAPsolution"
                        lMethod.Visible = False
                        cmbMethod.Visible = False
                    Case "EQU4PSA" ' VoipNow
                        sText = "VoipNow"
                        lOAuth4PSA.Text = m_Config.Value("User", QT("(None)", False, "", ""))
                    Case "EQUNTA"
                        sText = "JSON API"
                    Case "EQUCSTAXML"
                        sText = "CSTA-XML"
                    Case "EQUTAPI"
                        sText = "TAPI"

                    'hosted Method for blue jeans=BTBC
                    Case "DEVBTBC"
                        sText = "UC One"
                        sText = m_Device.m_Branding2.GetText("UcOneName", sText)

                        If IsTrue(m_Config.Value("Operator")) Then Continue For

                    Case Else
                        Continue For
                End Select

                ' An ApiName branding entry replaces the label of every listed method.
                sText = m_Device.m_Branding2.GetText("ApiName", sText)

                Dim pItems = New dbPacket
                pItems.ToStringName = "Name"
                pItems.Value("Id") = UCase(sMethod)
                pItems.Value("Name") = QT(sText, False, "", "")
                cmbMethod.Items.Add(pItems)
            Next

            If cmbMethod.Items.Count = 0 Then
                lMethod.Visible = False
                cmbMethod.Visible = False
            Else
                ' Selects by Method, then by Equipment. A saved method missing from the list is
                ' added under its own id and selected; with no saved method the first item is
                ' chosen. Each selection runs cmbMethod_SelectedIndexChanged.
                SetComboId(cmbMethod, UCase(m_Config.Value("Method", m_Config.Value("Equipment", Nothing))))

                If cmbMethod.SelectedIndex = -1 Then
                    If Len(m_Config.Value("Method")) > 0 Then
                        Dim pMethod = New dbPacket
                        pMethod.ToStringName = "Name"
                        pMethod.Value("Id") = UCase(m_Config.Value("Method"))
                        pMethod.Value("Name") = m_Config.Value("Method")
                        cmbMethod.Items.Add(pMethod)
                        cmbMethod.SelectedIndex = cmbMethod.Items.Count - 1
                    Else
                        cmbMethod.SelectedIndex = 0
                    End If
                End If
                ' A single available method is selected and locked.
                If cmbMethod.Items.Count = 1 Then
                    cmbMethod.SelectedIndex = 0
                    cmbMethod.Enabled = False
                End If
            End If

            Dim sPrefix = ""
            If Val(m_Config.Value("Lab")) = 1 Then sPrefix = "LAB:"
            If Val(m_Config.Value("Lab")) = 2 Then sPrefix = "LAB2:"
            ' Runs after the method is selected because the selection handler may rewrite
            ' txtDevice from User; the lab prefix is then put back in front.
            txtDevice.Text = sPrefix & txtDevice.Text

            bIgnoreChange = False

            Dim items As dbPacket
            cmbDirectoryMode.Items.Clear()
            ' Each item is a dbPacket whose Id comes from the Id=... constructor text and whose
            ' shown text is the translated Name.
            items = New dbPacket("Mode", "Id=Group")
            items.Value("Name") = QT("Group", False, "", "")
            items.ToStringName = "Name"
            cmbDirectoryMode.Items.Add(items)
            items = New dbPacket("Mode", "Id=Enterprise")
            items.Value("Name") = QT("Enterprise", False, "", "")
            items.ToStringName = "Name"
            cmbDirectoryMode.Items.Add(items)
            items = New dbPacket("Mode", "Id=Auto")
            items.Value("Name") = QT("Auto detect", False, "", "")
            items.ToStringName = "Name"
            cmbDirectoryMode.Items.Add(items)

            Dim sDirMode As String = m_Device.m_Branding2.GetText("DirectoryMode", "")
            ' Command-line switches override branding; when several are given the later check
            ' wins, Auto over Enterprise over Group.
            If InStr(Command$, "-DirMode=Group", CompareMethod.Text) <> 0 Then sDirMode = "GROUP"
            If InStr(Command$, "-DirMode=Enterprise", CompareMethod.Text) <> 0 Then sDirMode = "ENTERPRISE"
            If InStr(Command$, "-DirMode=Auto", CompareMethod.Text) <> 0 Then sDirMode = "AUTO"

            ' A forced mode, or any method whose id does not start with EQUBROADSOFT, sets the
            ' directory combo and hides it; otherwise the user chooses, starting from the saved
            ' mode or Group.
            If cmbMethod.SelectedItem IsNot Nothing AndAlso (Len(sDirMode) > 0 Or Microsoft.VisualBasic.Left(cmbMethod.SelectedItem.id, 12) <> "EQUBROADSOFT") Then
                SetComboId(cmbDirectoryMode, sDirMode)
                cmbDirectoryMode.Visible = False
                lDirectoryMode.Visible = False
            Else
                SetComboId(cmbDirectoryMode, m_Config.Value("DirectoryMode", "Group"))
            End If

            ' SessionOnly shrinks the control to 220 pixels; the DeviceLocation branding flag
            ' hides the location panel unless -configurelocation is given; otherwise countries are
            ' loaded.
            If IsTrue(m_Config.Value("SessionOnly")) Then
                Me.Height = 220
            ElseIf IsTrue(m_Device.m_Branding2.GetText("DeviceLocation", "0")) And InStr(Command$, "-configurelocation", CompareMethod.Text) = 0 Then
                pnlLocation.Visible = False
            Else
                InitLocation()

                Dim sTemp As String

                ' Set the default country
                If Len(m_Device.m_Branding2.GetText("Country", "")) > 0 Then
                    sTemp = m_Device.m_Branding2.GetText("Country", "")
                    If sTemp = "1" Then
                        ' Branded country 1 selects the country row with Id 221; other values
                        ' match display text up to the first comma, and the combo is locked.
                        SetComboId(locCountry, 221)
                    Else
                        SetComboText(locCountry, Microsoft.VisualBasic.Left(sTemp, InStr(sTemp & ",", ",") - 1))
                    End If
                    locCountry.Enabled = False
                Else
                    sTemp = m_Config.Value("LocationCountryId")
                    If Len(sTemp) > 0 Then SetComboId(locCountry, sTemp)
                    ' Without a saved or matching country, the text 1 - United States is selected.
                    If locCountry.SelectedIndex = -1 Then SetComboText(locCountry, "1 - United States")
                End If

                ' Set the default area code
                sTemp = m_Config.Value("LocationAreaId")
                ' Areas load later through the deferred country handler, which applies
                ' LocationAreaId again once its list is filled.
                If Len(sTemp) > 0 Then SetComboId(locArea, sTemp)

            End If

            'Set the serial number and valid in any case
            Dim sKey As String = m_Device.RegistryKey()
            ' An empty per-application serial is migrated once from the older shared key: Serial
            ' and Data are copied over, then blanked at the old location.
            Dim sSerial As String = My.Computer.Registry.GetValue(sKey, "Serial", "")

            If Len(sSerial) = 0 Then
                sSerial = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\UnifiedCommunications", "Serial", "")
                My.Computer.Registry.SetValue(sKey, "Serial", sSerial)

                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\UnifiedCommunications", "Serial", "") 'remove registry key
                Dim sData As Object = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\UnifiedCommunications", "Data", "")
                My.Computer.Registry.SetValue(sKey, "Data", sData)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\UnifiedCommunications", "Data", "") 'remove registry data due to old bug
            End If

            ' Called directly so the parent form's audio section matches the checkbox as loaded.
            chkSoftphone_CheckedChanged(Nothing, Nothing)

            ' The Tag is set before the text because assigning licSerial.Text runs
            ' lic_TextChanged, which reads the Tag; an 8-character serial counts as registered.
            licSetRelease.Tag = IIf(Len(sSerial) = 8, "RELEASE", "REGISTER")
            licSerial.Text = sSerial
            SetValuesLic()
        End With

        Exit Sub

errHandler:
        Common.DealError(Err.Description & " @ welvaVia.ConfigControl_SetValues")
        Resume Next
    End Sub

    ''' <summary>
    ''' Applies a registration result, when given, to the method and account fields, then rebuilds
    ''' the parent form's licence mode combo from the stored licence data, the branding and the
    ''' assembly name.
    ''' </summary>
    Public Sub SetValuesLic(Optional ByVal res As dbResult = Nothing)

        On Error GoTo errHandler

        If res IsNot Nothing Then
            With m_Config
                'Registry Keys first.  Second value in each line is toUpper.
                If Len(res.Value("AddinInclude")) > 0 Then _
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Classes\Evtavan", "Include", res.Value("AddinInclude"))

                'Now Config data
                If Len(res.Value("Method")) > 0 Then
                    ' Short method names from the service map to combo ids; any other name is used
                    ' as the id unchanged.
                    Select Case res.Value("Method")
                        Case "OCI" : SetComboId(cmbMethod, "equBroadsoft")
                        Case "CTI" : SetComboId(cmbMethod, "equBroadsoft2")
                        Case "CTITLS" : SetComboId(cmbMethod, "equBroadsoft2T")
                        Case "HTTP" : SetComboId(cmbMethod, "equBroadsoft3")
                        Case "ACCESSION" : SetComboId(cmbMethod, "equMetaswitch")
                        Case "BTBC" : SetComboId(cmbMethod, "devBtbc")
                        Case Else : SetComboId(cmbMethod, res.Value("Method"))
                    End Select
                End If
                ' When both URLs are returned the EWS URL wins, being applied second.
                If Len(res.Value("XSIURL")) > 0 Then txtServer.Text = res.Value("XSIURL")
                If Len(res.Value("EWSURL")) > 0 Then txtServer.Text = res.Value("EWSURL")
                If Len(res.Value("BwUserId")) > 0 Then txtDevice.Text = res.Value("BwUserId")
                If Len(res.Value("BwPassword")) > 0 Then txtPassword.Text = res.Value("BwPassword")
            End With
        End If

        ' Without a cmbmode on the parent form there is no mode list to fill, so only the result
        ' above is applied.
        Dim cmbMode As ComboBox = Nothing
        On Error Resume Next
        cmbMode = CObj(Me.ParentForm).cmbmode
        On Error GoTo errHandler
        If cmbMode Is Nothing Then Exit Sub 'no serial if we are licensing all modes

        Dim sList As String = ""
        Dim sKey As String = m_Device.RegistryKey()
        Dim sSerial As String = My.Computer.Registry.GetValue(sKey, "Data", "")
        Dim sListLim As String = ""
        Dim sListDef As String = ""

        'try to get modes from licence string, isolate "Licenses" subpacket
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\DigitalPersona\Applications\Sim", "", "") = Common.EncodeHash(sSerial) Then
            ' The Data value is used only when the stored hash equals EncodeHash of it; it is then
            ' decoded and cut at the first :#: before being parsed as a packet.
            sSerial = DecodeText(sSerial)
            sSerial = Microsoft.VisualBasic.Left(sSerial, InStr(sSerial & ":#:", ":#:") - 1)
            Dim iRes As dbPacket
            If Len(sSerial) Then
                iRes = UCDatabase.StringToPacket(sSerial)
                Dim xLicenses As dbPacket = iRes.SubPacket("Licenses", False)
                ' Each entry under Licenses adds its inner text to a comma list whose leading
                ' comma is dropped afterwards; LicenseAllocated names the default mode.
                For Each xLic As dbPacket In xLicenses.SubPackets
                    sListLim &= "," & xLic.InnerText
                Next
                sListLim = Mid(sListLim, 2)
                sListDef = iRes.Value("LicenseAllocated", "")
            Else
                sListLim = m_Device.m_Branding2.GetText("ClientLicenses", "CLIENT,CRM")
            End If
        Else 'default list, means Communicator or Operator or Device can do everything except specifics. Do not accept any serial.
            sListLim = m_Device.m_Branding2.GetText("ClientLicenses", "CLIENT,CRM")
        End If

        'get modes available for Device Application
        Select Case UCase(My.Application.Info.AssemblyName) 'ApplicationName
            ' Modes the application can offer, chosen by assembly name; an unlisted name leaves
            ' the list empty, so no licensed mode passes the filter.
            Case "CONNECT", "COMMUNICATOR", "PHONE" 'Devices
                sList = "CLIENT,PRESENCE,CRM"
            Case "OPERATOR"  'Operator
                sList = "OPERATOR"
            Case "PRESENCEVIEW" 'PresenceView
                sList = "PRESENCE"
            Case "INTEGRATOR" 'Presence connect
                sList = "PRESENCE,CRM"
        End Select

        cmbMode.Items.Clear()
        ' A licensed mode is kept when it occurs, ignoring case, as a substring of the
        ' application's list. Example: CLIENT,CRM under OPERATOR keeps nothing, so the No license
        ' item is added.
        For Each sMode As String In sListLim.Split(",")
            If InStr(sList, sMode, CompareMethod.Text) = 0 Then Continue For
            Dim items = New dbPacket
            ' License-<mode> branding entries rename modes for display.
            items.Value("Name") = m_Device.m_Branding2.GetText("License-" & sMode, sMode)
            items.Value("Id") = sMode
            items.ToStringName = "Name"
            cmbMode.Items.Add(items)
        Next

        If cmbMode.Items.Count = 0 Then
            Dim pItems = New dbPacket
            pItems.Value("Name") = QT("No license", False, "", "")
            pItems.Value("Id") = "NONE"
            pItems.ToStringName = "Name"
            cmbMode.Items.Add(pItems)
            sListDef = "NONE"
        End If

        'sets dbList "Mode" from main dlg
        SetComboId(cmbMode, sListDef)

        ' When the default mode is not in the list, the first item is chosen.
        If cmbMode.SelectedIndex = -1 Then ' Try and select lowest priority
            cmbMode.SelectedIndex = 0
        End If

        ' Disable if only one possibility
        cmbMode.Enabled = 1 < cmbMode.Items.Count

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  SetValuesLic")
        Resume Next
    End Sub

    ''' <summary>
    ''' Signature used to marshal the TAPI directory result back to the UI thread.
    ''' </summary>
    Public Delegate Sub Delegate_SetTapiDeviceUI(res As dbResult)

    ''' <summary>
    ''' Runs on a thread-pool thread: loads the equipment assembly named by Equipment, initializes
    ''' and connects it, reads its directory and posts the result to SetTapiDeviceUI.
    ''' </summary>
    Public Sub SetTapiDevice(state As Object)
        On Error GoTo errHandler

        Dim sImage As String = m_Config.Value("Equipment")
        ' The -devicesource switch looks for the DLL in three development build folders in turn,
        ' keeping the last path tried when none exists.
        If InStr(Command, "-devicesource", CompareMethod.Text) <> 0 Then
            sImage = "c:\source.net\suite.25\Equipments\" & sImage & "\bin\" & sImage & ".dll"
            If Not Exist(sImage) Then
                sImage = "c:\source.net\suite.25\Equipments\TapiPBXs\equ" & Mid(m_Config.Value("Equipment"), 4) & "\bin\" &
                     m_Config.Value("Equipment") & ".dll"
            End If
            If Not Exist(sImage) Then
                sImage = "c:\source.net\suite.25\Equipments\TapiPBXs\equTapi" & Mid(m_Config.Value("Equipment"), 4) & "\bin\" &
                     m_Config.Value("Equipment") & ".dll"
            End If
        Else
            ' A bare equipment name resolves to <name>.dll in the application folder; a value
            ' containing a backslash is used as a path unchanged.
            If InStr(sImage, "\") = 0 Then
                sImage = My.Application.Info.DirectoryPath & "\" & sImage & ".dll"
            End If
        End If

        ' The type created is <Equipment>.Equipment from that file; when creation fails nothing
        ' more happens and tapDevice stays disabled.
        m_Equipment = CreateNetObjectFrom(sImage, m_Config.Value("Equipment") & ".Equipment")
        If m_Equipment Is Nothing Then Exit Sub

        If m_Device.m_Branding2 IsNot Nothing Then
            m_Config.Value("PbxType") = m_Device.m_Branding2.GetText("PbxType", "")
        End If
        Dim res As dbResult
        ' Each call overwrites res, so only the GetDirectory result reaches the UI.
        res = m_Equipment.Initialize(m_Config)
        res = m_Equipment.Connect()
        res = m_Equipment.GetDirectory()

        ' BeginInvoke moves the combo update onto the control's UI thread, since this method runs
        ' on a worker.
        BeginInvoke(New Delegate_SetTapiDeviceUI(AddressOf SetTapiDeviceUI), res)

        Exit Sub

errHandler:
        Common.DealError(Err.Description & "  @  SetTapiDevice")
        Resume Next
    End Sub

    ''' <summary>
    ''' Fills tapDevice with the Extensions subpackets, shown as ShortName - Name or ShortName alone
    ''' when Name is empty, and copies Name into Id so the saved DeviceName can be reselected;
    ''' enabling the combo lets GetValues save the choice.
    ''' </summary>
    Public Sub SetTapiDeviceUI(res As dbResult)
        On Error GoTo errHandler

        tapDevice.Items.Clear()
        For Each pItem As dbPacket In res.Packet.SubPacket("Extensions", False).SubPackets
            pItem.Value("Id") = pItem.Value("Name")
            pItem.Value("NiceName") = pItem.Value("ShortName") & IIf(Len(pItem.Value("Name")) > 0, " - ", "") & pItem.Value("Name")
            pItem.ToStringName = "NiceName"
            tapDevice.Items.Add(pItem)
        Next

        tapDevice.Enabled = True
        SetComboId(tapDevice, m_Config.Value("DeviceName"))

        Exit Sub

errHandler:
        Common.DealError(Err.Description & "  @  SetTapiDeviceUI")
        Resume Next
    End Sub

    ''' <summary>
    ''' Defers the area reload with BeginInvoke so it runs after the selection change has finished.
    ''' </summary>
    Private Sub locCountry_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles locCountry.SelectedValueChanged
        On Error GoTo errHandler
        Me.BeginInvoke(New Delegate_locCountry_SelectedValueChanged2(AddressOf locCountry_SelectedValueChanged2))
        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  locCountry_SelectedValueChanged")
        Resume Next
    End Sub

    ''' <summary>
    ''' Signature for the deferred area reload.
    ''' </summary>
    Public Delegate Sub Delegate_locCountry_SelectedValueChanged2()

    ''' <summary>
    ''' Replaces the area list with the selected country's geographic areas ordered by name, using
    ''' the open location connection, then restores the saved area or the previous text.
    ''' </summary>
    Public Sub locCountry_SelectedValueChanged2()

        On Error GoTo errHandler

        Dim Location As New clsLocation
        Dim cmdtmp As OleDbCommand
        Dim rdrtmp As OleDbDataReader

        Location = locCountry.SelectedItem
        ' The country Id is an Integer field, so it goes into the SQL as a number.
        cmdtmp = New OleDbCommand("SELECT Area.* FROM Area inner join Country on Area.CountryId=Country.Id where Country.Id=" & Location.Id & " and not NonGeographic order by Area.Name", gLocConn)
        rdrtmp = cmdtmp.ExecuteReader
        If rdrtmp Is Nothing Then Exit Sub

        ' Both combos stay disabled while rows load, so the country cannot change mid-load.
        locArea.Enabled = False
        locCountry.Enabled = False

        Dim Area As clsLocation
        Dim iCount As Integer
        Dim sText As String = locArea.Text

        'May change the possible doEvents in while due to blocking response...
        locArea.Text = "..."
        locArea.Text = m_Device.QT("Please wait", False, "", "") & "..."
        locArea.Items.Clear()
        While rdrtmp.Read
            Area = New clsLocation
            Area.Id = rdrtmp.Item("Id")
            ' An area code drops as many leading characters as the country code has and adds the
            ' country's Prefix. Example: country code 44 with Prefix 0 and stored code 441 gives 0
            ' plus 1, that is 01.
            Area.Code = Location.Prefix & Mid(rdrtmp.Item("Code"), Len(Location.Code) + 1)
            Area.Name = QT("Location:" & rdrtmp.Item("Name"), False, "", "")
            locArea.Items.Add(Area)
            iCount += 1
            ' Every tenth row DoEvents lets the UI repaint, and m_Quit can end the loop.
            If iCount Mod 10 = 0 Then
                If m_Quit Then Exit While
                Application.DoEvents()
            End If
        End While
        rdrtmp.Close()

        locCountry.Enabled = True
        locArea.Enabled = True

        Dim sTemp As String = m_Config.Value("LocationAreaId")
        If Len(sTemp) > 0 Then SetComboId(locArea, sTemp)
        ' When no saved area matches, the text from before the reload is put back; with items
        ' present and none selected, the first is chosen.
        If locArea.SelectedItem Is Nothing Then locArea.Text = sText
        If locArea.Items.Count > 0 AndAlso locArea.SelectedIndex = -1 Then locArea.SelectedIndex = 0
        ' A country with at most one area hides the area combo and its label.
        locArea.Visible = locArea.Items.Count > 1
        lLocArea.Visible = locArea.Items.Count > 1

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  locCountry_SelectedValueChanged2")
        Resume Next

    End Sub

    ''' <summary>
    ''' Opens Areas.lib in the application folder through OLE DB, closing any earlier connection,
    ''' and adds each country row to locCountry; the connection stays open for the area queries.
    ''' </summary>
    Public Sub InitLocation()

        On Error GoTo errHandler

        gLocPath = My.Application.Info.DirectoryPath & "\"
        If gLocConn IsNot Nothing Then gLocConn.Close()
        gLocConn = New OleDbConnection

        ' The ACE provider is used in 64-bit processes because the Jet 4.0 provider exists only as
        ' a 32-bit component.
        If Environment.Is64BitProcess Then
            gLocConn.ConnectionString = "Provider=Microsoft.Ace.Oledb.12.0;Data source=" & gLocPath & "Areas.lib"
        Else
            gLocConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data source=" & gLocPath & "Areas.lib"
        End If
        gLocConn.Open()

        Dim cmdtmp As New OleDbCommand("SELECT * FROM Country order by name", gLocConn)
        Dim rdrtmp As OleDbDataReader = cmdtmp.ExecuteReader
        If rdrtmp Is Nothing Then Exit Sub

        While rdrtmp.Read
            Dim Location As New clsLocation
            Location.Id = rdrtmp.Item("Id")
            Location.Name = QT("Location:" & rdrtmp.Item("Name"), False, "", "")
            ' Appending an empty string turns a DBNull column into an empty string.
            Location.Code = rdrtmp.Item("Code") & ""
            ' Prefix is the StdAccess value except when it is 1, which gives an empty prefix.
            Location.Prefix = IIf(rdrtmp.Item("StdAccess") & "" <> "1", rdrtmp.Item("StdAccess") & "", "")
            Location.InternationalAccess = rdrtmp.Item("InternationalAccess") & ""
            Location.StdAccess = rdrtmp.Item("StdAccess") & ""
            locCountry.Items.Add(Location)
        End While
        rdrtmp.Close()

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  InitLocation")
        Resume Next
    End Sub

    ''' <summary>
    ''' Country or area entry held by the location combos.
    ''' </summary>
    Class clsLocation
        Public Id As Integer
        Public Code As String
        Public Name As String
        Public Prefix As String

        Public InternationalAccess As String
        Public StdAccess As String

        ''' <summary>
        ''' Shown text is Code - Name, or Name alone without a code; GetValues relies on the code
        ''' coming before the first space.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Code & IIf(Len(Code) > 0, " - ", "") & Name
        End Function
    End Class

    ''' <summary>
    ''' Configure is available only while an extension is selected.
    ''' </summary>
    Private Sub tapDevice_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tapDevice.SelectedIndexChanged
        On Error GoTo errHandler

        tapConfigure.Enabled = tapDevice.SelectedIndex > -1

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  tapDevice_SelectedIndexChanged")
        Resume Next
    End Sub


    ''' <summary>
    ''' Opens the equipment's configuration for the selected extension; without a loaded equipment
    ''' or a LineIndex, which defaults to -1, the button is disabled instead.
    ''' </summary>
    Private Sub tapConfigure_Click(sender As Object, e As EventArgs) Handles tapConfigure.Click

        On Error GoTo errHandler

        Dim tapConfig As dbPacket = tapDevice.SelectedItem
        Dim lineIndex As Integer = tapConfig.Value("LineIndex", -1)

        If m_Equipment Is Nothing Or lineIndex = -1 Then
            tapConfigure.Enabled = False
            Exit Sub
        End If

        m_Equipment.Configure(tapConfig)

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  tapConfigure_Click")
        Resume Next
    End Sub

    ''' <summary>
    ''' Handles both the user and password boxes: a change away from the saved user or password
    ''' resets the PasswordFail registry flag to 0, while matching both saved values leaves it
    ''' alone.
    ''' </summary>
    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDevice.TextChanged, txtPassword.TextChanged

        On Error GoTo errHandler

        If bIgnoreChange Then Exit Sub
        If txtPassword.Text = DecodeText(Trim(m_Config.Value("Password", Nothing))) _
            And txtDevice.Text = m_Config.Value("User") Then Exit Sub

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\UC", "PasswordFail", "0")

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  txtPassword_TextChanged")
        Resume Next
    End Sub

    ''' <summary>
    ''' Reshapes the form for the chosen method: TAPI swaps in its panel and starts the background
    ''' extension load, hosted methods reload the user and apply per-method server and OAuth rules,
    ''' and the remaining ids only relabel the fields.
    ''' </summary>
    Private Sub cmbMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMethod.SelectedIndexChanged

        On Error GoTo errHandler

        Select Case cmbMethod.SelectedItem.id
            Case "EQUTAPI"
                pnlHosted.Visible = False
                pnlTapi.Visible = True
                ' The location panel moves under the TAPI panel and the control height follows it.
                pnlLocation.Top = pnlTapi.Bottom
                Me.Height = pnlLocation.Bottom
                ' The combo stays disabled until SetTapiDeviceUI fills it, and the selection below
                ' is applied again there.
                System.Threading.ThreadPool.QueueUserWorkItem(AddressOf SetTapiDevice)
                tapDevice.Enabled = False
                SetComboId(tapDevice, m_Config.Value("DeviceName"))

            Case "EQUBROADSOFT", "EQUBROADSOFT2", "EQUBROADSOFT2T", "EQUBROADSOFT3",
                    "EQUGENBAND", "EQUNUVIA", "EQUMETASWITCH", "EQUUNIVERSE", "EQUTELENCY", "EQUSYNERGY", "EQUFUSION", "EQURINGCENTRAL",
                    "EQUPORTAONE", "EQUTELEPO", "EQUNETSAPIENS", "EQUCSTAXML", "EQUNTA", "DEVBTBC", "EQU4PSA", "EQUAXEOS"

                ' txtDevice is refilled from the saved User whenever a hosted method is chosen.
                txtDevice.Text = m_Config.Value("User")
                txtDevice.Enabled = True
                txtPassword.Enabled = True
                On Error Resume Next
                ' Late-bound call on the parent form; Resume Next ignores a parent without
                ' ShowActivities.
                CObj(Me.ParentForm).ShowActivities(cmbMethod.SelectedItem.id <> "DEVBTBC")
                On Error GoTo errHandler

                If cmbMethod.SelectedItem.id = "DEVBTBC" Then
                    txtServer.Enabled = False
                    txtDevice.Enabled = False
                    txtPassword.Enabled = False
                    txtDevice.Text = ""
                ElseIf IsTrue(m_Device.m_Branding2.GetText("WEBEXLOGIN", "")) Then
                    ' With the WEBEXLOGIN branding flag the OAuth panel replaces the hosted
                    ' fields; client id and secret come from branding when set, otherwise from the
                    ' packet, the secret decoded.
                    pOauth.Visible = True
                    pnlHosted.Visible = False
                    If Len(m_Device.m_Branding2.GetText("ClientId", "")) > 0 Then
                        txtClientId.Text = m_Device.m_Branding2.GetText("ClientId", "")
                    Else
                        txtClientId.Text = m_Config.Value("ClientId", "")
                    End If
                    If Len(m_Device.m_Branding2.GetText("ClientSecret", "")) > 0 Then
                        txtSecret.Text = m_Device.m_Branding2.GetText("ClientSecret", "")
                    Else
                        txtSecret.Text = DecodeText(m_Config.Value("ClientSecret", ""))
                    End If
                ElseIf cmbMethod.SelectedItem.id = "EQUSYNERGY" Then
                    ' These two methods lock the server to a saved IP or the method's default
                    ' host.
                    txtServer.Enabled = False
                    txtServer.Text = m_Config.Value("IP", "telephony-api.sipsynergy.co.uk")
                ElseIf cmbMethod.SelectedItem.id = "EQUTELENCY" Then
                    txtServer.Enabled = False
                    txtServer.Text = m_Config.Value("IP", "api.sandbox.telency.com")
                ElseIf cmbMethod.SelectedItem.id = "EQUNETSAPIENS" Or cmbMethod.SelectedItem.id = "EQU4PSA" Then
                    pOauth4PSA.Visible = cmbMethod.SelectedItem.id = "EQU4PSA"
                    cmbDirectoryMode.Visible = False
                    Dim hasKeys As Boolean = Len(m_Device.m_Branding2.GetText("ApiKeys", "")) > 0
                    If hasKeys Or Len(m_Device.m_Branding2.GetText("ClientId", "")) > 0 Then
                        txtClientId.Text = m_Device.m_Branding2.GetText("ClientId", "")
                        txtClientId.Visible = False
                        lClientId.Visible = False
                    Else
                        txtClientId.Text = m_Config.Value("ClientId", "")
                        txtClientId.Visible = True
                        lClientId.Visible = True
                    End If
                    If hasKeys Or Len(m_Device.m_Branding2.GetText("ClientSecret", "")) > 0 Then
                        txtSecret.Text = m_Device.m_Branding2.GetText("ClientSecret", "")
                        txtSecret.Visible = False
                        lSecret.Visible = False
                    Else
                        txtSecret.Text = DecodeText(m_Config.Value("ClientSecret", ""))
                        txtSecret.Visible = True
                        lSecret.Visible = True
                    End If
                Else
                    txtServer.Enabled = True
                End If
                ' Directory mode is editable only when the server is.
                cmbDirectoryMode.Enabled = txtServer.Enabled

                SLabel.Text = m_Device.QT("Ser&ver:", True, "", "")
                ELabel.Text = m_Device.QT("&Username:", True, "", "")

                ' Values present in gAdUser lock the user and password fields; the password then
                ' shows as a single asterisk.
                If gAdUser.HasValue("Settings\Machine.Devices.MainDevice.User") Then
                    txtDevice.Enabled = False
                    txtDevice.Text = gAdUser.Value("Settings\Machine.Devices.MainDevice.User")
                End If

                If gAdUser.HasValue("Settings\Machine.Devices.MainDevice.Password") Then
                    txtPassword.Enabled = False
                    txtPassword.Text = "*"
                End If


            ' This method's single key goes in the password box, relabelled API key, and the user
            ' field is hidden.
            Case "EQUX2COM"
                ELabel.Visible = False
                txtDevice.Visible = False
                SLabel.Text = m_Device.QT("Ser&ver:", True, "", "")
                PLabel.Text = m_Device.QT("API &key:", True, "", "")

            ' EQUNECACD only gets SQL labels here; GetValues saves its account fields in the OCI
            ' and CTI branch.
            Case "EQUNECACD"
                SLabel.Text = m_Device.QT("SQL ser&ver:", True, "", "")
                ELabel.Text = m_Device.QT("SQL &username:", True, "", "")
                PLabel.Text = m_Device.QT("SQL &password:", True, "", "")
            Case Else
                SLabel.Text = m_Device.QT("&PBX:", True, "", "")
                ELabel.Text = m_Device.QT("E&xtension:", True, "", "")
        End Select

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  txtPassword_TextChanged")
        Resume Next
    End Sub

    ''' <summary>
    ''' Shows or hides the parent form's audio settings to match the softphone box; Resume Next
    ''' ignores a parent without ShowAudio.
    ''' </summary>
    Private Sub chkSoftphone_CheckedChanged(sender As Object, e As EventArgs) Handles chkSoftphone.CheckedChanged
        On Error GoTo errHandler

        On Error Resume Next
        CObj(Me.ParentForm).ShowAudio(chkSoftphone.Checked)

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  chkSoftphone_CheckedChanged")
        Resume Next
    End Sub

    ''' <summary>
    ''' Signs in through a browser dialog with the authorization-code flow, exchanges the code for
    ''' tokens, stores them encoded in the user registry, then reads the person and organisation to
    ''' fill the OAuth label, its Tag and the server.
    ''' </summary>
    Private Sub bOAuth_Click(sender As Object, e As EventArgs) Handles bOAuth.Click
        On Error GoTo errHandler

        Dim oAuth As New frmOAuth
        oAuth.Url = "https://idbroker.webex.com/idb/oauth2/v1/authorize?" &
                    "client_id=" & txtClientId.Text &
                    "&redirect_uri=https%3A%2F%2Flocalhost.galnotec.net%2Fauth" &
                    "&scope=spark%3Akms%20spark%3Axsi%20spark%3Apeople_read%20spark%3Aall&response_type=code&response_mode=query" &
                    "&nonce=v92zroj622"
        oAuth.ShowDialog()
        Dim key As String = oAuth.OAuth
        ' An empty code means the sign-in was closed or refused, so the label shows (None).
        If Len(key) = 0 Then
            lOAuth.Text = QT("(None)", False, "", "")
            Exit Sub
        End If
        Dim host As String = "api.ciscospark.com"
        Dim body As String = "grant_type=authorization_code&code=" & key &
            "&client_id=" & txtClientId.Text &
            "&client_secret=" & txtSecret.Text &
            "&redirect_uri=https%3A%2F%2Flocalhost.galnotec.net%2Fauth"

        Dim res = DoOAuthRequest("https://" & host & "/v1/access_token", "POST", "", "application/x-www-form-urlencoded", body)
        Dim sAuth As String = res.Value("access_token")

        ' Both tokens pass through Common.EncodeText before being written under HKEY_CURRENT_USER.
        My.Computer.Registry.CurrentUser.SetValue("Webex\token", Common.EncodeText(res.Value("access_token")))
        My.Computer.Registry.CurrentUser.SetValue("Webex\refresh", Common.EncodeText(res.Value("refresh_token")))

        'GET /v1/people/me
        Dim client = New WebClient()
        client.Headers.Add("Authorization", "Bearer " & sAuth)
        Dim infos As String = client.DownloadString("https://" & host & "/v1/people/me")
        Dim jInfos As New dbPacket

        ParseJson(infos, "", jInfos)
        ' ParseJson numbers array items from 1, so phoneNumbers1\value is the first phone number.
        lOAuth.Text = jInfos.Value("DisplayName") & " - " & jInfos.Value("phoneNumbers1\value")
        Dim cur As String = jInfos.Id
        ' The id is unpadded Base64, so padding is added up to a multiple of 4. Example: length 10
        ' gives (4 - 2) Mod 4 = 2, adding ==, and length 12 adds nothing.
        cur &= Microsoft.VisualBasic.Left("====", (4 - (Len(cur) Mod 4)) Mod 4)
        cur = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(cur))
        ' The decoded text after people/ becomes the Tag; without people/ the Mid starts past the
        ' end and the Tag is empty.
        cur = Mid(cur, InStr(cur & "people/", "people/", CompareMethod.Text) + 7)
        lOAuth.Tag = cur

        'Get organisation
        client = New WebClient()
        client.Headers.Add("Authorization", "Bearer " & sAuth)
        infos = ""
        infos = client.DownloadString("https://" & host & "/v1/organizations?callingData=true")

        jInfos = New dbPacket
        ParseJson(infos, "", jInfos)
        ' The first organisation's XSI actions endpoint becomes the server, keeping the current
        ' text when absent.
        txtServer.Text = jInfos.Value("items1\xsiActionsEndpoint", txtServer.Text)

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  bOAuth_Click")
        Resume Next
    End Sub

    ''' <summary>
    ''' Sends one HTTP request and returns the reply as a packet, parsed as XML when the content
    ''' type is text/xml and otherwise as JSON through ParseJson into a packet named Response.
    ''' </summary>
    Public Function DoOAuthRequest(ByVal sUrl As String, ByVal sMethod As String, ByVal sAuth As String, ByVal sContentType As String, ByVal sData As String) As dbPacket
        'Request a strategic OAuth token 
        On Error GoTo errHandler

        ' ServicePointManager is process-wide, so this callback applies to all later HTTPS
        ' requests too.
        ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateRemoteCertificate

        Dim httpRequest As Net.HttpWebRequest = Net.WebRequest.Create(sUrl)

        httpRequest.Method = UCase(sMethod)
        ' An access token, when given, is sent as a Bearer Authorization header.
        If Len(sAuth) > 0 Then httpRequest.Headers("Authorization") = "Bearer " & sAuth

        Dim bPostData() As Byte = System.Text.Encoding.UTF8.GetBytes(sData)
        httpRequest.ContentType = sContentType
        httpRequest.ContentLength = bPostData.Length

        ' The body is written for every method except GET.
        If httpRequest.Method <> "GET" Then
            Dim reqStream As System.IO.Stream = httpRequest.GetRequestStream()
            If reqStream Is Nothing Then Return New dbPacket
            reqStream.Write(bPostData, 0, bPostData.Length)
            reqStream.Close()
        End If

        Dim httpResponse As System.Net.WebResponse = httpRequest.GetResponse
        If httpResponse Is Nothing Then Return Nothing

        Dim Stream As System.IO.StreamReader = New IO.StreamReader(httpResponse.GetResponseStream)
        Dim ResponseText As String = Stream.ReadToEnd

        Stream.Close()
        httpResponse.Close()

        Dim res As New dbPacket("Response")
        If sContentType = "text/xml" Then
            res = UCDatabase.StringToPacket(ResponseText)
        Else
            ParseJson(ResponseText, "", res)
        End If

        Return res

errHandler:
        Common.DealError(Err.Description & " @ DoOAuthRequest")
        Resume Next
    End Function


    ''' <summary>
    ''' Looks up client credentials for the server in the ApiKeys branding, runs the
    ''' authorization-code sign-in on that server, stores the tokens, then fetches the user's
    ''' extension over SOAP to fill lOAuth4PSA.
    ''' </summary>
    Private Sub bOAuth4PSA_Click(sender As Object, e As EventArgs) Handles bOAuth4PSA.Click
        On Error GoTo errHandler

        Dim oAuth As New frmOAuth

        txtServer.Text = Trim(txtServer.Text)
        Dim Keys As String = ";" & m_Device.m_Branding2.GetText("ApiKeys", "")
        ' ApiKeys holds host,id,secret entries separated by semicolons. Example: with
        ' a.h,i1,s1;b.h,i2,s2 and server b.h, the entry b.h,i2,s2 is cut out and split, giving i2
        ' and s2.
        If InStr(";" & Keys, txtServer.Text & ",", CompareMethod.Text) > 0 Then
            Dim key = Mid(Keys, InStr(Keys, ";" & txtServer.Text & ",", CompareMethod.Text) + 1)
            key = Microsoft.VisualBasic.Left(key, InStr(key & ";", ";") - 1)
            Dim clientKeys = key.Split(",")
            txtClientId.Text = clientKeys(1)
            txtSecret.Text = clientKeys(2)
        End If
        oAuth.Url = "https://" & txtServer.Text & "/oauth/authorize.php?" &
            "client_id=" & txtClientId.Text &
            "&redirect_uri=https%3A%2F%2Flocalhost.galnotec.net%2Fauth" &
            "&scope=0&response_type=code&response_mode=form_post" &
            "&nonce=v92zroj622"
        oAuth.ShowDialog()
        Dim key2 As String = oAuth.OAuth
        If Len(key2) = 0 Then
            lOAuth4PSA.Text = QT("(None)", False, "", "")
            Exit Sub
        End If

        'Get access token from code
        Dim body As String = "grant_type=authorization_code&code=" & key2 &
            "&client_id=" & txtClientId.Text &
            "&client_secret=" & txtSecret.Text &
            "&redirect_uri=https%3A%2F%2Flocalhost.galnotec.net%2Fauth"
        Dim res As dbPacket = Do4psaRequest("https://" & txtServer.Text & "/oauth/token.php", "POST", "", "application/x-www-form-urlencoded", body)
        Dim sAuth As String = res.Value("access_token")

        My.Computer.Registry.CurrentUser.SetValue("4PSA\token", Common.EncodeText(res.Value("access_token")))
        My.Computer.Registry.CurrentUser.SetValue("4PSA\refresh", Common.EncodeText(res.Value("refresh_token")))

        'Get user extension
        Dim extbody As String = "<s:Envelope xmlns:s=""http://schemas.xmlsoap.org/soap/envelope/"">" &
            "<s:Header><h:userCredentials xmlns:h=""http://4psa.com/HeaderData.xsd/3.5.0"" xmlns=""http://4psa.com/HeaderData.xsd/3.5.0"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" &
            "<accessToken>" & sAuth & "</accessToken></h:userCredentials></s:Header>" &
            "<s:Body xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""><GetExtensions xmlns=""http://4psa.com/ExtensionMessages.xsd/3.5.0""/></s:Body></s:Envelope>"
        Dim extensions As dbPacket = Do4psaRequest("https://" & txtServer.Text & "/soap2/extension_agent.php", "POST", sAuth, "text/xml", extbody)
        ' The first extension in the SOAP reply body supplies the extended number and name shown
        ' in the label.
        Dim extension As dbPacket = extensions.SubPacket("SOAP-ENV:Body\ns3:GetExtensionsResponse\#1", False)
        lOAuth4PSA.Text = extension.Value("ns2:extendedNumber") & " - " & extension.Value("ns1:name")

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  bOAuth_Click")
        Resume Next
    End Sub

    ''' <summary>
    ''' Same request and parse steps as DoOAuthRequest, used for the token and SOAP calls of the
    ''' EQU4PSA sign-in.
    ''' </summary>
    Public Function Do4psaRequest(ByVal sUrl As String, ByVal sMethod As String, ByVal sAuth As String, ByVal sContentType As String, ByVal sData As String) As dbPacket
        'Request a strategic OAuth token 
        On Error GoTo errHandler

        ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateRemoteCertificate

        Dim httpRequest As Net.HttpWebRequest = Net.WebRequest.Create(sUrl)

        httpRequest.Method = UCase(sMethod)
        If Len(sAuth) > 0 Then httpRequest.Headers("Authorization") = "Bearer " & sAuth

        Dim bPostData() As Byte = System.Text.Encoding.UTF8.GetBytes(sData)
        httpRequest.ContentType = sContentType
        httpRequest.ContentLength = bPostData.Length

        If httpRequest.Method <> "GET" Then
            Dim reqStream As System.IO.Stream = httpRequest.GetRequestStream()
            If reqStream Is Nothing Then Return New dbPacket
            reqStream.Write(bPostData, 0, bPostData.Length)
            reqStream.Close()
        End If

        Dim httpResponse As System.Net.WebResponse = httpRequest.GetResponse
        If httpResponse Is Nothing Then Return Nothing

        Dim Stream As System.IO.StreamReader = New IO.StreamReader(httpResponse.GetResponseStream)
        Dim ResponseText As String = Stream.ReadToEnd

        Stream.Close()
        httpResponse.Close()

        Dim res As New dbPacket("Response")
        If sContentType = "text/xml" Then
            res = UCDatabase.StringToPacket(ResponseText)
        Else
            ParseJson(ResponseText, "", res)
        End If

        Return res

errHandler:
        Common.DealError(Err.Description & " @ GetRequest")
        Resume Next
    End Function

    ''' <summary>
    ''' Accepts a server certificate only when no SSL policy error was reported.
    ''' </summary>
    Public Shared Function ValidateRemoteCertificate(ByVal sender As Object, ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Scans JSON text by hand and stores values in xEvent under backslash paths below sParent,
    ''' recursing for objects and arrays. Array items get their index from 1 appended to the name,
    ''' and repeated names get a number suffix.
    ''' </summary>
    Public Sub ParseJson(ByVal sText As String, ByVal sParent As String, ByVal xEvent As dbPacket)
        'Parse JSON text and convert to dbPacket
        'Ex: for a packet XML:Toto.Titi.0="TAT" do ParseJson("toto:{titi:['tat','tit','tot']}","XML",xEvent)
        On Error GoTo errHandler

        Dim t1 As Integer
        Dim sName As String
        Dim sName2 As String
        Dim sText2 As String
        Dim sText3 As String = ""

        If xEvent Is Nothing Then xEvent = New dbPacket

        ' A top-level array is unwrapped by dropping its first and last characters.
        If Microsoft.VisualBasic.Left(sText, 1) = "[" Then sText = Mid(sText, 2, Len(sText) - 2)

        'dbPacket.Value(Toto.Titi.Av=Val)=Seg, dbPacket.Value(Toto.Titi2.Av=Val)=Seg2
        'JSON LoopThrough: Toto:{Titi:{Av:Val,Av2:Cal}},{Titi2:{Av:Seg,Av2:Seg2}}

        Do While Len(sText) > 0
            ' The name is the text from the second character up to the first colon, with quotes
            ' removed. Example: {"a":1} gives a, leaving 1} to be read as the value.
            sName = Trim(Replace(Mid(sText, 2, InStr(sText & ":", ":") - 2), """", ""))
            sText = Mid(sText, InStr(sText & ":", ":") + 1)

            If Microsoft.VisualBasic.Left(sText, 1) = "{" Then
                'sName = text before ":{" and sText = text after "{"
                sText2 = "" : t1 = 0 'text between first "{" and last "}"

                ' Copies the object up to its matching closing brace by counting brace depth.
                Do While Len(sText) > 0
                    If Microsoft.VisualBasic.Left(sText, 1) = "{" Then
                        t1 = t1 + 1
                    ElseIf Microsoft.VisualBasic.Left(sText, 1) = "}" Then
                        t1 = t1 - 1
                    End If

                    sText2 = sText2 & Microsoft.VisualBasic.Left(sText, 1)
                    sText = Mid(sText, 2)
                    If t1 = 0 Then Exit Do
                Loop
                'nested arrays could have "}," or "}]"
                If Microsoft.VisualBasic.Left(sText, 4) = " }, " Then sText = Mid(sText, 5)

                'sText2 = text between "{" and matching "}"
                'sName= text before ":{"

                'manage duplicate subpacket
                t1 = 1
                sName2 = sName
                ' Sibling objects with the same name are stored as name, name2 and upward; the
                ' base name and suffixes up to 10 are checked, and suffix 11 is used when all of
                ' those exist.
                Do Until t1 > 10
                    If Not xEvent.HasSubPacket(sParent & "\" & sName) Then Exit Do
                    t1 = t1 + 1
                    sName = sName2 & CStr(t1)
                Loop
                ' The empty subpacket is created first so the recursive call writes the object's
                ' members beneath it.
                xEvent.SubPacket(sParent & "\" & sName, True) = New dbPacket
                ParseJson(sText2, sParent & "\" & sName, xEvent)


            ElseIf Microsoft.VisualBasic.Left(sText, 1) = "[" Then

                'sName = text before previous ":[" and sText = text after "["
                sText2 = "" : t1 = 0 'text between first "[" and last "]"

                Do While Len(sText) > 0
                    If Microsoft.VisualBasic.Left(sText, 1) = "[" Then
                        t1 = t1 + 1
                    ElseIf Microsoft.VisualBasic.Left(sText, 1) = "]" Then
                        t1 = t1 - 1
                    End If

                    sText2 = sText2 & Microsoft.VisualBasic.Left(sText, 1)
                    sText = Mid(sText, 2)
                    If t1 = 0 Then Exit Do
                Loop

                'sText2 = text between first "[" and last "]"
                sText2 = Trim(Mid(sText2, 2, Len(sText2) - 2))
                Dim t2 As Integer = 1
                Dim sText4 As String = ""

                Dim sSeparator As String = Microsoft.VisualBasic.Left(sText2, 1)
                Dim sPair As String = IIf(sSeparator = "{", "}", """")

                ' Splits items at depth zero, at most 500 of them, and parses each as
                ' sParent\name<index>. For strings the separator becomes ### after the opening
                ' quote, so the closing quote is counted as the pair.
                Do While Len(sText2) > 0 And t2 <= 500
                    'nested levels are not evaluated
                    If Microsoft.VisualBasic.Left(sText2, 1) = sSeparator Then
                        t1 = t1 + 1
                        If sSeparator = """" Then sSeparator = "###"
                    ElseIf Microsoft.VisualBasic.Left(sText2, 1) = sPair Then
                        t1 = t1 - 1
                    End If
                    sText4 = sText4 & Microsoft.VisualBasic.Left(sText2, 1)
                    sText2 = Mid(sText2, 2)
                    If t1 = 0 Then
                        'array not embedded :{[{}]}
                        ParseJson(sText4, sParent & "\" & sName & CStr(t2), xEvent)
                        sText4 = ""
                        If sPair = """" Then sSeparator = """"
                        If Microsoft.VisualBasic.Left(sText2, 1) = "," Then sText2 = Mid(sText2, 2)
                        t2 = t2 + 1
                    End If
                Loop

            ElseIf Len(sName) > 0 And Len(sText) = 0 And Len(sParent) > 0 Then
                'get parent array       
                If xEvent.HasValue(sParent & sText3) Then
                    ' A bare string item arrives with no value text and is stored at the parent
                    ' path itself, so "tat" as the first item of titi becomes the value at titi1;
                    ' a repeat of that path gets suffix 2, then 3 and so on.
                    sText3 = IIf(Val(sText3) = 0, "2", Val(sText3) + 1 & "")
                End If
                xEvent.Value(sParent & sText3) = sName

            Else
                'value
                t1 = Math.Min(InStr(sText & ",", ","), InStr(sText & "}", "}"))
                ' The value ends at the next comma or closing brace, or for a quoted value just
                ' after its closing quote. Example: for 1} the brace at 2 ends it, giving 1, and
                ' the remaining text is empty.
                If Microsoft.VisualBasic.Left(LTrim(sText), 1) = """" Then t1 = InStr(InStr(sText, """") + 1, sText & """", """") + 1
                sText2 = Trim(Replace(Microsoft.VisualBasic.Left(sText, t1 - 1), """", ""))
                sText = Mid(sText, InStr(Mid(sText, t1) & ",", ",") + t1)

                ' A path that already holds a value gets a suffix, 2 then 3, so repeated values
                ' are kept.
                If xEvent.HasValue(sParent & "\" & sName & sText3) Then
                    sText3 = IIf(Val(sText3) = 0, "2", Val(sText3) + 1 & "")
                End If
                xEvent.Value(sParent & "\" & sName & sText3) = sText2

            End If
        Loop

        Exit Sub
errHandler:
        Common.DealError(Err.Description & "  @  ParseJson")
        Resume Next

    End Sub


End Class
