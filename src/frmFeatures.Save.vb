' Saves the settings edited on the features dialog back to the server when OK is clicked, then
' closes the form. Each tab page whose Tag is "x" is selected in turn, and its controls are turned
' into one or more XSI requests built as XML strings. Every request shares one error string,
' sError, and any text in it at the end is posted as a single device error. Some tabs also update
' local state: a registry value, device properties and device events. The password change is
' checked and sent last, after all tab saves.
Option Strict Off
Option Explicit On

Imports welvaVia.welvaViaGlobal

Partial Friend Class frmFeatures
    Inherits System.Windows.Forms.Form

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        On Error GoTo ErrHandler

        ' Holds the error text for the whole save and is passed to every XsiRequest call; the
        ' password step treats an unchanged value as a successful request.
        Dim sError As String
        sError = ""

        ' The OK result is set first, so the dialog reports OK even when some requests add errors.
        DialogResult = Windows.Forms.DialogResult.OK

        ' When the tab control is disabled, nothing is sent, including the password, but any
        ' existing errors are still posted and the form still closes.
        If (Tabs.Enabled) Then

            ' Each block runs only for a tab whose Tag is "x", so untouched tabs cost no requests;
            ' the same pattern repeats for every tab below.
            If TabPage1.Tag = "x" Then
                Tabs.SelectedIndex = 0
                ' Lets the form repaint so the selected tab is visible while its requests run.
                Application.DoEvents()
                '=== Forward All
                XsiRequest("PUT", "services/CallForwardingAlways", "<?xml version='1.0' encoding='UTF-8'?><CallForwardingAlways xmlns='http://schema.broadsoft.com/xsi'><active>" & LCase(chkForwardAll.Checked.ToString) & "</active>" & "<forwardToPhoneNumber xs:nil='" & LCase((Len(txtForwardAll.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & txtForwardAll.Text & "</forwardToPhoneNumber>" & "</CallForwardingAlways>", sError)

                '=== Forward when busy
                XsiRequest("PUT", "services/CallForwardingBusy", "<?xml version='1.0' encoding='UTF-8'?><CallForwardingBusy xmlns='http://schema.broadsoft.com/xsi'><active>" & LCase(chkForwardBusy.Checked.ToString) & "</active>" & "<forwardToPhoneNumber  xs:nil='" & LCase((Len(txtForwardBusy.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & txtForwardBusy.Text & "</forwardToPhoneNumber>" & "</CallForwardingBusy>", sError)

                '=== Forward if no answer 
                XsiRequest("PUT", "services/CallForwardingNoAnswer", "<?xml version='1.0' encoding='UTF-8'?><CallForwardingNoAnswer xmlns='http://schema.broadsoft.com/xsi'><active>" & LCase(chkForwardNoAns.Checked.ToString) & "</active>" & "<forwardToPhoneNumber xs:nil='" & LCase((Len(txtForwardNoAns.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & txtForwardNoAns.Text & "</forwardToPhoneNumber><numberOfRings>" & txtForwardNoAnsRings.Text & "</numberOfRings>" & "</CallForwardingNoAnswer>", sError)

                '=== Forward if not registered
                XsiRequest("PUT", "services/CallForwardingNotReachable", "<?xml version='1.0' encoding='UTF-8'?><CallForwardingNotReachable xmlns='http://schema.broadsoft.com/xsi'><active>" & LCase(chkForwardUnavail.Checked.ToString) & "</active>" & "<forwardToPhoneNumber xs:nil='" & LCase((Len(txtForwardUnavail.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & txtForwardUnavail.Text & "</forwardToPhoneNumber>" & "</CallForwardingNotReachable>", sError)

            End If
            If TabPage2.Tag = "x" Then
                Tabs.SelectedIndex = 1
                Application.DoEvents()

                ' Only the click-to-dial alerting flag goes in this request; locations are handled
                ' one by one below.
                XsiRequest("PUT", "services/BroadWorksAnywhere", "<?xml version='1.0' encoding='UTF-8'?><BroadWorksAnywhere xmlns='http://schema.broadsoft.com/xsi'>" & "<alertAllLocationsForClickToDialCalls>" & LCase(chkAnywhereAll.Checked.ToString) & "</alertAllLocationsForClickToDialCalls></BroadWorksAnywhere>", sError)

                Dim X As String
                Dim L As String
                ' m_DelLoc is a comma-separated list of numbers to delete, and empty pieces are
                ' skipped; for example ",123," splits into "", "123" and "" and sends one DELETE
                ' for 123.
                For Each L In m_DelLoc.Split(",")
                    If Len(L) = 0 Then Continue For
                    XsiRequest("DELETE", "services/BroadWorksAnywhere/location/" & L, "", sError)
                Next

                ' Grid columns map to location fields as follows: 0 number, 1 active, 2 diversion
                ' inhibitor, 3 answer confirmation, 4 call control and 5 description.
                For Each r As DataGridViewRow In grdAnywhere.Rows
                    ' Comparing each check cell with True turns an unset cell into False, so
                    ' "false" is sent instead of an empty value.
                    X = "<?xml version='1.0' encoding='UTF-8'?><BroadWorksAnywhereLocation xmlns='http://schema.broadsoft.com/xsi'>" & "<phoneNumber>" & r.Cells(0).Value & "</phoneNumber>" & "<active>" & LCase(r.Cells(1).Value = True) & "</active>" & "<broadworksCallControl>" & LCase(r.Cells(4).Value = True) & "</broadworksCallControl>" & "<useDiversionInhibitor>" & LCase(r.Cells(2).Value = True) & "</useDiversionInhibitor>" & "<answerConfirmationRequired>" & LCase(r.Cells(3).Value = True) & "</answerConfirmationRequired>" & "</BroadWorksAnywhereLocation>"

                    ' A row with a Tag already exists on the server. If its number has been
                    ' cleared, the location is deleted under the number kept in the Tag.
                    If Len(r.Cells(0).Value & "") = 0 AndAlso Not r.Tag Is Nothing AndAlso Len(r.Tag("phoneNumber")) > 0 Then
                        XsiRequest("DELETE", "services/BroadWorksAnywhere/location/" & r.Tag("phoneNumber"), "", sError)
                    ElseIf r.Tag IsNot Nothing Then
                        ' An existing row is updated at its original number from the Tag, not at
                        ' the number now in cell 0.
                        XsiRequest("PUT", "services/BroadWorksAnywhere/location/" & r.Tag("phoneNumber"), X, sError)
                    ElseIf Len(r.Cells(0).Value) > 0 Then
                        ' A row with no Tag and a number is new, so it is created with POST; a row
                        ' with no Tag and no number sends nothing.
                        XsiRequest("POST", "services/BroadWorksAnywhere/location/" & r.Cells(0).Value, X, sError)
                    End If

                    ' The description is sent as a second PUT addressed by the number in cell 0,
                    ' after the create or update above.
                    If (Len(r.Cells(0).Value)) > 0 Then
                        If Len(r.Cells(5).Value) = 0 Then
                            ' An empty description is sent as "." instead of an empty element.
                            X = "<?xml version='1.0' encoding='UTF-8'?><BroadWorksAnywhereLocation xmlns='http://schema.broadsoft.com/xsi'><description xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>.</description></BroadWorksAnywhereLocation>"

                        Else
                            ' Only the description is escaped here; the number and flags in X
                            ' above are inserted as they are.
                            X = "<?xml version='1.0' encoding='UTF-8'?><BroadWorksAnywhereLocation xmlns='http://schema.broadsoft.com/xsi'><description xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & System.Security.SecurityElement.Escape(r.Cells(5).Value) & "</description></BroadWorksAnywhereLocation>"

                        End If
                        XsiRequest("PUT", "services/BroadWorksAnywhere/location/" & r.Cells(0).Value, X, sError)
                    End If

                Next r
            End If
            ' This tab saves both server call-center settings and a local configuration packet
            ' that is kept in the registry.
            If TabPage2a.Tag = "x" Then
                Tabs.SelectedIndex = 3
                Application.DoEvents()

                Dim xConfiguration As New UCClient.dbPacket
                Dim xCallCenterId As String = ""
                Dim xLine As String = ""
                xConfiguration.Value("Enabled") = chkAuto.Checked
                xConfiguration.Value("Show") = chkAutoShow.Checked
                ' The second radio button selects "Nearest"; otherwise "Exact" is stored.
                xConfiguration.Value("Match") = IIf(radOutgoingMatch2.Checked, "Nearest", "Exact")

                Dim xOutgoingAs As New UCClient.dbPacket
                ' The loop starts at row 1, so row 0 is never considered. If several rows are
                ' checked, the last one wins. If none is checked, xCallCenterId stays empty and
                ' outgoing calls as call center are turned off.
                For i As Integer = 1 To grdOutgoing.RowCount - 1
                    ' IsTrue is used because the check cell value may be a non-Boolean or unset.
                    If IsTrue(grdOutgoing.Rows(i).Cells(0).Value) Then
                        xCallCenterId = grdOutgoing.Rows(i).Cells(4).Value
                        xLine = grdOutgoing.Rows(i).Cells(2).Value
                        ' The chosen row's Tag packet becomes the OutgoingAs device property
                        ' below; with no checked row, the new empty packet is used.
                        xOutgoingAs = grdOutgoing.Rows(i).Tag

                    End If

                Next

                ' With automatic selection off, the chosen call center is set on the server; with
                ' it on, no CallCenter request is sent.
                If chkAuto.Checked = False Then
                    If Len(xCallCenterId) > 0 Then
                        ' Only "&" is escaped in the line name; the service user id is inserted as
                        ' it is.
                        XsiRequest("PUT", "services/CallCenter", "<?xml version=""1.0"" encoding=""UTF-8""?><CallCenter xmlns=""http://schema.broadsoft.com/xsi""><makeOutgoingCallsAsCallCenter>true</makeOutgoingCallsAsCallCenter><outgoingCallDNIS><serviceUserId>" & xCallCenterId & "</serviceUserId><name>" & Replace(xLine, "&", "&amp;") & "</name></outgoingCallDNIS></CallCenter>", sError)
                    Else
                        XsiRequest("PUT", "services/CallCenter", "<?xml version=""1.0"" encoding=""UTF-8""?><CallCenter xmlns=""http://schema.broadsoft.com/xsi""><makeOutgoingCallsAsCallCenter>false</makeOutgoingCallsAsCallCenter></CallCenter>", sError)
                    End If
                    ' The device property is updated only in manual mode; automatic mode leaves it
                    ' to whatever reacts to the event raised below.
                    m_Device.SetProperty("OutgoingAs", xOutgoingAs)

                Else
                    ' In automatic mode, the checked row's line name is stored as NoMatchId, or an
                    ' empty string if no row is checked.
                    xConfiguration.Value("NoMatchId") = xLine

                End If

                ' The whole packet is saved as XML under HKEY_CURRENT_USER, so it is written in
                ' both modes.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\UC", "OutgoingAs", xConfiguration.OuterXml)

                ' The event and the LocationCheck feature call follow the registry write, so
                ' whatever handles them can read the saved configuration.
                Dim xP As New UCClient.dbPacket("Packet", "Event=OUTGOINGASCHANGE")
                m_Device.RaiseDeviceEvent(xP)
                m_Device.Feature("LocationCheck", "")
            End If
            If TabPage3.Tag = "x" Then
                Tabs.SelectedIndex = 4
                Application.DoEvents()

                ' An empty remote office number is marked nil, the same as the forwarding numbers.
                XsiRequest("PUT", "services/RemoteOffice", "<?xml version='1.0' encoding='UTF-8'?><RemoteOffice xmlns='http://schema.broadsoft.com/xsi'>" & "<active>" & LCase(chkRemote.Checked.ToString) & "</active>" & "<remoteOfficeNumber xs:nil='" & LCase((Len(txtRemote.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & txtRemote.Text & "</remoteOfficeNumber></RemoteOffice>", sError)
            End If

            If TabPage4.Tag = "x" Then
                Tabs.SelectedIndex = 5
                Application.DoEvents()
                ' Two separate requests: one for do-not-disturb and one for calling line ID
                ' blocking.
                XsiRequest("PUT", "services/DoNotDisturb", "<?xml version='1.0' encoding='UTF-8'?><DoNotDisturb xmlns='http://schema.broadsoft.com/xsi'>" & "<active>" & LCase(chkDnd.Checked.ToString) & "</active></DoNotDisturb>", sError)

                XsiRequest("PUT", "services/CallingLineIDDeliveryBlocking", "<?xml version='1.0' encoding='UTF-8'?><CallingLineIDDeliveryBlocking xmlns='http://schema.broadsoft.com/xsi'>" & "<active>" & LCase(chkHideTel.Checked.ToString) & "</active></CallingLineIDDeliveryBlocking>", sError)

            End If

            If TabPage5.Tag = "x" Then
                Tabs.SelectedIndex = 6
                Application.DoEvents()

                ' Each radio pair maps its first button to "Transfer To Voice Mail" and the other
                ' to "Forward". The nil flags use the untrimmed text, and the element content uses
                ' the trimmed text.
                XsiRequest("PUT", "services/commpilotexpress/availableinoffice", "<?xml version='1.0' encoding='UTF-8'?><availableInOffice>" & "<additionalPhoneNumberToRing xs:nil='" & LCase((Len(txtInAlso.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtInAlso.Text) & "</additionalPhoneNumberToRing>" & "<busySetting><action>" & IIf(radInBusy1.Checked, "Transfer To Voice Mail", "Forward") & "</action>" & "<forwardingAddress xs:nil='" & LCase((Len(txtInBusyForward.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtInBusyForward.Text) & "</forwardingAddress></busySetting>" & "<noAnswerSetting><action>" & IIf(radInNoans1.Checked, "Transfer To Voice Mail", "Forward") & "</action>" & "<forwardingAddress xs:nil='" & LCase((Len(txtInNoansForward.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtInNoansForward.Text) & "</forwardingAddress>" & "</noAnswerSetting></availableInOffice>", sError)
            End If

            If TabPage6.Tag = "x" Then
                Tabs.SelectedIndex = 7
                Application.DoEvents()

                ' The sendEmail flag comes from the checkbox; the address is marked nil only when
                ' its box is empty.
                XsiRequest("PUT", "services/commpilotexpress/availableoutofoffice", "<?xml version='1.0' encoding='UTF-8'?><availableOutOfOffice>" & "<incomingCalls>" & "<action>" & IIf(radOut1.Checked, "Transfer To Voice Mail", "Forward") & "</action>" & "<forwardingAddress xs:nil='" & LCase((Len(txtOutForward.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtOutForward.Text) & "</forwardingAddress>" & "</incomingCalls>" & "<incomingCallNotify>" & "<sendEmail>" & LCase(chkOutEmail.Checked) & "</sendEmail>" & "<emailAddress xs:nil='" & LCase((Len(txtOutEmail.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtOutEmail.Text) & "</emailAddress>" & "</incomingCallNotify>" & "</availableOutOfOffice>", sError)
            End If

            If TabPage7.Tag = "x" Then
                Tabs.SelectedIndex = 8
                Application.DoEvents()

                ' The exclusion flag is true when any of the three boxes has text. For example, if
                ' only the second holds "100", the joined length is 3, so the flag is true and
                ' boxes one and three are sent as nil.
                XsiRequest("PUT", "services/commpilotexpress/busy", "<?xml version='1.0' encoding='UTF-8'?><busy>" & "<incomingCalls>" & "<sendCallsToVoiceMailExceptExcludedAddresses>" & LCase((Len(txtBusyExclude1.Text & txtBusyExclude2.Text & txtBusyExclude3.Text) > 0).ToString()) & "</sendCallsToVoiceMailExceptExcludedAddresses>" & "<excludedAddress1 xs:nil='" & LCase((Len(txtBusyExclude1.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtBusyExclude1.Text) & "</excludedAddress1>" & "<excludedAddress2 xs:nil='" & LCase((Len(txtBusyExclude2.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtBusyExclude2.Text) & "</excludedAddress2>" & "<excludedAddress3 xs:nil='" & LCase((Len(txtBusyExclude3.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtBusyExclude3.Text) & "</excludedAddress3>" & "<forwardToAddress xs:nil='" & LCase((Len(txtBusyForward.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtBusyForward.Text) & "</forwardToAddress>" & "</incomingCalls>" & "</busy>", sError)
            End If

            If TabPage8.Tag = "x" Then
                Tabs.SelectedIndex = 9
                Application.DoEvents()

                ' Same layout as the busy request, plus a greeting choice: the first radio button
                ' gives "No Answer", otherwise "Unavailable".
                XsiRequest("PUT", "services/commpilotexpress/unavailable", "<?xml version='1.0' encoding='UTF-8'?><unavailable>" & "<incomingCalls>" & "<sendCallsToVoiceMailExceptExcludedAddresses>" & LCase((Len(txtUnavailExclude1.Text & txtUnavailExclude2.Text & txtUnavailExclude3.Text) > 0).ToString()) & "</sendCallsToVoiceMailExceptExcludedAddresses>" & "<excludedAddress1 xs:nil='" & LCase((Len(txtUnavailExclude1.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtUnavailExclude1.Text) & "</excludedAddress1>" & "<excludedAddress2 xs:nil='" & LCase((Len(txtUnavailExclude2.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtUnavailExclude2.Text) & "</excludedAddress2>" & "<excludedAddress3 xs:nil='" & LCase((Len(txtUnavailExclude3.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtUnavailExclude3.Text) & "</excludedAddress3>" & "<forwardToAddress xs:nil='" & LCase((Len(txtUnavailForward.Text) = 0).ToString()) & "' xmlns:xs='http://www.w3.org/2001/XMLSchema-instance'>" & Trim(txtUnavailForward.Text) & "</forwardToAddress>" & "</incomingCalls>" & "<voiceMailGreeting>" & IIf(radUnavail1.Checked, "No Answer", "Unavailable") & "</voiceMailGreeting>" & "</unavailable>", sError)
            End If

            If TabPage9.Tag = "x" Then
                Tabs.SelectedIndex = 9
                Application.DoEvents()

                ' The expiry combines the date from one picker with the hour, minute and second of
                ' the other, ignoring the date part of the time picker.
                Dim xDate As Date = dtPaUntilDate.Value.Date
                xDate = xDate.AddHours(dtPaUntilTime.Value.Hour)
                xDate = xDate.AddMinutes(dtPaUntilTime.Value.Minute)
                xDate = xDate.AddSeconds(dtPaUntilTime.Value.Second)

                Dim xUntil As String = ""
                If chkPaUntilEnabled.Checked Then
                    ' The "zzz" format adds the local UTC offset; for 14:30:00, the time part
                    ' reads T14:30:00 followed by an offset such as +01:00. The element is left
                    ' out entirely when expiry is disabled.
                    xUntil = "<expirationTime>" & Format(xDate, "yyyy-MM-ddTHH:mm:sszzz") & "</expirationTime>"
                End If

                ' SelectedItem.Id is late-bound; if it raises an error, Resume Next skips this
                ' whole statement, so no PersonalAssistant request is sent.
                XsiRequest("PUT", "services/PersonalAssistant", "<?xml version='1.0' encoding='UTF-8'?><PersonalAssistant xmlns='http://schema.broadsoft.com/xsi'>" & "<presence>" & cmbPaAvailability.SelectedItem.Id & "</presence>" & "<enableExpirationTime>" & LCase(chkPaUntilEnabled.Checked) & "</enableExpirationTime>" & xUntil & "<enableTransferToAttendant>" & LCase(chkPaTransferEnabled.Checked) & "</enableTransferToAttendant><attendantNumber>" & txtPaTo.Text & "</attendantNumber>" & "<ringSplash>" & LCase(chkPaRingSplash.Checked) & "</ringSplash></PersonalAssistant>", sError)

            End If

            ' A password change is tried only when both old and new boxes have text; leaving
            ' either one empty skips the step silently.
            If Len(txtOldPassword.Text) > 0 And Len(txtNewPassword.Text) > 0 Then
                If txtNewPassword.Text = txtNewPassword2.Text Then
                    Tabs.SelectedIndex = 10
                    Application.DoEvents()
                    ' The error text is saved before the request so the code can tell afterwards
                    ' whether this request added an error.
                    Dim sOldError As String = sError

                    XsiRequest("PUT", "profile/password/portal", "<?xml version='1.0' encoding='UTF-8'?><Portal xmlns='http://schema.broadsoft.com/xsi'>" & "<oldPassword>" & System.Security.SecurityElement.Escape(Trim(txtOldPassword.Text)) & "</oldPassword>" & "<newPassword>" & System.Security.SecurityElement.Escape(Trim(txtNewPassword.Text)) & "</newPassword></Portal>", sError)
                    ' Only when no error was added does the stored configuration take the new
                    ' trimmed password, and a NewPassword event carries it to listeners.
                    If sError = sOldError Then
                        Dim c As UCClient.dbPacket = m_Device.GetProperty("Configuration")
                        c.Value("Password") = Trim(txtNewPassword.Text)

                        Dim a As New UCClient.dbPacket
                        a.Value("Event") = "NewPassword"
                        a.Value("Password") = Trim(txtNewPassword.Text)
                        m_Device.RaiseDeviceEvent(a)

                    End If
                Else
                    ' A confirmation mismatch sends no request and adds a translated message, on a
                    ' new line if earlier errors exist.
                    sError = sError & IIf(Len(sError) > 0, vbNewLine, "") & QT("Invalid password", False, "", "")
                End If
            End If

        End If


        ' All collected errors are reported together in one call, after every request has been
        ' tried.
        If Len(sError) > 0 Then m_Device.PostEventError(sError)


        Me.Close()

        Exit Sub
ErrHandler:
        ' The error text includes this method's name for the log. Resume Next then continues with
        ' the statement after the failing one, so later tabs are still saved and the form still
        ' closes.
        DealError(Err.Description & "  @  frmFeatures.OK_Click")
        Resume Next
    End Sub

End Class
