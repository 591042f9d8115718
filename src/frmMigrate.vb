' Offers a one-time move of contacts from a Contacts.dat file into the connected device, and
' records the user's choice in the registry. Load reads the packet and sizes the progress bar.
' ShowDialogInvoke opens the dialog on the owning form's thread. A Yes click runs DoImport on a
' pool thread, which calls ImportContact per contact and reports back through ShowStatus on the UI
' thread. Contacts that fail to save are written back to the file, so a later run retries only
' those.
Imports UCClient
Imports UCClient.UCDatabase

Public Class frmMigrate
    ''' <summary>
    ''' Set once in Load from the packet count; ShowStatus compares progress against it to detect
    ''' completion.
    ''' </summary>
    Dim iTotal As Integer
    ''' <summary>
    ''' Incremented on the worker thread and read by ShowStatus only after the final BeginInvoke, so
    ''' the result count is complete.
    ''' </summary>
    Dim iSuccess As Integer


    Friend frmInvoke As Form
    Friend m_device As Device = Nothing

    Delegate Sub Delegate_ShowDialogInvoke()

    Sub ShowDialogInvoke()
        ' Each handler here reports the error through DealError and then resumes at the statement
        ' after the one that failed, rather than aborting the method.
        On Error GoTo Err_
        GoTo Cont_
Err_:
        DealError(Err.Description & " @ welvaVia.ShowDialogInvoke")
        Resume Next
Cont_:
        ' When called from another thread, re-enters itself through frmInvoke's thread so the form
        ' is created and shown modally on the UI thread.
        If Not (frmInvoke Is Nothing) Then
            If frmInvoke.InvokeRequired Then
                frmInvoke.Invoke(New Delegate_ShowDialogInvoke(AddressOf ShowDialogInvoke))
                Return
            End If
        End If
        Panel1.Visible = True
        Panel1.BringToFront()
        ShowDialog()
    End Sub

    Private Sub btnYesNo_Click(sender As System.Object, e As System.EventArgs) Handles btnNo.Click, btnYes.Click, btnClose.Click, btnLater.Click
        On Error GoTo Err_
        GoTo Cont_
Err_:
        DealError(Err.Description & " @ welvaVia.btnYesNo_Click")
        Resume Next
Cont_:
        Panel1.Visible = False
        ' No stores -1, Close stores 1 and Later stores an empty Migration value; any other sender
        ' (Yes) starts the import in the background so the UI stays responsive.
        If (sender Is btnNo) Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\UC", "Migration", "-1")
            Me.Close()
        ElseIf (sender Is btnClose) Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\UC", "Migration", "1")
            Me.Close()
        ElseIf (sender Is btnLater) Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\UC", "Migration", "")
            Me.Close()
        Else
            Panel2.BringToFront()
            System.Threading.ThreadPool.QueueUserWorkItem(AddressOf DoImport)
        End If

    End Sub
    '
    '   Read the dat file and import the contacts
    '
    Sub DoImport(ByVal state As Object)
        On Error GoTo Err_
        GoTo Cont_
Err_:
        DealError(Err.Description & " @ welvaVia.DoImport")
        Resume Next
Cont_:
        Dim i As Integer = 0
        Dim xNewContacts As New dbPacket("Contacts")
        For Each xContact As dbPacket In xContacts.SubPackets
            ' True only when i is a multiple of 10, so the UI is updated every tenth contact; for
            ' example i=25 gives 2.5 against 2 and skips.
            If ((i / 10) = Int(i / 10)) Then
                ' i is sent before it is incremented, so interim updates never reach iTotal and
                ' cannot trigger the completion panel early.
                BeginInvoke(New Delegate_ShowStatus(AddressOf ShowStatus), i)
            End If
            i += 1
            If (ImportContact(xContact)) Then
                iSuccess += 1
            Else
                xNewContacts.Append(xContact)
            End If
        Next
        ' Overwrites the roaming copy with only the failed contacts, so successfully migrated ones
        ' are not imported twice.
        Dim sFilename As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & "Contacts.dat"

        My.Computer.FileSystem.WriteAllText(sFilename, xNewContacts.OuterXml, False)
        ' Sending iTotal is what makes ShowStatus switch to the result panel, even when there were
        ' no contacts.
        BeginInvoke(New Delegate_ShowStatus(AddressOf ShowStatus), iTotal)
    End Sub

    Function ImportContact(ByVal xContact As dbPacket) As Boolean
        On Error GoTo Err_
        GoTo Cont_
Err_:
        DealError(Err.Description & " @ welvaVia.ImportContact")
        Resume Next
Cont_:
        ' Merges Company into Contact: "A" and "B" become "A, B", and an empty Contact becomes
        ' "B".
        If Len(xContact.Value("Company", Nothing)) Then
            If (Len(xContact.Value("Contact", Nothing)) > 0) Then
                xContact.Value("Contact", Nothing) = xContact.Value("Contact", Nothing) & ", " & xContact.Value("Company", Nothing)
            Else
                xContact.Value("Contact", Nothing) = xContact.Value("Company", Nothing)
            End If
        End If
        ' The result's Success flag decides whether DoImport keeps the contact for a retry.
        Return m_device.Save("Contact", "", xContact).Success
    End Function

    Delegate Sub Delegate_ShowStatus(ByVal iProgress As Integer)
    Sub ShowStatus(ByVal iProgress As Integer)
        On Error GoTo Err_
        GoTo Cont_
Err_:
        DealError(Err.Description & " @ welvaVia.ShowStatus")
        Resume Next
Cont_:
        lProgress.Text = iProgress & "/" & iTotal
        ProgressBar1.Value = iProgress
        ' Only the final call from DoImport passes iTotal.
        If (iProgress = iTotal) Then
            Panel3.BringToFront()
            lResult.Text = QT("Contacts migrated:", False, "", "") & " " & iSuccess
        End If
    End Sub

    Private xContacts As dbPacket
    Private Sub frmMigrate_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ' Cancelling suppresses the default help behaviour of the title bar button.
        e.Cancel = True
    End Sub

    Private Sub frmMigrate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err_
        GoTo Cont_
Err_:
        DealError(Err.Description & " @ welvaVia.frmMigrate_Load")
        Resume Next
Cont_:
        Dim sFilename As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & "Contacts.dat"
        ' Reads the local-profile file first; a roaming-profile file, if present, replaces it.
        If (Exist(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & "Contacts.dat")) Then
            xContacts = StringToPacket(My.Computer.FileSystem.ReadAllText(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & "Contacts.dat"))
        End If
        If (Exist(sFilename)) Then
            xContacts = StringToPacket(My.Computer.FileSystem.ReadAllText(sFilename))
        End If
        iTotal = xContacts.Count
        ProgressBar1.Maximum = iTotal
    End Sub

End Class
