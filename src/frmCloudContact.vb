''' <summary>
''' Shows one contact record in an editable form and lets the user save, delete, dial its numbers or
''' open its web, email and map links. Load fills the text boxes from Packet, which is fetched by Id
''' when Id is set; Save writes the boxes back into that same packet's element and hands it to the
''' device. Id and Packet are expected to be set by the caller before the form loads, and m_device
''' must be set before any handler runs. Each handler reports errors through DealError and then
''' resumes at the next statement, so one failing step does not stop the ones after it.
''' </summary>
Public Class frmCloudContact
    Public Id As String = ""

    Public Packet As UCClient.dbPacket = Nothing

    Public m_device As Device

    Friend m_Translate As UCClient.Translation = Nothing

    Private Sub frmCloudContact_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Resume Next in the handler lets later fields still fill even if one resource or value
        ' fails to load.
        On Error GoTo EH

        Me.Icon = System.Drawing.Icon.FromHandle(My.Resources.Contact3.GetHicon)

        Me.btnDial1.Image = My.Resources.MakeCall3

        Me.btnDial2.Image = My.Resources.MakeCall3

        Me.btnDial3.Image = My.Resources.MakeCall3

        Me.btnZip.Image = My.Resources.Locate3

        Me.btnEmail.Image = My.Resources.Email3

        Me.btnWeb.Image = My.Resources.Web3

        ' A non-empty Id means an existing record, so the stored data replaces any packet the
        ' caller passed in; with no Id, a caller-supplied Packet is kept.
        If Len(Me.Id) > 0 Then
            Dim result As UCClient.dbResult = Me.m_device.GetContactData("Contact", Me.Id)
            Me.Packet = result.Packet
        End If

        If Me.Packet Is Nothing Then
            Me.Packet = New UCClient.dbPacket()
        End If


        If Not Me.m_Translate Is Nothing Then
            Me.m_Translate.TranslateComponent(Me)
        End If


        ' Delete stays enabled only for a valid packet that has an Id, so new contacts and
        ' placeholders cannot be deleted.
        If Me.Packet IsNot Nothing AndAlso Me.Packet.Valid Then
            Me.btnDelete.Enabled = Len(Me.Id) > 0
        ElseIf Len(Me.Id) > 0 Then
            Me.Packet = New UCClient.dbPacket("Values")
            Me.Packet.Value("Id") = Me.Id
            Me.Packet.Value("Contact") = "#" & Me.m_device.QT("Deleted")
        ElseIf Me.Packet Is Nothing Then
            Me.Packet = New UCClient.dbPacket()
        End If
        ' The packet is renamed to "Values" before the fields are read, so every later read and
        ' the save work on a root of that name.
        Me.Packet.Rename("Values")

        Me.txtName.Text = Me.Packet.Value("Contact")
        Me.txtCompany.Text = Me.Packet.Value("Company")

        Me.txtPhone1.Text = Me.Packet.Value("Telephone\Phone1")
        Me.txtPhone2.Text = Me.Packet.Value("Telephone\Phone2")
        Me.txtPhone3.Text = Me.Packet.Value("Telephone\Phone3")

        Me.txtAddress.Text = Me.Packet.Value("Address\Main\Street")
        ' Town falls back to a top-level "Town" value when the nested address has none.
        Me.txtTown.Text = Me.Packet.Value("Address\Main\Town", Me.Packet.Value("Town"))
        Me.txtZip.Text = Me.Packet.Value("Address\Main\Postalcode")
        Me.txtCountry.Text = Me.Packet.Value("Address\Main\Country")

        Me.txtWeb.Text = Me.Packet.Value("Web")
        Me.txtEmail.Text = Me.Packet.Value("Email")

        Me.txtType.Text = Me.Packet.Value("ContactType")

        Me.txtNotes.Text = Me.Packet.Value("Notes")

        Exit Sub
EH:
        DealError(Err.Description & "  @  frmCloudContact.Load")
        Resume Next
    End Sub

    Private Sub btnDial_Click(sender As System.Object, e As System.EventArgs) Handles btnDial1.Click, btnDial2.Click, btnDial3.Click
        On Error GoTo EH

        Dim telnum As String = ""
        ' The sender's name picks the box to dial: for example, btnDial2 reads txtPhone2. An empty
        ' number does nothing.
        Select Case UCase(sender.name)
            Case "BTNDIAL1" : telnum = Me.txtPhone1.Text
            Case "BTNDIAL2" : telnum = Me.txtPhone2.Text
            Case "BTNDIAL3" : telnum = Me.txtPhone3.Text
        End Select
        If Len(telnum) = 0 Then Exit Sub

        ' Make the call
        Dim state As String = Me.m_device.State
        ' A CONNECTED connection marks the line as in use. HELDXFER is checked afterwards and
        ' wins, so with both present the code places a new call.
        If Len(Me.m_device.GetConnectionId("CONNECTED")) > 0 Then
            state = "OFFHOOK"
        End If

        If Len(Me.m_device.GetConnectionId("HELDXFER")) > 0 Then
            state = "HELD"
        End If

        ' The device's own m_DevTelephony is used when set; otherwise the device itself serves as
        ' the telephony interface.
        Dim dev As UCClient.Interfaces.IDeviceTelephony = Me.m_device
        If Me.m_device.m_DevTelephony IsNot Nothing Then
            dev = Me.m_device.m_DevTelephony
        End If

        ' While a call is active, the number becomes the target of a transfer instead of a new
        ' call.
        If state = "OFFHOOK" Then
            dev.SetupTransfer("*", telnum)
        Else
            dev.MakeCall(telnum, "")
        End If

        Exit Sub
