' Fills the feature-settings form from server response packets, one setting group per call, and
' fetches those packets over HTTP. UpdateSettings moves itself onto the UI thread, then switches
' on the group name to copy packet values into check boxes, text boxes, grids and radio buttons.
' In most groups it adds a tab page when the response qualifies. The caller-ID blocking and
' Unavailable groups share a ShowTabs block that enables the tab control and clears the tab pages'
' Tags. GetRequest sends a GET to m_url plus the request path, follows one 302 by hand, decodes
' the body and parses it into a packet.
Imports System.Text
Imports System.Net

Partial Friend Class frmFeatures
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Takes a setting-group name and its response packet and may be called from any thread.
	''' </summary>
	Sub UpdateSettings(ByVal sType As String, ByVal xResp As UCClient.dbPacket)

		' Because the handler ends in Resume Next, a failing statement is reported and the
		' following statement still runs, so one bad field does not stop the rest of a group.
		On Error GoTo HandleErr

		If Me.InvokeRequired Then
			' Posts the same arguments back asynchronously and returns at once; the second pass
			' runs on the UI thread, where InvokeRequired is False.
			Me.BeginInvoke(New Delegate_UpdateSettings(AddressOf UpdateSettings), New Object() {sType, xResp})
		Else

			Select Case sType
				Case "ForwardAll"
					' An invalid response only disables the controls; its values are still copied
					' into them below.
					If Not xResp.Valid Then
						chkForwardAll.Enabled = False
						txtForwardAll.Enabled = False
					End If
					chkForwardAll.Checked = IsTrue(xResp.Value("active"))
					txtForwardAll.Text = xResp.Value("forwardToPhoneNumber")

				Case "ForwardBusy"
					If Not xResp.Valid Then
						chkForwardBusy.Enabled = False
						txtForwardBusy.Enabled = False
					End If
					chkForwardBusy.Checked = IsTrue(xResp.Value("active"))
					txtForwardBusy.Text = xResp.Value("forwardToPhoneNumber")

				Case "ForwardNoAns"
					If Not xResp.Valid Then
						chkForwardNoAns.Enabled = False
						txtForwardNoAns.Enabled = False
					End If
					chkForwardNoAns.Checked = IsTrue(xResp.Value("active"))
					txtForwardNoAns.Text = xResp.Value("forwardToPhoneNumber")
					' The no-answer group also carries a ring count.
					txtForwardNoAnsRings.Text = xResp.Value("numberOfRings")

				Case "ForwardUnavail"
					If Not xResp.Valid Then
						chkForwardUnavail.Enabled = False
						txtForwardUnavail.Enabled = False
					End If
					chkForwardUnavail.Checked = IsTrue(xResp.Value("active"))
					txtForwardUnavail.Text = xResp.Value("forwardToPhoneNumber")

				Case "PersonalAssistant"
					chkPaEnabled.Checked = IsTrue(xResp.Value("active"))
					SetComboId(cmbPaAvailability, xResp.Value("presence"))
	
					Dim sDate As DateTime = Nothing
					' Errors from here to the handler reset are ignored silently, so a missing or
					' unconvertible expirationTime, or a value the pickers reject, leaves the
					' pickers as they were.
					On Error Resume Next
					sDate = CType(xResp.Value("expirationTime"), DateTime).ToLocalTime
	
					chkPaUntilEnabled.Checked = IsTrue(xResp.Value("enableExpirationTime"))
					dtPaUntilDate.Value = sDate
					dtPaUntilTime.Value = sDate
	
					' Restores error reporting for the remaining fields.
					On Error GoTo HandleErr
					dtPaUntilDate.Checked = True
					dtPaUntilTime.Checked = True
	
					chkPaTransferEnabled.Checked = IsTrue(xResp.Value("enableTransferToAttendant"))
					txtPaTo.Text = xResp.Value("attendantNumber")
	
					chkPaRingSplash.Checked = IsTrue(xResp.Value("ringSplash"))
	
					' InStr returns 0 when the text is absent, so the tab appears only for a valid
					' response whose summary lacks the unassigned message; And evaluates both
					' sides.
					If (xResp.Valid) And InStr(xResp.Value("summaryEnglish"), "Service is not assigned") = 0 Then Tabs.TabPages.Add(TabPage9)

				Case "Anywhere"

					chkAnywhereAll.Checked = IsTrue(xResp.Value("alertAllLocationsForClickToDialCalls"))
					grdAnywhere.Rows.Clear()

					For Each l As UCClient.dbPacket In xResp.SubPacket("locations").SubPackets
						grdAnywhere.Rows.Add(l.Value("phoneNumber"), IsTrue(l.Value("active")), IsTrue(l.Value("useDiversionInhibitor")), IsTrue(l.Value("answerConfirmationRequired")), IsTrue(l.Value("broadworksCallControl")), l.Value("description"))
						' The row just added is taken as second from last, leaving room for the
						' grid's trailing new-row placeholder; the location packet is kept on the
						' row's Tag.
						grdAnywhere.Rows(grdAnywhere.RowCount - 2).Tag = l
					Next

					If (xResp.Valid) And InStr(xResp.Value("summaryEnglish"), "Service is not assigned") = 0 Then Tabs.TabPages.Add(TabPage2)

				Case "OutgoingAs"
					Dim xSub As UCClient.dbPacket = xResp.SubPacket("Configuration")

					chkAuto.Checked = True
					chkAuto.Checked = IsTrue(xSub.Value("Enabled"))
					chkAutoShow.Checked = IsTrue(xSub.Value("Show"))

					radOutgoingMatch2.Checked = (UCase(xSub.Value("Match")) = "NEAREST")
					' Exactly one option ends up checked: a Match of NEAREST in any case selects
					' option 2, and anything else selects option 1.
					If Not radOutgoingMatch2.Checked Then radOutgoingMatch1.Checked = True


					' The identity to tick is NoMatchId when automatic selection is on, else the
					' call-center DNIS name when outgoing calls go as call center, else empty; it
					' is uppercased for the comparisons below.
					Dim sDNIS As String
					If chkAuto.Checked Then
						sDNIS = UCase(xSub.Value("NoMatchId"))
					ElseIf IsTrue(xResp.Value("makeOutgoingCallsAsCallCenter")) Then
						sDNIS = UCase(xResp.Value("outgoingCallDNIS\Name"))
					Else
						sDNIS = ""
					End If

					Dim NoMatch As String = QT("Default", False, "", "")

					grdOutgoing.Rows.Clear()
					Dim bDnis As Boolean
					' With an empty sDNIS, for example when neither automatic nor call-center mode
					' is on, the Default row is the one ticked.
					bDnis = Len(sDNIS) = 0
					grdOutgoing.Rows.Add(bDnis, "<" & NoMatch & ">", "<" & NoMatch & ">", "<" & NoMatch & ">", "<" & NoMatch & ">")
					' Row 0's Tag holds a packet built from the quoted default display text rather
					' than a location.
					grdOutgoing.Rows(0).Tag = New UCClient.dbPacket("xml", "Display=" & QT("(Default)", False, "", ""))

					For Each l As UCClient.dbPacket In xResp.SubPacket("Locations").SubPackets
						' Locations without a phone number get no row.
						If Len(l.Value("phoneNumber")) = 0 Then Continue For
						' The match ignores case: a NoMatchId of sales and a Name of Sales both
						' become SALES.
						bDnis = (UCase(l.Value("Name")) = sDNIS)
						Dim nRow As Integer = grdOutgoing.Rows.Add(bDnis, l.Value("phoneNumber"), l.Value("Name"), l.Value("Area") & " " & l.Value("AreaName"), l.Value("CallCenter"))
						grdOutgoing.Rows(nRow).Tag = l
					Next

					' This tab depends on the device's CallCenter service, not on the response.
					If m_Device.HasService("CallCenter") Then Tabs.TabPages.Add(TabPage2a)

				Case "RemoteOffice"
					chkRemote.Checked = IsTrue(xResp.Value("active"))
					txtRemote.Text = xResp.Value("remoteOfficeNumber")

					If (xResp.Valid) And InStr(xResp.Value("summaryEnglish"), "Service is not assigned") = 0 Then Tabs.TabPages.Add(TabPage3)

				Case "Dnd"
					If Not xResp.Valid Then
						chkDnd.Enabled = False
					End If
					chkDnd.Checked = IsTrue(xResp.Value("active"))

				Case "CallingLineIDDeliveryBlocking"
					If Not xResp.Valid Then
						chkHideTel.Enabled = False
					End If
					chkHideTel.Checked = IsTrue(xResp.Value("active"))

					' The caller-ID blocking tab is added whether or not the response is valid.
					Tabs.TabPages.Add(TabPage4)

					' When m_Availablility is set the method stops here; otherwise control jumps
					' into the shared ShowTabs block.
					If m_Availablility Then Return
					GoTo ShowTabs

				Case "InOffice"

					txtInAlso.Text = xResp.Value("AdditionalPhoneNumberToRing")
					txtInBusyForward.Text = xResp.Value("BusySetting\ForwardingAddress")
					txtInNoansForward.Text = xResp.Value("NoAnswerSetting\ForwardingAddress")

					radInBusy1.Checked = UCase(xResp.Value("BusySetting\Action")) = "TRANSFER TO VOICE MAIL"
					radInBusy2.Checked = Not radInBusy1.Checked

					radInNoans1.Checked = UCase(xResp.Value("NoAnswerSetting\Action")) = "TRANSFER TO VOICE MAIL"
					radInNoans2.Checked = Not radInNoans1.Checked

					If xResp.Valid Then Tabs.TabPages.Add(TabPage5)

				Case "OutOfOffice"

					radOut1.Checked = UCase(xResp.Value("IncomingCalls\Action")) = "TRANSFER TO VOICE MAIL"
					radOut2.Checked = Not radOut1.Checked

					chkOutEmail.Checked = IsTrue(xResp.Value("IncomingCallNotify\SendEmail"))
					txtOutForward.Text = xResp.Value("IncomingCalls\ForwardingAddress")

					chkOutEmail.Checked = IsTrue(xResp.Value("IncomingCallNotify\SendEmail"))
					txtOutEmail.Text = xResp.Value("IncomingCallNotify\EmailAddress")

					If xResp.Valid Then Tabs.TabPages.Add(TabPage6)

				Case "Busy"

					txtBusyExclude1.Text = xResp.Value("IncomingCalls\ExcludedAddress1")
					txtBusyExclude2.Text = xResp.Value("IncomingCalls\ExcludedAddress2")
					txtBusyExclude3.Text = xResp.Value("IncomingCalls\ExcludedAddress3")
					txtBusyForward.Text = xResp.Value("IncomingCalls\ForwardToAddress")

					If xResp.Valid Then Tabs.TabPages.Add(TabPage7)

				Case "Unavailable"

					txtUnavailExclude1.Text = xResp.Value("IncomingCalls\ExcludedAddress1")
					txtUnavailExclude2.Text = xResp.Value("IncomingCalls\ExcludedAddress2")
					txtUnavailExclude3.Text = xResp.Value("IncomingCalls\ExcludedAddress3")

					radUnavail1.Checked = UCase(xResp.Value("VoiceMailGreeting")) = "NO ANSWER"
					radUnavail2.Checked = Not radUnavail1.Checked
					txtUnavailForward.Text = xResp.Value("IncomingCalls\ForwardToAddress")

					If xResp.Valid Then Tabs.TabPages.Add(TabPage8)

' Reached by falling through from Unavailable or by the jump from caller-ID blocking.
ShowTabs:
					Tabs.Enabled = True

					' TabPage10 is the only page whose Tag is left untouched.
					TabPage1.Tag = ""
					TabPage2.Tag = ""
					TabPage2a.Tag = ""
					TabPage3.Tag = ""
					TabPage4.Tag = ""
					TabPage5.Tag = ""
					TabPage6.Tag = ""
					TabPage7.Tag = ""
					TabPage8.Tag = ""
					TabPage9.Tag = ""

				Case "Password"
					Tabs.TabPages.Add(TabPage10)

			End Select

		End If

		Exit Sub

HandleErr:
		DealError(Err.Description & "  @  frmFeatures.UpdateSettings")
		' Continues with the statement after the one that failed.
		Resume Next
	End Sub

	Function GetRequest(ByVal sReq As String) As UCClient.dbPacket

		On Error GoTo HandleErr

		' Automatic redirects are off so that a 302 can be handled below.
		Dim xReq As HttpWebRequest = CType(WebRequest.Create(m_url & sReq), HttpWebRequest)
		xReq.Method = "GET"
		xReq.AllowAutoRedirect = False

		Dim xResp As HttpWebResponse = CType(xReq.GetResponse(), HttpWebResponse)
		' With no response, an empty packet is returned.
		If xResp Is Nothing Then Return New UCClient.dbPacket

		' Only a 302 Found is followed, and only once; Location is resolved against the first
		' request's URI, so relative targets work.
		If xResp.StatusCode = HttpStatusCode.Found Then
			xResp.Close()
			xReq = CType(WebRequest.Create(New Uri(xReq.RequestUri, xResp.Headers("Location"))), HttpWebRequest)
			xReq.Method = "GET"
			xResp = CType(xReq.GetResponse(), HttpWebResponse)
		End If

		Dim xStream As IO.Stream = xResp.GetResponseStream()
		' Code page 0 gives the system's default ANSI encoding; when that is 1252 it is swapped
		' for 28591 (ISO-8859-1), which maps each byte to one character.
		Dim xEnc As Encoding = Encoding.GetEncoding(0)
		If xEnc.CodePage = 1252 Then xEnc = Encoding.GetEncoding(28591)
		Dim xReader As New IO.StreamReader(xStream, xEnc)
		Dim sResp As String = xReader.ReadToEnd()
		xReader.Close()
		xStream.Close()
		xResp.Close()

		' The decoded text is parsed into a packet.
		Dim xDB As UCClient.dbPacket = UCClient.UCDatabase.StringToPacket(sResp)

		Return xDB

HandleErr:
		DealError(Err.Description & "  @  frmFeatures.GetRequest")
		Resume Next
	End Function

End Class
