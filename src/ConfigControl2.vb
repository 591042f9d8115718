' Loads a device configuration packet into the form's fields and writes the edits back. SetValues
' fills the method, server, directory-mode and location controls from the packet, branding texts
' and command-line switches, and GetValues reads them back into the packet it stored, with keys
' that depend on the selected method. Country and area lists come from Areas.lib beside the
' executable through the OLE DB connection that InitLocation opens; each country change queues a
' deferred reload of that country's areas. The sign-in button exchanges an OAuth code through
' DoOAuthRequest, and ParseJson flattens JSON replies into dbPacket paths. m_Device must be
' assigned before SetValues or GetValues runs, since both read its branding on nearly every step.
Imports UCClient

Public Class ConfigControl2

#Region "Class and delegates"

    ''' <summary>
    ''' One country or area entry held in locCountry or locArea, which show its ToString. For a
    ''' country, Prefix is its StdAccess value unless that is "1". For an area, Code is the country
    ''' Prefix followed by the area code with the country code's length cut from its front.
    ''' </summary>
    Public Class clsLocation
        Public Id As Integer
        Public Code As String
        Public Name As String
        Public Prefix As String
        Public InternationalAccess As String
        Public StdAccess As String
        Public Overrides Function ToString() As String
            ' Code "12" and Name "North" give "12 - North"; an empty Code gives just the name,
            ' with no dash.
            Return Code & IIf(Len(Code) > 0, " - ", "") & Name
        End Function
    End Class

    ''' <summary>
    ''' Signature used with BeginInvoke so the area reload runs after the country selection event
    ''' has returned.
    ''' </summary>
    Public Delegate Sub Delegate_locCountry_SelectedValueChanged2()

#End Region


#Region "Private and Public declarations"

    ''' <summary>
    ''' Must be set before SetValues or GetValues is called, because almost every branch of both
    ''' reads m_Device.m_Branding2.
    ''' </summary>
    Public m_Device As Device = Nothing
    ''' <summary>
    ''' SetValues replaces this with the caller's packet, or with a new one when it gets Nothing,
    ''' and GetValues writes into it and returns it.
    ''' </summary>
    Dim m_Config As New dbPacket

    ''' <summary>
    ''' gLocPath ends with a backslash so that "Areas.lib" can be appended; gLocConn is opened by
    ''' InitLocation and reused by the country-change handler for its area queries.
    ''' </summary>
    Dim gLocPath As String
    Dim gLocConn As OleDb.OleDbConnection

    ''' <summary>
    ''' Country id and access codes of the chosen country. GetValues refreshes them when a country
    ''' is selected and writes them on every call, so with no selection they keep their last values.
    ''' </summary>
    Dim m_CountryId As Integer = 0
    Dim m_IntAccess As String = ""
    Dim m_StdAccess As String = ""

    ''' <summary>
    ''' True only while SetValues fills the two text boxes, so that txtPassword_TextChanged ignores
    ''' the loaded values.
    ''' </summary>
    Dim bIgnoreChange As Boolean = False
    ''' <summary>
    ''' Set by SetValues when branding UseCloudContacts is "choose" in any case. cmbDirectoryMode
    ''' then offers the personal and shared directories, and GetValues saves its choice as
    ''' UseCloudContacts instead of DirectoryMode.
    ''' </summary>
    Dim bContactsMode As Boolean = False
    ''' <summary>
    ''' Checked every tenth row in InitLocation_old's area loop, where it ends the load early.
    ''' </summary>
    Dim m_Quit As Boolean = False

#End Region


    ''' <summary>
    ''' Returns m_Config after copying the form into it: the password, method-specific user, device
    ''' and client keys, directory mode, server addresses with the lab prefix handled, location,
    ''' licence mode and softphone. An error goes to DealError, and Resume Next carries on with the
    ''' following statement, so a failing step leaves its keys as they were and does not stop the
    ''' rest.
    ''' </summary>
    Public Function GetValues() As dbPacket

        On Error GoTo ErrorHandler
        ' The handler sits above the body, so this jump skips it; control reaches ErrorHandler
        ' only through On Error.
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & " @ welvaVia.ConfigControl_GetValues")
        Resume Next

