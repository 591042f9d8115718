' Sets up a call-feature settings dialog. The Load handler prepares the captions, the availability
' choices and the controls that depend on partner or license, then builds the per-user base URL
' and authorization header in m_url and m_creds. Only after that does it queue LoadSettings on the
' thread pool. LoadSettings fetches the user's service list and each feature's settings through
' XsiRequest and hands each result to UpdateSettings under a feature key. Cancel closes the dialog
' with a Cancel result.
Partial Friend Class frmFeatures
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the dialog result to Cancel before closing, so the caller that showed the dialog sees a
    ''' cancelled outcome.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click
        On Error GoTo Err_Renamed
        '=========================================================================
        'called when: .cancel.click
        'calls:       none
        'arguments:   sender   is the control that initiated the event
        '             e        event arguments

        DialogResult = DialogResult.Cancel
        Me.Close()

Exit_Renamed:
        Exit Sub
' Any error is reported through DealError with the method name appended, and the handler then
' leaves through Exit_Renamed.
Err_Renamed:
        DealError(Err.Description + "  @  frmFeatures.Cancel_Click")
        Resume Exit_Renamed
    End Sub

    Private Sub frmFeatures_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any error jumps to Err_Renamed, which reports it and leaves the handler. Every later
        ' step is then skipped, including the queueing of LoadSettings.
        On Error GoTo Err_Renamed
        '=========================================================================
        'called when: .load
        'calls:       LoadSettings, ...
        'arguments:   sender   is the control that initiated the event
        '             e        event arguments

        Dim oBranding As UCClient.Interfaces.IBranding

        ' Branding supplies captions, feature flags and the partner id used below; a Nothing value
        ' would fail at the first GetText and end Load through the error handler.
        oBranding = CType(m_Device.GetProperty("Branding"), UCClient.Interfaces.IBranding)

        Me.Icon = System.Drawing.Icon.FromHandle(My.Resources.CallSettings3.GetHicon)

        ' Translation runs first, so the explicit caption assignments that follow replace whatever
        ' it set on those controls.
        m_Translate.TranslateComponent(Me)

        ' The tab control starts disabled, with the listed pages removed, before any settings
        ' arrive from the background load.
        Tabs.Enabled = False
        Tabs.TabPages.Remove(TabPage2)
        Tabs.TabPages.Remove(TabPage2a)
        Tabs.TabPages.Remove(TabPage3)
        Tabs.TabPages.Remove(TabPage4)
        Tabs.TabPages.Remove(TabPage5)
        Tabs.TabPages.Remove(TabPage6)
        Tabs.TabPages.Remove(TabPage7)
        Tabs.TabPages.Remove(TabPage8)
        Tabs.TabPages.Remove(TabPage9)
        Tabs.TabPages.Remove(TabPage10)

        Label1.Text = QT(oBranding.GetText("#FORWARD IMMEDIATE", "Forward &immediate"), True)
        Label6.Text = QT(oBranding.GetText("#FORWARD ON NO ANSWER", "Forward on &no answer"), True)
        Label12.Text = QT(oBranding.GetText("#DND", "Do not &disturb"), True)
        Label15.Text = QT(oBranding.GetText("#Hide Number", "Hide Number"), True)
        ' The DND tab caption joins the branded DND text with the caption already set on Label15,
        ' and the Anywhere tab reuses Label18's caption.
        TabPage4.Text = QT(oBranding.GetText("#DND", "DND"), False) + " / " + Label15.Text
        Label18.Text = QT(oBranding.GetText("#Anywhere", "Anywhere"), True)
        TabPage2.Text = Label18.Text

        lAvailableIn.Text = "CommPilot Express - " + QT("In Office", False)
        lAvailableOut.Text = "CommPilot Express - " + QT("Out Of Office", False)
        lBusy.Text = "CommPilot Express - " + QT("Busy", False)
        lUnavailable.Text = "CommPilot Express - " + QT("Unavailable", False)

        Label8.Text = QT("This allows you to use your home phone, your cell phone, or even a hotel phone as your business phone.", False) _
                             + " " + QT("Incoming calls will be sent to the configured phone.", False) _
                             + " " + QT("Outgoing calls must be made using this application or they will not be billed to your business.", False)

        ' Places the rings box directly after its label so the two read as one line.
        txtForwardNoAnsRings.Left = lForwardNoAnsSecs.Right

        ' Branding HasAvailability defaults to 1; the flag decides whether LoadSettings requests
        ' the four availability profiles.
        m_Availablility = IsTrue(oBranding.GetInteger("HasAvailability", 1))
        cmbPaAvailability.Items.Clear()
        ' Each availability choice keeps its untranslated key in Id, while ToStringName points at
        ' the translated Name field.
        Dim oAvailability As New UCClient.dbPacket("Availability", "Id=None")
        oAvailability.Value("Name") = QT("None", False)
        oAvailability.ToStringName = "Name"
        cmbPaAvailability.Items.Add(oAvailability)
        oAvailability = New UCClient.dbPacket("Availability", "Id=Business Trip")
        oAvailability.Value("Name") = QT("Business trip", False)
        oAvailability.ToStringName = "Name"
        cmbPaAvailability.Items.Add(oAvailability)
        oAvailability = New UCClient.dbPacket("Availability", "Id=Gone for the Day")
        oAvailability.Value("Name") = QT("Gone for the day", False)
        oAvailability.ToStringName = "Name"
        cmbPaAvailability.Items.Add(oAvailability)
        oAvailability = New UCClient.dbPacket("Availability", "Id=Lunch")
        oAvailability.Value("Name") = QT("Lunch", False)
        oAvailability.ToStringName = "Name"
        cmbPaAvailability.Items.Add(oAvailability)
        oAvailability = New UCClient.dbPacket("Availability", "Id=Meeting")
        oAvailability.Value("Name") = QT("Meeting", False)
        oAvailability.ToStringName = "Name"
        cmbPaAvailability.Items.Add(oAvailability)
        oAvailability = New UCClient.dbPacket("Availability", "Id=Out Of Office")
        oAvailability.Value("Name") = QT("Out of the office", False)
        oAvailability.ToStringName = "Name"
        cmbPaAvailability.Items.Add(oAvailability)
        oAvailability = New UCClient.dbPacket("Availability", "Id=Temporarily Out")
        oAvailability.Value("Name") = QT("Temporarily out", False)
        oAvailability.ToStringName = "Name"
        cmbPaAvailability.Items.Add(oAvailability)
        oAvailability = New UCClient.dbPacket("Availability", "Id=Training")
        oAvailability.Value("Name") = QT("Training", False)
        oAvailability.ToStringName = "Name"
        cmbPaAvailability.Items.Add(oAvailability)
        oAvailability = New UCClient.dbPacket("Availability", "Id=Unavailable")
        oAvailability.Value("Name") = QT("Unavailable", False)
        oAvailability.ToStringName = "Name"
        cmbPaAvailability.Items.Add(oAvailability)
        oAvailability = New UCClient.dbPacket("Availability", "Id=Vacation")
        oAvailability.Value("Name") = QT("Vacation", False)
        oAvailability.ToStringName = "Name"
        cmbPaAvailability.Items.Add(oAvailability)

        ' For this partner id, the comparison is made after upper-casing, and it hides the
        ' all-locations option and three location columns.
        If UCase(oBranding.GetText("PartnerId")) = "GAMMA" Then
            lAnywhereAll.Visible = False
            chkAnywhereAll.Visible = False

            colDiversionInhibit.Visible = False
            colAnswerConfirm.Visible = False
            colCallControl.Visible = False
        End If

        ' Without the CRM license, the outgoing text turns into a highlighted notice, with the
        ' license name put in place of <1>.
        If m_Device.HasLicense("CRM") = False Then
            lOutgoingText.BackColor = Color.LemonChiffon
            lOutgoingText.BorderStyle = BorderStyle.FixedSingle
            lOutgoingText.Text = QT("This service requires the user to have a <1> license.", True, m_Device.GetLicenseName("CRM"))
        End If

        ' Puts the checkbox 25 pixels to the right of its label.
        chkAnywhereAll.Left = lAnywhereAll.Right + 25

        Dim oConfiguration As UCClient.dbPacket = CType(m_Device.GetProperty("Configuration"), UCClient.dbPacket)
        Dim user As String = CStr(oConfiguration.Value("User"))
        m_services = CType(m_Device.GetProperty("Services"), UCClient.dbPacket)
        ' m_services is left Nothing here; LoadSettings builds it fresh from the service list.
        m_services = Nothing

        If (Not oConfiguration Is Nothing And Not oBranding Is Nothing) Then
            ' Uses the configuration's Xsi value, falling back to its Ip value.
            m_url = CStr(oConfiguration.Value("Xsi", oConfiguration.Value("Ip")))
            ' The first host test must come before the second, because its text contains the
            ' second one; swapped, the first kind of user would get the second rewrite.
            If InStr(user, "vmlab.velteren.example") > 0 Then
                m_url = Replace(m_url, "xsi.", "xsi1.vmlab.", 1, -1, vbTextCompare)
                m_url = Replace(m_url, "xsp.", "xsi1.vmlab.", 1, -1, vbTextCompare)
                m_url = Replace(m_url, "nl.miverio.xsi-actions", "com.broadsoft.xsi-actions")
            ElseIf InStr(user, "lab.velteren.example") > 0 Then
                m_url = Replace(m_url, "xsp.", "prov.lab.", 1, -1, vbTextCompare)
                m_url = Replace(m_url, "xsi.", "prov.lab.", 1, -1, vbTextCompare)
                m_url = Replace(m_url, "nl.miverio.xsi-actions", "com.broadsoft.xsi-actions")
            End If

            Dim prefix As String = "https://"
            If InStr(m_url, "//") > 0 Then
                prefix = Strings.Left(m_url, InStr(m_url, "//") + 1)
                m_url = Mid(m_url, InStr(m_url, "//") + 2)
            End If

            ' True when m_url has no slash. Example: "xsp.host.example" has length 16, and the
            ' slash appended for the search sits at 17, so the XsiActions branding text is added
            ' as the path.
            If Len(m_url) <= InStr(m_url & "/", "/") Then
                m_url = m_url & "/" & oBranding.GetText("XsiActions", "com.broadsoft.xsi-actions")
            End If

            ' A trailing slash is removed, so the version segment below is joined with a single
            ' slash.
            If Strings.Right(m_url, 1) = "/" Then
                m_url = Strings.Left(m_url, Len(m_url) - 1)
            End If

            ' The user part is cut at its first slash; the slash appended to the search text makes
            ' InStr succeed, so a user with no slash is kept whole. Example: "u1@host/abc" gives
            ' ".../v2.0/user/u1@host/".
            m_url = prefix & m_url & "/v2.0/user/" & Strings.Left(user, InStr(user & "/", "/") - 1) & "/"

            ' The test runs on the finished URL, so it also matches when the text is in the user
            ' part.
            If InStr(m_url, "@eng.lab1") > 0 Then
                m_url = Replace(m_url, "xsp.", "xsp-l.", 1, -1, vbTextCompare)
            End If

            ' Branding WebexLogin picks a bearer token decoded from the current user's registry.
            ' Otherwise a Basic header is built from the base64 UTF-8 bytes of the full user, a
            ' colon and the password.
            If IsTrue(m_Device.m_Branding.GetText("WebexLogin", "0")) Then
                m_creds = "Bearer " + Common.DecodeText(CStr(My.Computer.Registry.CurrentUser.GetValue("Webex\token")))
            Else
                m_creds = "Basic " + Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(user + ":" + oConfiguration.Value("Password").ToString()))
            End If

        End If

        ' The requests run on a thread-pool thread, so the dialog can show without waiting for
        ' them.
        Threading.ThreadPool.QueueUserWorkItem(AddressOf LoadSettings)

Exit_Renamed:
        Exit Sub
Err_Renamed:
        DealError(Err.Description + "  @  frmFeatures.Load")
        Resume Exit_Renamed
    End Sub

    Private Sub LoadSettings(ByVal state As Object)
        On Error GoTo Err_Renamed
        '=========================================================================
        'called when: Threading.ThreadPool.QueueUserWorkItem
        'calls:       ...
        'arguments:   state    not used

        Dim oResponse As UCClient.dbPacket
        Dim zResponse As UCClient.dbPacket
        Dim aService As String
        Dim oSetting As UCClient.dbPacket

        ' Each service name loses its spaces and slashes and becomes a key set to "1". For
        ' example, "Call Forwarding Always" becomes "CallForwardingAlways".
        oResponse = XsiRequest("GET", "services", "", "")

        m_services = New UCClient.dbPacket
        For Each zResponse In oResponse.SubPackets
            aService = Replace(Replace(CStr(zResponse.Value("Name")), " ", ""), "/", "")
            m_services.Value(aService) = "1"
        Next


        ' Each request result goes to UpdateSettings under the feature key that names it, in this
        ' fixed order.
        oResponse = XsiRequest("GET", "services/PersonalAssistant", "", "")
        UpdateSettings("PersonalAssistant", oResponse)

        oResponse = XsiRequest("GET", "services/CallForwardingAlways", "", "")
        UpdateSettings("ForwardAll", oResponse)

        oResponse = XsiRequest("GET", "services/CallForwardingBusy", "", "")
        UpdateSettings("ForwardBusy", oResponse)

        oResponse = XsiRequest("GET", "services/CallForwardingNoAnswer", "", "")
        UpdateSettings("ForwardNoAns", oResponse)

        oResponse = XsiRequest("GET", "services/CallForwardingNotReachable", "", "")
        UpdateSettings("ForwardUnavail", oResponse)


        ' Branding FeatureAnywhere defaults on. Each listed location is fetched on its own by
        ' phone number and merged into its entry, and only then is the whole response handed over.
        If IsTrue(m_Device.m_Branding.GetText("FeatureAnywhere", "1")) Then
            oResponse = XsiRequest("GET", "services/BroadworksAnywhere", "", "")
            For Each oSetting In oResponse.Subpacket("locations").SubPackets
                zResponse = XsiRequest("GET", "services/BroadworksAnywhere/location/" & oSetting.Value("phoneNumber"), "", "")
                oSetting.Merge(zResponse)
            Next
            UpdateSettings("Anywhere", oResponse)
        End If


        Dim Locations As UCClient.dbPacket = CType(m_Device.GetProperty("Outgoings"), UCClient.dbPacket)
        ' Only runs when the branding flag is on and at least one outgoing location exists. A
        ' Nothing response is swapped for an empty packet so the stored configuration and the
        ' locations can be attached.
        If IsTrue(m_Device.m_Branding.GetText("OutgoingAs", "0")) And Not IsNothing(Locations) Then
            If Locations.Count > 0 Then
                oResponse = XsiRequest("GET", "services/CallCenter", "", "")
                If oResponse Is Nothing Then oResponse = New UCClient.dbPacket
                ' The registry value is read as text and parsed into a packet; if the value is
                ' missing, the empty-string default is used.
                oResponse.SubPacket("Configuration") = UCClient.UCDatabase.StringToPacket(CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\UC", "OutgoingAs", "")))
                oResponse.SubPacket("Locations") = Locations
                UpdateSettings("OutgoingAs", oResponse)
            End If
        End If

        oResponse = XsiRequest("GET", "services/RemoteOffice", "", "")
        UpdateSettings("RemoteOffice", oResponse)

        oResponse = XsiRequest("GET", "services/DoNotDisturb", "", "")
        UpdateSettings("Dnd", oResponse)

        oResponse = XsiRequest("GET", "services/CallingLineIDDeliveryBlocking", "", "")
        UpdateSettings("CallingLineIDDeliveryBlocking", oResponse)

        ' Set by the Load handler before this method was queued.
        If m_Availablility Then
            oResponse = XsiRequest("GET", "services/CommPilotExpress/AvailableInOffice", "", "")
            UpdateSettings("InOffice", oResponse)

            oResponse = XsiRequest("GET", "services/CommPilotExpress/AvailableOutOfOffice", "", "")
            UpdateSettings("OutOfOffice", oResponse)

            oResponse = XsiRequest("GET", "services/CommPilotExpress/Busy", "", "")
            UpdateSettings("Busy", oResponse)

            oResponse = XsiRequest("GET", "services/CommPilotExpress/Unavailable", "", "")
            UpdateSettings("Unavailable", oResponse)
        End If


        If IsTrue(m_Device.m_Branding.GetText("FeatureChangePassword", "0")) = True Then
            ' Password needs no request; UpdateSettings gets Nothing for it.
            UpdateSettings("Password", Nothing)
        End If

Exit_Renamed:
        Exit Sub
Err_Renamed:
        DealError(Err.Description + "  @  frmFeatures.LoadSettings")
        ' After reporting, execution continues at the statement after the one that failed, so the
        ' remaining features still get their requests.
        Resume Next
    End Sub

End Class