EH:
        DealError(Err.Description & "  @  frmCloudContact.btnDial1_Click")
        Resume Next
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        On Error GoTo EH

        Me.Close()
        Exit Sub
EH:
        DealError(Err.Description & "  @  frmCloudContact.btnCancel_Click")
        Resume Next
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        On Error GoTo EH

        ' A Save button tagged "Close" only closes the form, without writing anything.
        If Me.btnSave.Tag = "Close" Then
            Me.Close()
            Exit Sub
        End If

        Dim v As UCClient.dbValues = Me.Packet.XmlElement
        ' Id and DisplayName are blanked in the written values; the record is identified by Me.Id
        ' passed to Save.
        v.Value("Id") = ""

        v.Value("Contact", True) = Me.txtName.Text
        v.Value("Company", True) = Me.txtCompany.Text

        v.Value("Telephone\Phone1", True) = Me.txtPhone1.Text
        v.Value("Telephone\Phone2", True) = Me.txtPhone2.Text
        v.Value("Telephone\Phone3", True) = Me.txtPhone3.Text

        v.Value("Address\Main\Street", True) = Me.txtAddress.Text
        v.Value("Address\Main\Town", True) = Me.txtTown.Text
        v.Value("Address\Main\PostalCode", True) = Me.txtZip.Text
        v.Value("Address\Main\Country", True) = Me.txtCountry.Text

        v.Value("Web", True) = Me.txtWeb.Text
        v.Value("Email", True) = Me.txtEmail.Text

        v.Value("ContactType", True) = Me.txtType.Text

        v.Value("Notes", True) = Me.txtNotes.Text

        v.Value("DisplayName") = ""

        v.Rename("Values")

        ' On failure the form stays open with the error text, so the user's edits are not lost.
        Dim result As UCClient.dbResult = Me.m_device.Save("Contact", Me.Id, v)
        If result.Success Then
            v.Value("Id") = result.Packet.Id
            Me.Close()
        Else
            MsgBox(Me.m_device.QT("Could not save contact") & ": " & vbCrLf & result.ErrorText, MsgBoxStyle.Exclamation, Me.m_device.QT("Contact"))
        End If

        Exit Sub
EH:
        DealError(Err.Description & "  @  frmCloudContact.btnSave_Click")
        Resume Next
    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        On Error GoTo EH

        ' DefaultButton2 makes No the default, so pressing Enter does not delete.
        If MsgBox(Me.m_device.QT("Are you sure you want to delete?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, Me.m_device.QT("Contact")) = MsgBoxResult.Yes Then
            Me.m_device.Delete("Contact", Me.Id)
            Me.Close()
        End If
        Exit Sub
EH:
        DealError(Err.Description & "  @  frmCloudContact.btnDelete_Click")
        Resume Next
    End Sub

    Private Sub btnWeb_Click(sender As System.Object, e As System.EventArgs) Handles btnWeb.Click, btnEmail.Click, btnZip.Click
        On Error GoTo EH

        Dim s As String = ""
        Select Case UCase(sender.name)
            Case "BTNWEB"
                s = Me.txtWeb.Text
                If Len(s) > 0 And UCase(Mid(s, 1, 4)) <> "HTTP" Then
                    s = "HTTP://" & s
                End If

            Case "BTNEMAIL"
                s = Me.txtEmail.Text
                If Len(s) > 0 Then
                    s = "mailto:" & s
                End If

            Case "BTNZIP"
                If Len(Me.txtZip.Text) > 0 Then
                    Dim loc As UCClient.dbPacket = Me.m_device.GetProperty("Location")
                    s = "com"
                    If loc IsNot Nothing Then
                        s = LCase(loc.Value("Country\CountryCode", "uk"))
                        Select Case s
                            Case "us" : s = "com"
                            Case "bw", "ck", "cr", "id", "il", "in", "jp", "ke", "kr", "ls", "ma", "nz", _
                                "th", "ug", "uk", "uz", "ve", "vi", "za", "zm", "zw"
                                s = "co." & s
                            Case "af", "ag", "ai", "ar", "au", "bd", "bh", "bn", "bo", "br", "bz", "co", _
                                "cu", "do", "ec", "eg", "et", "fj", "gh", "gi", "gt", "gy", "hk", "jm", _
                                "ly", "mx", "my", "na", "nf", "ng", "ni", "np", "om", "pa", "pe", "ph", _
                                "pk", "pr", "py", "qa", "sa", "sb", "sg", "sv", "tj", "uy", "vc", "vn"
                                s = "com." & s
                        End Select
                    End If
                    s = "http://maps.google." & s
                    s = s & "/maps?q=" & System.Web.HttpUtility.UrlEncode(Me.txtZip.Text)
                End If
        End Select

        ' The link or mailto string is opened with the system's default handler; empty fields open
        ' nothing.
        If Len(s) > 0 Then
            System.Diagnostics.Process.Start(s)
        End If
        Exit Sub
EH:
        DealError(Err.Description & "  @  frmCloudContact.btnWeb_Click")
        Resume Next
    End Sub

End Class