Proceed:
        ' Id is the upper-case method code SetValues gave each item, such as "EQUBROADSOFT2". The
        ' access is late-bound, so with no item selected it raises, sMethod stays empty, and the
        ' Select below takes Case Else.
        Dim sMethod As String = cmbMethod.SelectedItem.Id

        ' The password is re-encoded from the trimmed box for every method.
        m_Config.Value("Password", True) = EncodeText(Trim(txtPassword.Text))
        ' With licensing SERVICECHECK, which is also the default, a non-empty branding Serial is
        ' copied into the device's registry key.
        If m_Device.m_Branding2.GetText("Licensing", "SERVICECHECK") = "SERVICECHECK" Then
            Dim sSerial As String = m_Device.m_Branding2.GetText("Serial", "")
            If Len(sSerial) > 0 Then
                Dim sReg As String = m_Device.RegistryKey()
                My.Computer.Registry.SetValue(sReg, "Serial", sSerial)
            End If
        End If

        Select Case sMethod
            Case "EQUBROADSOFT", "EQUBROADSOFT2", "EQUBROADSOFT3"
                ' With WEBEXLOGIN branding, User becomes "tag/text" from the sign-in label: the id
                ' that bOAuth_Click put in lOAuth.Tag, then the display text. SetValues splits it
                ' again at the first "/".
                If IsTrue(m_Device.m_Branding2.GetText("WEBEXLOGIN", "")) Then
                    m_Config.Value("User", True) = lOAuth.Tag & "/" & lOAuth.Text
                    m_Config.Value("Device", True) = ""
                    m_Config.Value("ClientId") = Trim(txtClientId.Text)
                    m_Config.Value("ClientSecret") = EncodeText(Trim(txtSecret.Text))
                Else
                    m_Config.Value("User", True) = Trim(txtDevice.Text)
                    m_Config.Value("Device", True) = ""
                End If
            Case "EQUNETSAPIENS"
                txtDevice.Text = Trim(txtDevice.Text)
                m_Config.Value("User", True) = txtDevice.Text
                ' Device is the user text before the first "@". Appending "@" means InStr always
                ' finds one, so "201@host" gives "201" and "201" stays "201".
                m_Config.Value("Device", True) = Strings.Left(txtDevice.Text, InStr(txtDevice.Text & "@", "@") - 1)
                ' For this method ClientSecret comes from branding, not from a form field.
                m_Config.Value("ClientSecret") = m_Device.m_Branding2.GetText("ClientSecret", "")
            Case "EQUGENBAND", "EQUNUVIA", "EQUPORTAONE", "EQUCSTAXML"
                txtDevice.Text = Trim(txtDevice.Text)
                m_Config.Value("User", True) = txtDevice.Text
                m_Config.Value("Device", True) = Strings.Left(txtDevice.Text, InStr(txtDevice.Text & "@", "@") - 1)
            Case "EQUMETASWITCH"
                txtDevice.Text = Trim(txtDevice.Text)
                m_Config.Value("User", True) = txtDevice.Text
                m_Config.Value("Device", True) = Strings.Left(txtDevice.Text, InStr(txtDevice.Text & "@", "@") - 1)
                ' Paired settings are copied from branding on every save, defaulting to "" and
                ' "0".
                m_Config.Value("PairedDevice") = m_Device.m_Branding2.GetText("PairedDevice", "")
                m_Config.Value("PairedEnabled") = m_Device.m_Branding2.GetText("PairedEnabled", "0")
            Case "EQU4PSA"
                ' Only the label text is stored, with no id or "/" part, unlike the WEBEXLOGIN
                ' branch.
                m_Config.Value("User", True) = lOAuth.Text
                m_Config.Value("Device", True) = ""
                m_Config.Value("ClientId") = Trim(txtClientId.Text)
                m_Config.Value("ClientSecret") = EncodeText(Trim(txtSecret.Text))
            Case "EQUUNIVERSE", "EQUNTA", "EQUFUSION", "EQUAXEOS"
                txtDevice.Text = Trim(txtDevice.Text)
                m_Config.Value("User", True) = txtDevice.Text
                ' Device keeps the whole trimmed text, including any "@" part.
                m_Config.Value("Device") = txtDevice.Text
            Case "EQUSYNERGY", "EQUTELEPO", "EQUTELENCY", "EQUX2COM"
                txtDevice.Text = Trim(txtDevice.Text)
                m_Config.Value("User", True) = txtDevice.Text
                m_Config.Value("Device", True) = ""
            Case "EQURINGCENTRAL"
                txtDevice.Text = Trim(txtDevice.Text)
                m_Config.Value("User", True) = txtDevice.Text
                m_Config.Value("Device") = txtDevice.Text
            Case "DEVBTBC"
                ' Only ShortName is set here; User and Device keep whatever the packet already
                ' held.
                m_Config.Value("ShortName") = "devBTBC.Device"
            Case Else
                ' Methods not listed, EQUBROADSOFT2T among them, store the box as Device and leave
                ' User as it was.
                m_Config.Value("Device", True) = Trim(txtDevice.Text)
        End Select


        ' In contacts mode the combo decides UseCloudContacts ("No" or "Yes") and DirectoryMode
        ' falls back to branding, default "Group". Otherwise the combo decides DirectoryMode and
        ' UseCloudContacts comes from branding, default "No".
        If bContactsMode Then
            If cmbDirectoryMode.SelectedItem IsNot Nothing Then
                m_Config.Value("UseCloudContacts", True) = cmbDirectoryMode.SelectedItem.Id
            End If
            m_Config.Value("DirectoryMode", True) = m_Device.m_Branding2.GetText("DirectoryMode", "Group")

        Else
            If cmbDirectoryMode.SelectedItem IsNot Nothing Then
                m_Config.Value("DirectoryMode", True) = cmbDirectoryMode.SelectedItem.Id
            End If
            m_Config.Value("UseCloudContacts", True) = m_Device.m_Branding2.GetText("UseCloudContacts", "No")
        End If
        ' CommonMode defaults to the DirectoryMode just written unless branding sets it.
        m_Config.Value("CommonMode") = m_Device.m_Branding2.GetText("CommonMode", m_Config.Value("DirectoryMode"))

        ' Server and location keys are written only when the device has a branding object.
        If m_Device.m_Branding IsNot Nothing Then
            ' The selected cmbServer item gives the EWS and XSI addresses. Branding keys
            ' "EWS-<domain>" and "XSI-<domain>" can then replace them, where the domain is taken
            ' from User.
            If Len(m_Device.m_Branding2.GetText("EWS", "")) > 0 Or Len(m_Device.m_Branding2.GetText("XSI", "")) > 0 Then
                Dim user As String = m_Config.Value("User")
                ' "bob@example" gives "example". Without an "@", InStr finds the appended one at
                ' Len+1, so Mid starts past the end and returns "", and the lookups use "EWS-" and
                ' "XSI-".
                user = Mid(user, InStr(user & "@", "@") + 1)
                m_Config.Value("Ip") = cmbServer.SelectedItem("EWS")
                m_Config.Value("Xsi") = cmbServer.SelectedItem("XSI")
                m_Config.Value("XsiPort") = m_Device.m_Branding2.GetText("XSIPORT", "")

                m_Config.Value("Ip") = m_Device.m_Branding2.GetText("EWS-" & user, m_Config.Value("Ip"))
                m_Config.Value("Xsi") = m_Device.m_Branding2.GetText("XSI-" & user, m_Config.Value("Xsi"))
                ' A "LAB:" or "LAB2:" prefix in any case picks the lab server keys, is cut from
                ' User, and is recorded in Lab as "1" or "2". For example, "lab2:bob" gives User
                ' "bob" and Lab "2". The domain lookup above has already run on the prefixed text.
                If UCase(Strings.Left(m_Config.Value("User"), 4)) = "LAB:" Then
                    m_Config.Value("Ip") = m_Device.m_Branding2.GetText("LAB-EWS", m_Config.Value("Ip"))
                    m_Config.Value("Xsi") = m_Device.m_Branding2.GetText("LAB-XSI", m_Config.Value("Xsi"))
                    m_Config.Value("User") = Mid(m_Config.Value("User"), 5)
                    m_Config.Value("Lab") = "1"
                ElseIf UCase(Strings.Left(m_Config.Value("User"), 5)) = "LAB2:" Then
                    m_Config.Value("Ip") = m_Device.m_Branding2.GetText("LAB2-EWS", m_Config.Value("Ip"))
                    m_Config.Value("Xsi") = m_Device.m_Branding2.GetText("LAB2-XSI", m_Config.Value("Xsi"))
                    m_Config.Value("User") = Mid(m_Config.Value("User"), 6)
                    m_Config.Value("Lab") = "2"
                Else
                    m_Config.Value("Lab") = "0"
                End If
            End If

            If locCountry.SelectedItem IsNot Nothing Then
                ' The country code is the combo text up to its first space, so "1 - United States"
                ' gives "1"; the appended space keeps InStr positive for one-word text.
                m_Config.Value("LocationCountry", True) = Mid(locCountry.Text, 1, InStr(locCountry.Text & " ", " ") - 1)
                ' These late-bound clsLocation members are kept in fields for the writes after
                ' this block, which happen on every call.
                m_CountryId = locCountry.SelectedItem.id
                m_IntAccess = locCountry.SelectedItem.InternationalAccess
                m_StdAccess = locCountry.SelectedItem.StdAccess
            Else
                ' With no country selected, the branding Country text is stored as it is and may
                ' be a comma list.
                If Len(m_Device.m_Branding2.GetText("Country", "")) > 0 Then
                    m_Config.Value("LocationCountry") = m_Device.m_Branding2.GetText("Country", "")
                End If
            End If
        End If

        ' Method and Equipment get the same code. SetValues reads Equipment as the list of methods
        ' to offer, so after a save it offers only this one and hides the method panel.
        m_Config.Value("Method") = sMethod
        m_Config.Value("Equipment") = sMethod

        If locArea.SelectedItem IsNot Nothing Then
            m_Config.Value("LocationAreaId", True) = locArea.SelectedItem.Id
            m_Config.Value("LocationArea", True) = Mid(locArea.Text, 1, InStr(locArea.Text & " ", " ") - 1)
        End If
        ' Location is written even with no area selected, taken from whatever the area box shows.
        m_Config.Value("Location", True) = Mid(locArea.Text, 1, InStr(locArea.Text & " ", " ") - 1)
        m_Config.Value("LocationCountryId") = m_CountryId
        m_Config.Value("InternationalAccess") = m_IntAccess
        m_Config.Value("StdAccess") = m_StdAccess

        ' The parent form may lack a cmbmode member. Resume Next then leaves mode as Nothing, and
        ' the normal handler is restored on the next statement.
        On Error Resume Next
        Dim mode As ComboBox = CObj(Me.ParentForm).cmbmode


        On Error GoTo ErrorHandler
        If mode IsNot Nothing Then
            If mode.SelectedItem IsNot Nothing Then
                m_Config.Value("LicenseRequired") = mode.SelectedItem.Id
            End If
        End If

        ' A checked softphone sets ShortName to devSip.Device, replacing the DEVBTBC value set
        ' above.
        m_Config.Value("Softphone") = IIf(chkSoftphone.Checked, "1", "0")
        If chkSoftphone.Checked Then
            m_Config.Value("ShortName") = "devSip.Device"
        End If

        Return m_Config

    End Function

    ''' <summary>
    ''' Fills the form from a packet in a set order: text boxes while bIgnoreChange is on, the
    ''' method combo from Equipment, servers, directory mode, directory-service overrides, location,
    ''' then the licence mode. A Nothing packet is replaced by an empty one, so every key falls back
    ''' to its default.
    ''' </summary>
    Public Sub SetValues(_Config As dbPacket)

        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & " @ welvaVia.ConfigControl_SetValues")
        Resume Next

Proceed:
        If m_Translate IsNot Nothing Then
            m_Translate.TranslateComponent(Me)
        End If
        PLabel.Text = m_Device.QT("&Password:", True, "", "")
        m_Config = _Config
        If m_Config Is Nothing Then
            m_Config = New dbPacket
        End If

        bIgnoreChange = True
        txtPassword.Text = DecodeText(m_Config.Value("Password"))
        Dim sLab As String = ""
        ' Lab "1" or "2" becomes the "LAB:" or "LAB2:" prefix that GetValues cut off, so the user
        ' sees and saves the same text again.
        If Val(m_Config.Value("Lab")) = 1 Then
            sLab = "LAB:"
        End If
        If Val(m_Config.Value("Lab")) = 2 Then
            sLab = "LAB2:"
        End If
        txtDevice.Text = sLab & m_Config.Value("User")
        chkSoftphone.Text = QT("Use so&ftphone", False, "", "") & " " & QT("(requires restart)", False, "", "")
        chkSoftphone.Checked = IsTrue(m_Config.Value("Softphone"))
        ' Branding Softphone decides visibility; when it is unset, the box shows only if sip32.dll
        ' exists. A "-sip" switch anywhere on the command line, in any case, forces it visible.
        chkSoftphone.Visible = IsTrue(m_Device.m_Branding2.GetText("Softphone", IIf(Exist("sip32.dll"), "1", "0")))
        If InStr(Command$(), "-sip", CompareMethod.Text) <> 0 Then
            chkSoftphone.Visible = True
        End If
        bIgnoreChange = False

        ' EWS and XSI branding are ";"-separated lists, paired by position to build the server
        ' combo below.
        Dim ews() As String = m_Device.m_Branding2.GetText("EWS", "").Split(";")
        Dim xsi() As String = m_Device.m_Branding2.GetText("XSI", "").Split(";")

        Dim sMode As String = m_Device.m_Branding2.GetText("DirectoryMode", "")
        bContactsMode = (UCase(m_Device.m_Branding2.GetText("UseCloudContacts", "NO")) = "CHOOSE")

        linkForgotten.Tag = m_Device.m_Branding2.GetText("ForgotPasswordUrl", "")
        ' The link is shown only when branding gives a URL, and is aligned to pnlBasic's right
        ' edge.
        linkForgotten.Visible = (Len(linkForgotten.Tag) > 0)
        linkForgotten.Left = pnlBasic.Right - linkForgotten.Width

        Dim sEquipment As String = m_Config.Value("Equipment", "")
        ' An empty Equipment offers the default set of five method codes.
        If Len(sEquipment) = 0 Then
            sEquipment = "EQUBROADSOFT,EQUBROADSOFT2,EQUBROADSOFT2T,EQUBROADSOFT3,DEVBTBC"
        End If

        Dim sText As String
        Dim pMethod As dbPacket
        Dim pItem As dbPacket

        Dim lItm As String() = sEquipment.Split(",")
        ' Each known code gets a display text, and unknown codes are skipped. EQUBROADSOFT and
        ' DEVBTBC are left out when the packet's Operator flag is true. Codes that set sMode to
        ' "AUTO" later lock and hide the directory mode combo, outside contacts mode.
        For Each sItem As String In lItm
            Select Case UCase(sItem)
                Case "EQUBROADSOFT"
                    sText = "OCI protocol"
                    If IsTrue(m_Config.Value("Operator")) Then
                        Continue For
                    End If
                Case "EQUBROADSOFT2"
                    sText = "CTI protocol"
                Case "EQUBROADSOFT2T"
                    sText = "CTI-TLS protocol"
                Case "EQUBROADSOFT3"
                    sText = "HTTP(S) protocol"
                    If IsTrue(m_Device.m_Branding2.GetText("WEBEXLOGIN", "")) Then
                        Dim sUser As String = m_Config.Value("User", "")
                        ' A stored "tag/text" user is split at the first "/": "abc/Jane - 100"
                        ' gives Tag "abc" and Text "Jane - 100". With no "/", Tag gets the whole
                        ' value and Text is "".
                        lOAuth.Tag = Strings.Left(sUser, InStr(sUser & "/", "/") - 1)
                        lOAuth.Text = Mid(sUser, InStr(sUser & "/", "/") + 1)
                    End If
                Case "EQUGENBAND"
                    sText = "uaCSTA protocol"
                    sMode = "AUTO"
                Case "EQUNUVIA"
                    sText = "SPiDR API"
                    sMode = "AUTO"
                Case "EQUMETASWITCH"
                    sText = "EAS"
                    sMode = "AUTO"
                Case "EQUNETSAPIENS"
                    sText = "SNAPsolution"
                    sMode = "AUTO"
                Case "EQU4PSA"
                    sText = "VoipNow"
                    lOAuth.Text = m_Config.Value("User", QT("(None)", False, "", ""))
                Case "EQUPORTAONE"
                    sText = "JSON-RPC"
                    sMode = "AUTO"
                Case "EQUUNIVERSE"
                    sText = "Universe"
                    sMode = "AUTO"
                Case "EQUTELENCY"
                    sText = "REST API"
                    sMode = "AUTO"
                Case "EQUFUSION"
                    sText = "Swagger API"
                    sMode = "AUTO"
                Case "EQUAXEOS"
                    sText = "PBX API"
                    sMode = "AUTO"
                Case "EQUSYNERGY"
                    sText = "Websocket API"
                    sMode = "AUTO"
                Case "DEVBTBC"
                    sText = "UC One"
                    sText = m_Device.m_Branding2.GetText("UcOneName", sText)
                    If IsTrue(m_Config.Value("Operator")) Then
                        Continue For
                    End If
                Case "EQUTELEPO"
                    sText = "Web API"
                    sMode = "AUTO"
                Case "EQUX2COM"
                    sText = "Web API"
                    sMode = "AUTO"
                Case Else
                    Continue For
            End Select
            ' When branding ApiName is set, it replaces the text of every method added.
            sText = m_Device.m_Branding2.GetText("ApiName", sText)
            pMethod = New dbPacket
            pMethod.ToStringName = "Name"
            pMethod.Value("Id") = UCase(sItem)
            pMethod.Value("Name") = QT(sText, False, "", "")
            cmbMethod.Items.Add(pMethod)
        Next

        If cmbMethod.Items.Count = 0 Then
            pnlMethod.Visible = False

        Else
            ' Selects by Method, passing Equipment as the fallback. If no item matches, a
            ' non-empty Method is added as an extra item named by its own code and selected;
            ' otherwise the first item is chosen.
            SetComboId(cmbMethod, UCase(m_Config.Value("Method", m_Config.Value("Equipment"))))
            If cmbMethod.SelectedIndex = -1 Then
                If Len(m_Config.Value("Method")) > 0 Then
                    pMethod = New dbPacket
                    pMethod.ToStringName = "Name"
                    pMethod.Value("Id") = UCase(m_Config.Value("Method"))
                    pMethod.Value("Name") = m_Config.Value("Method")
                    cmbMethod.Items.Add(pMethod)
                    cmbMethod.SelectedIndex = cmbMethod.Items.Count - 1
                Else
                    cmbMethod.SelectedIndex = 0
                End If
            End If
            ' A single method is selected, locked and hidden, since there is nothing to choose.
            If cmbMethod.Items.Count = 1 Then
                cmbMethod.SelectedIndex = 0
                cmbMethod.Enabled = False
                pnlMethod.Visible = False
            End If
        End If

        cmbServer.Items.Clear()
        For i As Integer = 1 To Math.Min(ews.Length, xsi.Length)
            pItem = New dbPacket
            pItem.ToStringName = "Name"
            If InStr(ews(i - 1), "=") > 0 Then
                pItem.Value("Id") = Mid(ews(i - 1), InStr(ews(i - 1) & "=", "=") + 1)
                pItem.Value("EWS") = pItem.Value("Id")
                pItem.Value("Name") = QT(Strings.Left(ews(i - 1), InStr(ews(i - 1) & "=", "=") - 1), False, "", "")
            Else
                pItem.Value("Id") = ews(i - 1)
                pItem.Value("EWS") = ews(i - 1)
                pItem.Value("Name") = ews(i - 1)
            End If
            pItem.Value("XSI") = xsi(i - 1)
            cmbServer.Items.Add(pItem)
        Next
        ' The stored IP picks the server; otherwise the first item is taken. With no items, Min(0,
        ' -1) gives -1, so nothing is selected. The panel is shown only when there are at least
        ' two servers.
        SetComboId(cmbServer, m_Config.Value("IP", ""))
        If cmbServer.SelectedIndex = -1 Then
            cmbServer.SelectedIndex = Math.Min(0, cmbServer.Items.Count - 1)
        End If
        pnlServer.Visible = (cmbServer.Items.Count > 1)

        ' Contacts mode offers Id "No" for the personal directory and "Yes" for the shared one.
        ' Branding can rename both, and the stored UseCloudContacts selects one, defaulting to the
        ' first.
        If bContactsMode Then
            Dim sPD As String = QT("Personal directory", False, "", "")
            Dim sSD As String = QT("Shared directory", False, "", "")
            sPD = m_Device.m_Branding2.GetText("PersonalDirectoryName", sPD)
            sSD = m_Device.m_Branding2.GetText("SharedDirectoryName", sSD)

            sMode = m_Config.Value("UseCloudContacts", "No")
            cmbDirectoryMode.Items.Clear()
            pItem = New dbPacket("Mode", "Id=No")
            pItem.Value("Name") = sPD
            pItem.ToStringName = "Name"
            cmbDirectoryMode.Items.Add(pItem)
            pItem = New dbPacket("Mode", "Id=Yes")
            pItem.Value("Name") = sSD
            pItem.ToStringName = "Name"
            cmbDirectoryMode.Items.Add(pItem)
            cmbDirectoryMode.Visible = False
            lDirectoryMode.Visible = False
            SetComboId(cmbDirectoryMode, sMode)
            If cmbDirectoryMode.SelectedIndex = -1 Then
                cmbDirectoryMode.SelectedIndex = 0
            End If
            cmbDirectoryMode.Visible = True
            lDirectoryMode.Visible = True

        Else
            ' Outside contacts mode the choices are Group, Enterprise and Auto. "-DirMode="
            ' switches override sMode, and because they are checked in this order, Auto beats
            ' Enterprise, which beats Group.
            cmbDirectoryMode.Items.Clear()
            pItem = New dbPacket("Mode", "Id=Group")
            pItem.Value("Name") = QT("Group", False, "", "")
            pItem.ToStringName = "Name"
            cmbDirectoryMode.Items.Add(pItem)
            pItem = New dbPacket("Mode", "Id=Enterprise")
            pItem.Value("Name") = QT("Enterprise", False, "", "")
            pItem.ToStringName = "Name"
            cmbDirectoryMode.Items.Add(pItem)
            pItem = New dbPacket("Mode", "Id=Auto")
            pItem.Value("Name") = QT("Auto detect", False, "", "")
            pItem.ToStringName = "Name"
            cmbDirectoryMode.Items.Add(pItem)
            If InStr(Command, "-DirMode=Group", CompareMethod.Text) <> 0 Then
                sMode = "GROUP"
            End If
            If InStr(Command, "-DirMode=Enterprise", CompareMethod.Text) <> 0 Then
                sMode = "ENTERPRISE"
            End If
            If InStr(Command, "-DirMode=Auto", CompareMethod.Text) <> 0 Then
                sMode = "AUTO"
            End If

            ' A forced mode from branding DirectoryMode, an "AUTO" method or a switch hides the
            ' combo and selects that id, adding it as an item when missing. The softphone box and
            ' the link move up into the freed row. Without a forced mode, the stored DirectoryMode
            ' is selected, default "Group".
            If Len(sMode) > 0 Then
                cmbDirectoryMode.Visible = False
                lDirectoryMode.Visible = False
                SetComboId(cmbDirectoryMode, sMode)
                If cmbDirectoryMode.SelectedIndex = -1 Then
                    pItem = New dbPacket("Mode", "Id=" & sMode)
                    pItem.Value("Name") = sMode
                    pItem.ToStringName = "Name"
                    cmbDirectoryMode.Items.Add(pItem)
                    SetComboId(cmbDirectoryMode, sMode)
                End If
                chkSoftphone.Top = cmbDirectoryMode.Top + 1
                linkForgotten.Top = cmbDirectoryMode.Top

            Else
                SetComboId(cmbDirectoryMode, m_Config.Value("DirectoryMode", "Group"))
            End If
        End If

        Dim sOEM As String = UCase(m_Config.Value("Equipment"))
        ' The packet password is re-encoded from the box before any "*" placeholder is put there
        ' below.
        m_Config.Value("Password", True) = EncodeText(Trim(txtPassword.Text))
        Select Case sOEM
            Case "EQUBROADSOFT", "EQUBROADSOFT2", "EQUBROADSOFT3"
                ' For these three methods, values from welvaViaGlobal.gAdUser replace the user
                ' name or password and lock the box; the password box then shows only "*".
                If welvaViaGlobal.gAdUser.HasValue("Settings\Machine.Devices.MainDevice.User") Then
                    txtDevice.Enabled = False
                    txtDevice.Text = welvaViaGlobal.gAdUser.Value("Settings\Machine.Devices.MainDevice.User")
                End If
                If welvaViaGlobal.gAdUser.HasValue("Password") Then
                    txtPassword.Enabled = False
                    txtPassword.Text = "*"
                End If
        End Select

        ' SessionOnly shrinks the control to pnlBasic. DeviceLocation branding hides the location
        ' panel unless "-configurelocation" is on the command line. Otherwise the lists are loaded
        ' and a country is selected.
        If IsTrue(m_Config.Value("SessionOnly")) Then
            Me.Height = pnlBasic.Bottom
        ElseIf IsTrue(m_Device.m_Branding2.GetText("DeviceLocation", "0")) And InStr(Command$(), "-configurelocation", CompareMethod.Text) = 0 Then
            pnlLocation.Visible = False
        Else
            InitLocation()
            Dim loc As String
            ' Branding Country locks the country combo: "1" selects id 221, and anything else
            ' selects by the text of its first comma-separated code. Without branding, the stored
            ' LocationCountryId is used, and failing that the text "1 - United States".
            If Len(m_Device.m_Branding2.GetText("Country", "")) > 0 Then
                loc = m_Device.m_Branding2.GetText("Country", "")
                If loc = "1" Then
                    SetComboId(locCountry, 221)
                Else
                    SetComboText(locCountry, Strings.Left(loc, InStr(loc & ",", ",") - 1))
                End If
                locCountry.Enabled = False
            Else
                loc = m_Config.Value("LocationCountryId")
                If Len(loc) > 0 Then
                    SetComboId(locCountry, loc)
                End If
                If locCountry.SelectedIndex = -1 Then
                    SetComboText(locCountry, "1 - United States")
                End If
            End If

            ' The area list is filled by the deferred country handler, which reselects
            ' LocationAreaId itself after loading, so this lookup may find no items yet.
            loc = m_Config.Value("LocationAreaId")
            If Len(loc) > 0 Then
                SetComboId(locArea, loc)
            End If
        End If

        ' Called without a result, so only the registry licence mode is applied.
        SetValuesLic()
    End Sub

    ''' <summary>
    ''' Loads areas for the branding countries in a single pass. Each matching country row
    ''' overwrites the same clsLocation and the country fields, so the last row read decides which
    ''' areas are listed. SetValues calls InitLocation, not this method.
    ''' </summary>
    Sub InitLocation_old()
        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  InitLocation")
        Resume Next

Proceed:
        gLocPath = My.Application.Info.DirectoryPath & "\"

        gLocConn = New OleDb.OleDbConnection
        If Environment.Is64BitProcess Then
            ' A 64-bit process uses the ACE provider and a 32-bit one uses Jet; both open
            ' Areas.lib in the executable's folder.
            gLocConn.ConnectionString = "Provider=Microsoft.Ace.Oledb.12.0;Data source=" & gLocPath & "Areas.lib"
        Else
            gLocConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data source=" & gLocPath & "Areas.lib"
        End If
        gLocConn.Open()

        Dim sLoc As String = m_Device.m_Branding2.GetText("Country", "1")
        Dim sSql As String = ""
        Dim cmd As OleDb.OleDbCommand
        Dim r As OleDb.OleDbDataReader
        Dim loc As clsLocation
        Dim sub_loc As clsLocation

        Dim lLoc As String() = sLoc.Split(",")
        For Each ssLoc As String In lLoc
            ' One "Code=?" is added for each comma-separated code, and the trailing " or " (four
            ' characters) is cut off when the query is built. The parameters follow in the same
            ' order because OLE DB binds "?" by position; "1,44" gives "Code=? or Code=?".
            sSql = sSql & "Code=? or "
        Next

        cmd = New OleDb.OleDbCommand("SELECT * FROM Country where " & Strings.Left(sSql, Len(sSql) - 4), gLocConn)
        For Each ssLoc As String In lLoc
            cmd.Parameters.AddWithValue("?", ssLoc)
        Next
        r = cmd.ExecuteReader
        loc = New clsLocation
        If r IsNot Nothing Then
            Do While r.Read
                loc.Id = r("Id")
                loc.Name = QT("Location:" & r("Name"), False, "", "")
                loc.Code = r("Code") & ""
                ' Prefix is the StdAccess text, except that "1" becomes "".
                loc.Prefix = IIf(r("StdAccess") & "" <> "1", r("StdAccess") & "", "")
                m_CountryId = r("Id")
                m_IntAccess = r("InternationalAccess")
                m_StdAccess = r("StdAccess")
            Loop
        End If

        cmd = New OleDb.OleDbCommand("SELECT Area.* FROM Area inner join Country on Area.CountryId=Country.Id where Country.Id=" & loc.Id & " and not NonGeographic order by Area.Name", gLocConn)
        r = cmd.ExecuteReader

        If r Is Nothing Then Exit Sub
        locArea.Enabled = False
        Dim sBak As String = locArea.Text
        locArea.Text = "..."
        locArea.Text = m_Device.QT("Please wait", False, "", "") & "..."
        locArea.Items.Clear()
        Dim iLoc As Integer
        Do While r.Read
            sub_loc = New clsLocation
            sub_loc.Id = r("Id")
            ' With country Code "12" and Prefix "0", area code "12345" loses its first two
            ' characters and becomes "0345".
            sub_loc.Code = loc.Prefix & Mid(r("Code"), Len(loc.Code) + 1)
            sub_loc.Name = QT("Location:" & r("Name"), False, "", "")
            locArea.Items.Add(sub_loc)
            iLoc = iLoc + 1
            ' Every tenth row it checks m_Quit and pumps window messages so the form keeps
            ' responding during a long load.
            If iLoc Mod 10 = 0 Then
                If m_Quit Then
                    Exit Do
                End If
                Application.DoEvents()
            End If
        Loop
        locArea.Enabled = True
        locArea.Text = sBak

    End Sub

    ''' <summary>
    ''' BeginInvoke queues the reload so that it runs on the UI thread after this selection change
    ''' has finished.
    ''' </summary>
    Private Sub locCountry_SelectedValueChanged(sender As Object, e As EventArgs) Handles locCountry.SelectedValueChanged
        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  locCountry_SelectedValueChanged")
        Resume Next

Proceed:
        Me.BeginInvoke(New Delegate_locCountry_SelectedValueChanged2(AddressOf locCountry_SelectedValueChanged2))
    End Sub

    ''' <summary>
    ''' Reloads locArea for the selected country over gLocConn, which InitLocation must already have
    ''' opened. Both combos are disabled during the load. Afterwards the stored LocationAreaId is
    ''' selected, or else the earlier text is restored, and the first area is taken when none is
    ''' selected. The area controls are hidden when there is at most one area.
    ''' </summary>
    Sub locCountry_SelectedValueChanged2()

        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  locCountry_SelectedValueChanged2")
        Resume Next

Proceed:
        Dim loc As New clsLocation

        loc = locCountry.SelectedItem()
        Dim cmd As OleDb.OleDbCommand
        ' Only areas with NonGeographic false are listed, sorted by name.
        cmd = New OleDb.OleDbCommand("SELECT Area.* FROM Area inner join Country on Area.CountryId=Country.Id where Country.Id=" & loc.Id & " and not NonGeographic order by Area.Name", gLocConn)
        Dim r As OleDb.OleDbDataReader
        r = cmd.ExecuteReader

        If r Is Nothing Then Exit Sub
        locArea.Enabled = False
        locCountry.Enabled = False
        Dim sBak As String = locArea.Text
        locArea.Text = "..."
        locArea.Text = m_Device.QT("Please wait", False, "", "") & "..."
        locArea.Items.Clear()
        Dim iLoc As Integer
        Do While r.Read
            Dim sub_loc As New clsLocation
            sub_loc.Id = r("Id")
            sub_loc.Code = loc.Prefix & Mid(r("Code"), Len(loc.Code) + 1)
            sub_loc.Name = QT("Location:" & r("Name"), False, "", "")
            locArea.Items.Add(sub_loc)
            iLoc = iLoc + 1
            ' Pumping messages every ten rows keeps the form painting, while the disabled combos
            ' block input until the load ends.
            If iLoc Mod 10 = 0 Then Application.DoEvents()
        Loop
        r.Close()
        locCountry.Enabled = True
        locArea.Enabled = True
        ' Runs on every reload, so after a country change the saved area stays selected only if
        ' its id is in the new list.
        Dim loc_area As String = m_Config.Value("LocationAreaId")
        If Len(loc_area) > 0 Then
            SetComboId(locArea, loc_area)
        End If
        If locArea.SelectedItem Is Nothing Then
            locArea.Text = sBak
        End If
        If locArea.Items.Count > 0 Then
            If locArea.SelectedIndex = -1 Then
                locArea.SelectedIndex = 0
            End If
        End If
        ' With one area or none there is nothing to choose, so the combo and its label are hidden.
        locArea.Visible = (locArea.Items.Count > 1)
        lLocArea.Visible = (locArea.Items.Count > 1)

    End Sub

    ''' <summary>
    ''' Opens a fresh connection, closing any earlier one, and fills locCountry with the branding
    ''' country codes (default "1") sorted by name. It then selects the stored LocationCountryId, or
    ''' id 221 when the codes are just "1", or else the first code by text; that selection raises
    ''' the change event that loads the areas.
    ''' </summary>
    Sub InitLocation()
        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  InitLocation")
        Resume Next

Proceed:
        gLocPath = My.Application.Info.DirectoryPath & "\"

        If gLocConn IsNot Nothing Then gLocConn.Close()
        gLocConn = New OleDb.OleDbConnection
        If Environment.Is64BitProcess Then
            gLocConn.ConnectionString = "Provider=Microsoft.Ace.Oledb.12.0;Data source=" & gLocPath & "Areas.lib"
        Else
            gLocConn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data source=" & gLocPath & "Areas.lib"
        End If
        gLocConn.Open()

        Dim sLoc As String = m_Device.m_Branding2.GetText("Country", "1")
        Dim sSql As String = ""
        Dim cmd As OleDb.OleDbCommand
        Dim r As OleDb.OleDbDataReader
        Dim loc As clsLocation

        Dim lLoc As String() = sLoc.Split(",")
        For Each ssLoc As String In lLoc
            sSql = sSql & "Code=? or "
        Next
        ' With a single code the country combo becomes a drop-down list, so no other text can be
        ' typed.
        If InStr(sLoc, ",") = 0 Then
            locCountry.DropDownStyle = ComboBoxStyle.DropDownList
        End If

        cmd = New OleDb.OleDbCommand("SELECT * FROM Country where " & Strings.Left(sSql, Len(sSql) - 4) & " order by name", gLocConn)
        For Each ssLoc As String In lLoc
            cmd.Parameters.AddWithValue("?", ssLoc)
        Next
        r = cmd.ExecuteReader
        If r IsNot Nothing Then
            Do While r.Read
                loc = New clsLocation
                loc.Id = r("Id")
                loc.Name = r("Name") & ""
                loc.Code = r("Code") & ""
                loc.Prefix = IIf(r("StdAccess") & "" <> "1", r("StdAccess") & "", "")
                locCountry.Items.Add(loc)
            Loop
            r.Close()
        End If
        ' Val turns an empty id into 0, so only a positive stored id counts.
        If Val(m_Config.Value("LocationCountryId")) > 0 Then
            SetComboId(locCountry, Val(m_Config.Value("LocationCountryId")))
        ElseIf sLoc = "1" Then
            SetComboId(locCountry, 221)
        Else
            SetComboText(locCountry, Strings.Left(sLoc, InStr(sLoc & ",", ",") - 1))
        End If

    End Sub

    Private Sub txtPassword_TextChanged(sender As Object, e As EventArgs) Handles txtPassword.TextChanged, txtDevice.TextChanged

        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  txtPassword_TextChanged")
        Resume Next

Proceed:
        ' This handles both boxes. Any text that differs from the stored credentials resets
        ' PasswordFail to "0", unless SetValues is filling them.
        If bIgnoreChange Then Exit Sub
        ' The flag is left alone only when both boxes match the stored password and User; the
        ' empty Then branch stands for that case.
        If txtPassword.Text = DecodeText(Trim(m_Config.Value("Password"))) And txtDevice.Text = m_Config.Value("User") Then
        Else
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\UC", "PasswordFail", "0")
        End If

    End Sub

    ''' <summary>
    ''' Applies an optional licensing result, then the licence mode. From res it stores AddinInclude
    ''' in the registry, maps the short Method names to method codes and fills the credentials. A
    ''' registry Mode then selects and locks the parent form's cmbmode, and an empty Mode unlocks
    ''' it.
    ''' </summary>
    Public Sub SetValuesLic(Optional res As dbResult = Nothing)
        Dim sLicMode As String

        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  SetValuesLic")
        Resume Next

Proceed:
        If res IsNot Nothing Then
            If Len(res.Value("AddinInclude")) > 0 Then
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Classes\Evtavan", "Include", res.Value("AddinInclude"))
            End If
            If Len(res.Value("Method")) > 0 Then
                Select Case res.Value("Method")
                    Case "OCI" : SetComboId(cmbMethod, "equBroadsoft")
                    Case "CTI" : SetComboId(cmbMethod, "equBroadsoft2")
                    Case "CTITLS" : SetComboId(cmbMethod, "equBroadsoft2T")
                    Case "HTTP" : SetComboId(cmbMethod, "equBroadsoft3")
                    Case "BTBC" : SetComboId(cmbMethod, "devBTBC")
                    ' Names that are not listed are used directly as the method id.
                    Case Else : SetComboId(cmbMethod, res.Value("Method"))
                End Select
            End If
            If Len(res.Value("BwUserId")) > 0 Then
                ' bIgnoreChange is off here, so filling a value that differs from the stored
                ' credentials raises TextChanged and resets PasswordFail.
                txtDevice.Text = res.Value("BwUserId")
            End If
            If Len(res.Value("BwPassword")) > 0 Then
                txtPassword.Text = res.Value("BwPassword")
            End If
        End If

        sLicMode = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Classes\Evtavan", "Mode", "")
        On Error Resume Next
        ' Same late-bound lookup as in GetValues: with no cmbmode on the parent form, mode stays
        ' Nothing and the licence mode is skipped.
        Dim mode As ComboBox = CObj(Me.ParentForm).cmbmode

        On Error GoTo ErrorHandler
        If mode IsNot Nothing Then
            If Len(sLicMode) > 0 Then
                SetComboId(mode, sLicMode)
                ' A mode not in the list is added, named by branding "License-<mode>" or by the
                ' mode itself, and then selected.
                If mode.SelectedIndex = -1 Then
                    Dim m As New dbPacket
                    m.Value("Name") = m_Device.m_Branding2.GetText("License-" & sLicMode, sLicMode)
                    m.Value("Id") = sLicMode
                    m.ToStringName = "Name"
                    mode.Items.Add(m)
                    SetComboId(mode, sLicMode)
                End If
                mode.Enabled = False
            Else
                mode.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets up the credential fields for the chosen method. Listed methods restore the user name
    ''' with its lab prefix, then: DEVBTBC clears and locks the user box and enables the password
    ''' unless licensing is WEBSERVICE; WEBEXLOGIN branding or EQU4PSA shows the OAuth panel instead
    ''' of the basic one; the rest enable both boxes. Other methods relabel the box as an extension.
    ''' </summary>
    Private Sub cmbMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMethod.SelectedIndexChanged

        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  cmbMethod_SelectedIndexChanged")
        Resume Next

Proceed:
        Select Case cmbMethod.SelectedItem.id
            Case Is = "EQUBROADSOFT", "EQUBROADSOFT2", "EQUBROADSOFT2T", "EQUBROADSOFT3", "EQUGENBAND", "EQUNUVIA", "EQUPORTAONE", "DEVBTBC", "EQU4PSA", "EQUNETSAPIENS"
                ' Lab "2" gives "LAB2:"; any other Lab value that IsTrue accepts gives "LAB:".
                txtDevice.Text = IIf(Val(m_Config.Value("Lab")) = 2, "LAB2:", IIf(IsTrue(m_Config.Value("Lab")), "LAB:", "")) & m_Config.Value("User")
                If cmbMethod.SelectedItem.id = "DEVBTBC" Then
                    txtDevice.Enabled = False
                    txtDevice.Text = ""
                    txtPassword.Enabled = (m_Device.m_Branding2.GetText("Licensing", "SERVICECHECK") <> "WEBSERVICE")
                ElseIf IsTrue(m_Device.m_Branding2.GetText("WEBEXLOGIN", "")) Or cmbMethod.SelectedItem.id = "EQU4PSA" Then
                    pOauth.Visible = True
                    pnlBasic.Visible = False
                    ' A branding client id or secret wins; otherwise the stored values are shown,
                    ' with the secret decoded.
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


                Else
                    txtDevice.Enabled = True
                    txtPassword.Enabled = True
                End If
                ' The directory mode combo follows the user box's state from the branches above,
                ' set before the directory-service overrides lock it.
                cmbDirectoryMode.Enabled = txtDevice.Enabled
                ELabel.Text = m_Device.QT("&Username:", True, "", "")
                If welvaViaGlobal.gAdUser.HasValue("Settings\Machine.Devices.MainDevice.User") Then
                    txtDevice.Enabled = False
                    txtDevice.Text = welvaViaGlobal.gAdUser.Value("Settings\Machine.Devices.MainDevice.User")
                End If
                If welvaViaGlobal.gAdUser.HasValue("Settings\Machine.Devices.MainDevice.Password") Then
                    txtPassword.Enabled = False
                    txtPassword.Text = "*"
                End If

            Case Else
                ELabel.Text = m_Device.QT("E&xtension:", True, "", "")
        End Select
    End Sub

    Private Sub chkSoftphone_CheckedChanged(sender As Object, e As EventArgs) Handles chkSoftphone.CheckedChanged

        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  chkSoftphone_CheckedChanged")
        Resume Next

Proceed:
        ' ShowAudio is called late-bound on the parent form, with failures going to DealError.
        CObj(Me.ParentForm).ShowAudio(chkSoftphone.Checked)
    End Sub

    Private Sub linkForgotten_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkForgotten.LinkClicked

        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  linkForgotten_LinkClicked")
        Resume Next

Proceed:
        ' Opens the branding URL kept in the link's Tag with the system's default handler.
        Process.Start(linkForgotten.Tag)
    End Sub

    ''' <summary>
    ''' Opens the sign-in dialog with the client id. When it returns a code, the code is exchanged
    ''' for tokens, the encoded access and refresh tokens are stored under the current user, and the
    ''' user's own profile is fetched to show the name and first phone number. An empty code shows
    ''' "(None)".
    ''' </summary>
    Private Sub bOAuth_Click(sender As Object, e As EventArgs) Handles bOAuth.Click

        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  bOAuth_Click")
        Resume Next

Proceed:
        Dim f As New frmOAuth
        f.Url = "https://idbroker.webex.com/idb/oauth2/v1/authorize?client_id=" & txtClientId.Text & "&redirect_uri=https%3A%2F%2Flocalhost.galnotec.net%2Fauth&scope=spark%3Akms%20spark%3Axsi%20spark%3Apeople_read%20spark%2Dadmin%3Aorganizations_read&response_type=code&response_mode=query&nonce=v92zroj622"
        f.ShowDialog()
        Dim sOAuth As String = f.OAuth
        If Len(sOAuth) > 0 Then
            Dim sServer As String = "api.ciscospark.com"
            ' A form-encoded token request. Its redirect_uri repeats the one in the authorize URL,
            ' because OAuth requires them to match.
            Dim sData As String = "grant_type=authorization_code&code=" & sOAuth & "&client_id=" & txtClientId.Text & "&client_secret=" & txtSecret.Text & "&redirect_uri=https%3A%2F%2Flocalhost.galnotec.net%2Fauth"
            Dim res As dbPacket = DoOAuthRequest("https://" & sServer & "/v1/access_token", "POST", "", "application/x-www-form-urlencoded", sData)
            Dim sAccessToken As String = res.Value("access_token")

            ' These go through CurrentUser.SetValue, so the backslash is part of a value name
            ' under the hive's root and is not read as a subkey.
            My.Computer.Registry.CurrentUser.SetValue("Webex\token", EncodeText(res.Value("access_token")))
            My.Computer.Registry.CurrentUser.SetValue("Webex\refresh", EncodeText(res.Value("refresh_token")))

            Dim wc As New System.Net.WebClient
            wc.Headers.Add("Authorization", "Bearer " & sAccessToken)
            Dim user As String = wc.DownloadString("https://" & sServer & "/v1/people/me")
            Dim xEvent As New dbPacket
            ParseJson(user, "", xEvent)
            ' ParseJson numbers array elements from 1, so "phoneNumbers1\value" is the value field
            ' of the first phone number.
            lOAuth.Text = xEvent.Value("DisplayName") & " - " & xEvent.Value("phoneNumbers1\value")
            Dim sId As String = xEvent.Id
            ' Pads to a multiple of four with "=" before Base64 decoding: length 10 gets two, and
            ' length 12 gets none because the outer Mod turns 4 into 0.
            sId = sId & Strings.Left("====", (4 - (Len(sId) Mod 4)) Mod 4)
            sId = System.Text.Encoding.UTF8.GetString(System.Convert.FromBase64String(sId))
            ' Keeps the text after the first "people/", in any case. Without it, InStr finds the
            ' appended marker at the end and the result is "".
            sId = Mid(sId, InStr(sId & "people/", "people/", CompareMethod.Text) + 7)
            lOAuth.Tag = sId

        Else
            lOAuth.Text = QT("(None)", False, "", "")
        End If

    End Sub

    ''' <summary>
    ''' Sends sData with the given method and content type, adding a bearer header when sAuth is
    ''' non-empty, reads the whole reply, and parses it as XML when the request type is "text/xml"
    ''' and as JSON otherwise. Errors go to DealError and execution carries on, so a failure can
    ''' leave an empty or partial packet.
    ''' </summary>
    Public Function DoOAuthRequest(sUrl As String, sMethod As String, sAuth As String, sContentType As String, sData As String) As dbPacket

        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & " @ DoOAuthRequest")
        Resume Next

Proceed:
        ' ServicePointManager is process-wide, so this callback also governs every later HTTPS
        ' request in the process.
        System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ConfigControl2.ValidateRemoteCertificate)
        Dim request As Net.HttpWebRequest = Net.WebRequest.Create(sUrl)
        request.Method = UCase(sMethod)
        If Len(sAuth) > 0 Then
            request.Headers("Authorization") = "Bearer " & sAuth
        End If
        Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(sData)
        request.ContentType = sContentType
        request.ContentLength = bytes.Length
        ' A GET sends no body, though ContentLength is still set from sData.
        If request.Method <> "GET" Then
            Dim stream = request.GetRequestStream()
            If stream Is Nothing Then
                Return New dbPacket
            End If
            stream.Write(bytes, 0, bytes.Length)
            stream.Close()
        End If

        Dim response As Net.WebResponse = request.GetResponse()
        If response Is Nothing Then Return Nothing

        Dim responseStream = New IO.StreamReader(response.GetResponseStream())
        Dim s = responseStream.ReadToEnd()
        responseStream.Close()
        response.Close()

        Dim res As New dbPacket("Response")
        ' The parser is chosen by the request's content type, not by the reply's headers.
        If sContentType = "text/xml" Then
            res = UCDatabase.StringToPacket(s)
        Else
            ParseJson(s, "", res)
        End If

        Return res
    End Function

    Public Shared Function ValidateRemoteCertificate(sender As Object, certificate As System.Security.Cryptography.X509Certificates.X509Certificate, chain As System.Security.Cryptography.X509Certificates.X509Chain, sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        ' A server certificate is accepted only when validation reported no policy errors.
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Flattens JSON text into xEvent. A scalar becomes Value("parent\name"), a nested object
    ''' becomes SubPacket "parent\name" and is parsed into it recursively, and array elements go
    ''' under "parent\name1", "parent\name2" and so on. An absent packet is replaced locally, so the
    ''' caller's reference does not see it.
    ''' </summary>
    Sub ParseJson(sText As String, sParent As String, xEvent As dbPacket)
        On Error GoTo ErrorHandler
        GoTo Proceed

ErrorHandler:
        DealError(Err.Description & "  @  ParseJson")
        Resume Next

Proceed:
        If xEvent Is Nothing Then
            xEvent = New dbPacket
        End If
        Dim tName As String
        Dim tText As String
        Dim l, k As Integer
        Dim tBaseName As String
        Dim tPostFix As String = ""

        If Strings.Left(sText, 1) = "[" Then
            ' Outer brackets are removed, so "[{...}]" becomes "{...}".
            sText = Mid(sText, 2, Len(sText) - 2)
        End If
        Do While Len(sText) > 0
            ' The name runs from the second character, which skips the opening brace, quote or
            ' space, up to the first colon, with its quotes removed; sText then continues after
            ' that colon.
            tName = Trim(Replace(Mid(sText, 2, InStr(sText & ":", ":") - 2), """", ""))
            sText = Mid(sText, InStr(sText & ":", ":") + 1)
            If Strings.Left(sText, 1) = "{" Then
                tText = ""
                l = 0
                ' Copies characters up to the brace that closes the block, counting nesting depth
                ' in l.
                Do While Len(sText) > 0
                    If Strings.Left(sText, 1) = "{" Then
                        l = l + 1
                    ElseIf Strings.Left(sText, 1) = "}" Then
                        l = l - 1
                    End If
                    tText = tText & Strings.Left(sText, 1)
                    sText = Mid(sText, 2)
                    If l = 0 Then Exit Do
                Loop
                ' Skips a " }, " separator that follows the block.
                If Strings.Left(sText, 4) = " }, " Then
                    sText = Mid(sText, 5)
                End If
                k = 1
                tBaseName = tName
                ' A repeated object name tries name2 up to name10. After those, name11 is used
                ' without checking whether it already exists.
                Do Until k > 10
                    If xEvent.HasSubPacket(sParent & "\" & tName) Then
                        k = k + 1
                        tName = tBaseName & k
                    Else
                        Exit Do
                    End If
                Loop
                xEvent.SubPacket(sParent & "\" & tName, True) = New dbPacket
                ParseJson(tText, sParent & "\" & tName, xEvent)

            ElseIf Strings.Left(sText, 1) = "[" Then
                tText = ""
                l = 0
                Do While Len(sText) > 0
                    If Strings.Left(sText, 1) = "[" Then
                        l = l + 1
                    ElseIf Strings.Left(sText, 1) = "]" Then
                        l = l - 1
                    End If
                    tText = tText & Strings.Left(sText, 1)
                    sText = Mid(sText, 2)
                    If l = 0 Then Exit Do
                Loop
                ' The array's outer brackets are removed before its elements are walked.
                tText = Trim(Mid(tText, 2, Len(tText) - 2))

                Dim iLoop As Integer = 1
                Dim s As String = ""
                Dim c As String = Strings.Left(tText, 1)
                ' Array elements are either objects delimited by braces or quoted strings. For
                ' strings the opener becomes "###" after the first quote, so the next quote closes
                ' the element; it is a quote again for the next element.
                Dim d As String = IIf(c = "{", "}", ControlChars.Quote)
                ' Each complete element is parsed recursively under "parent\name" plus its index,
                ' for at most 500 elements. For example, "tags":["a","b"] stores "a" at tags1 and
                ' "b" at tags2.
                Do While Len(tText) > 0 And iLoop <= 500
                    If Strings.Left(tText, 1) = c Then
                        l = l + 1
                        If c = ControlChars.Quote Then c = "###"
                    ElseIf Strings.Left(tText, 1) = d Then
                        l = l - 1
                    End If
                    s = s & Strings.Left(tText, 1)
                    tText = Mid(tText, 2)
                    If l = 0 Then
                        ParseJson(s, sParent & "\" & tName & iLoop, xEvent)
                        s = ""
                        If d = ControlChars.Quote Then c = ControlChars.Quote
                        If Strings.Left(tText, 1) = "," Then
                            tText = Mid(tText, 2)
                        End If
                        iLoop = iLoop + 1
                    End If
                Loop

            ElseIf Len(tName) > 0 And Len(sText) = 0 And Len(sParent) > 0 Then
                If xEvent.HasValue(sParent & tPostFix) Then
                    tPostFix = IIf(Val(tPostFix) = 0, "2", Val(tPostFix) + 1 & "")
                End If
                xEvent.Value(sParent & tPostFix) = tName

            Else
                ' A quoted scalar ends at its closing quote, any other at the first comma or
                ' closing brace, whichever comes first, and its quotes are removed.
                l = Math.Min(InStr(sText & ",", ","), InStr(sText & "}", "}"))
                If Strings.Left(LTrim(sText), 1) = ControlChars.Quote Then l = InStr(InStr(sText, ControlChars.Quote) + 1, sText & ControlChars.Quote, ControlChars.Quote) + 1
                tText = Trim(Replace(Strings.Left(sText, l - 1), """", ""))
                ' Continues after the next comma at or past l. With ` 5, "m": 6` left, l is 3, the
                ' value is "5", and ` "m": 6` remains, its leading space being the character the
                ' name parse skips.
                sText = Mid(sText, InStr(Mid(sText, l) & ",", ",") + l)
                ' A repeated key gets the suffix "2", then "3". tPostFix lives for the whole call,
                ' so later keys at this level keep the last suffix.
                If xEvent.HasValue(sParent & "\" & tName & tPostFix) Then
                    tPostFix = IIf(Val(tPostFix) = 0, "2", Val(tPostFix) + 1 & "")
                End If
                xEvent.Value(sParent & "\" & tName & tPostFix) = tText
            End If
        Loop
    End Sub

End Class
