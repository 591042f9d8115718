Imports welvaVia

''' <summary>Jobs 4 and 5: the cloud contact card and the migration, through the device and its equipment.</summary>
Public Class ContactTests
    ''' <summary>The equipment's stored contacts, as "id name phone1 phone3".</summary>
    Private Shared Function Stored(sData As String) As String
        ' Each contact becomes its id and three fields joined by spaces, and contacts are joined
        ' by commas, so a contact with no Phone3 ends in a space, as in "2 Bert de Vries
        ' +31401234567 ".
        Return String.Join(",", UCDatabase.StringToPacket(File.ReadAllText(sData)).SubPacket("Contacts").SubPackets.Select(
            Function(c) c.Id & " " & c.Value("Contact") & " " & c.Value("Telephone\Phone1") & " " & c.Value("Telephone\Phone3")))
    End Function

    ''' <summary>Opens the contact card for sId and hands it to fAct once it has loaded.</summary>
    Private Shared Sub OnCard(oDevice As Device, sId As String, fAct As Action(Of frmCloudContact))
        ' Drive returns once the Feature call returns, so each OnCard finishes before the next one
        ' starts.
        Drive(Sub() oDevice.Feature("Contact", sId),
              Function(f As Form)
                  Dim x As frmCloudContact = TryCast(f, frmCloudContact)
                  ' Any other form, such as a confirmation box, is answered "Yes"; if it has that
                  ' button, Answer returns True and no further step runs.
                  If x Is Nothing Then Return Answer(f, "Yes")
                  ' Waiting for Visible makes fAct act only on a card that has loaded; returning
                  ' False keeps the step going, so fAct may run again on a later tick while the
                  ' card stays visible.
                  If x.Visible Then fAct(x)
                  Return False
              End Function)
    End Sub

    <Fact>
    Public Sub TheCardShowsSavesAndDeletesTheStoredContact()
        Dim sData As String = EquipmentData()
        Dim oDevice As New Device(Config("http://127.0.0.1:1", sData), Branding())
        Dim sShown As String = ""
        ' The seed data holds Ann Jansen under id 1; setting Phone3 and saving gives the first
        ' entry expected by sSaved.
        OnCard(oDevice, "1", Sub(x)
                                 sShown = x.txtName.Text & " " & x.txtCompany.Text & " " & x.txtPhone1.Text & " " & x.txtZip.Text & " " & x.btnDelete.Enabled
                                 x.txtPhone3.Text = "+31301234567"
                                 x.btnSave.PerformClick()
                             End Sub)
        ' An empty id opens a blank card, and saving it adds Bert under the next id, 2, with no
        ' Phone3.
        OnCard(oDevice, "", Sub(x)
                                x.txtName.Text = "Bert de Vries"
                                x.txtPhone1.Text = "+31401234567"
                                x.btnSave.PerformClick()
                            End Sub)
        ' Read before the delete, so both saved contacts can be checked against the final state.
        Dim sSaved As String = Stored(sData)
        OnCard(oDevice, "1", Sub(x) x.btnDelete.PerformClick())
        Assert.Equal("Ann Jansen Jansen Tools +31201112233 1012 LG True", sShown)
        Assert.Equal("1 Ann Jansen +31201112233 +31301234567,2 Bert de Vries +31401234567 ", sSaved)
        Assert.Equal("2 Bert de Vries +31401234567 ", Stored(sData))
    End Sub

    <Fact>
    Public Sub AMissingContactIsShownAsDeletedAndADialWhileACallIsUpTransfers()
        Dim oDevice As New Device(Config("http://127.0.0.1:1", EquipmentData()), Branding())
        Dim sMissing As String = ""
        ' Id 99 is not in the seed data; the card shows "#Deleted" with Delete disabled, and is
        ' closed here because no button on it is clicked.
        OnCard(oDevice, "99", Sub(x)
                                  sMissing = x.txtName.Text & " " & x.btnDelete.Enabled
                                  x.Close()
                              End Sub)
        Dim lCalls As New List(Of String)
        OnCard(oDevice, "1", Sub(x)
                                 ' After the first dial, C1 is connected; the second dial connects
                                 ' C2 and holds C1 for transfer; the third leaves both as they
                                 ' were.
                                 For Each b As Button In {x.btnDial1, x.btnDial2, x.btnDial3}
                                     b.PerformClick()
                                     lCalls.Add(oDevice.State & " " & oDevice.GetConnectionId("CONNECTED") & " " & oDevice.GetConnectionId("HELDXFER"))
                                 Next
                                 x.Close()
                             End Sub)
        Assert.Equal("#Deleted False", sMissing)
        Assert.Equal({"OFFHOOK C1 ", "OFFHOOK C2 C1", "OFFHOOK C2 C1"}, lCalls)
    End Sub

    <Fact>
    Public Sub TheDeviceOffersTheMigrationWhichUploadsEachContactAndKeepsTheFailedOnes()
        ' The contacts to migrate: one with a name and a company, one with only a company, and one
        ' with only notes.
        Dim sDat As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Contacts.dat")
        Directory.CreateDirectory(Path.GetDirectoryName(sDat))
        File.WriteAllText(sDat, "<Contacts><Contact><Contact>Dirk</Contact><Company>Dirk BV</Company></Contact>" &
                                "<Contact><Company>Acme</Company></Contact><Contact><Notes>No name</Notes></Contact></Contacts>")
        ' An empty Migration value makes the device offer the migration as it starts; choosing
        ' Later leaves it empty, as sLater checks.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\UC", "Migration", "")
        Dim sData As String = EquipmentData()
        Dim oDevice As Device = Nothing
        Dim bOffered As Boolean = False
        Dim bOfferedAgain As Boolean = False
        Dim sLater As String = Nothing
        Dim sResult As String = ""
        Try
            ' The device offers the migration as it starts; the user asks to be asked later.
            Drive(Sub() oDevice = New Device(Config("http://127.0.0.1:1", sData), Branding()),
                  Function(f As Form)
                      Dim x As frmMigrate = TryCast(f, frmMigrate)
                      If x Is Nothing OrElse Not x.Visible Then Return False
                      bOffered = True
                      x.btnLater.PerformClick()
                      Return True
                  End Function)
            sLater = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\UC", "Migration", Nothing)
            ' The same dialog, shown again after a button hid its question, asks again.
            Dim m As New frmMigrate With {.m_device = oDevice}
            ' The first step clicks Later and returns False so that stepping goes on into the
            ' second ShowDialogInvoke, where the step checks that Yes is shown again.
            Dim bLater As Boolean = False
            Drive(Sub()
                      m.ShowDialogInvoke()
                      m.ShowDialogInvoke()
                  End Sub,
                  Function(f As Form)
                      If Not m.Visible Then Return False
                      If Not bLater Then
                          bLater = True
                          m.btnLater.PerformClick()
                          Return False
                      End If
                      bOfferedAgain = m.btnYes.Visible
                      m.Close()
                      Return True
                  End Function)
            ' The host asks for it; the user says yes and closes the result.
            Drive(Sub() oDevice.Feature("Migration", ""),
                  Function(f As Form)
                      Dim x As frmMigrate = TryCast(f, frmMigrate)
                      If x Is Nothing OrElse Not x.Visible Then Return False
                      ' Until a result appears, Yes is clicked if shown and stepping goes on; the
                      ' result "Contacts migrated: 2 3/3" counts two uploads out of three contacts
                      ' processed.
                      If Len(x.lResult.Text) = 0 Then
                          If x.btnYes.Visible Then x.btnYes.PerformClick()
                          Return False
                      End If
                      sResult = x.lResult.Text & " " & x.lProgress.Text
                      x.btnClose.PerformClick()
                      Return True
                  End Function)
        Finally
            ' Done in Finally so that the file in the user's application data is removed even when
            ' a step fails; only the nameless contact is kept.
            Dim sKept As String = File.ReadAllText(sDat)
            File.Delete(sDat)
            Assert.Equal("<Contacts><Contact><Notes>No name</Notes></Contact></Contacts>", sKept)
        End Try
        Assert.True(bOffered)
        Assert.True(bOfferedAgain)
        Assert.Equal("", sLater)
        Assert.Equal("Contacts migrated: 2 3/3", sResult)
        Assert.Equal("1", My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\UC", "Migration", ""))
        ' Dirk is stored as "Dirk, Dirk BV" and Acme under its company, with ids 2 and 3 after the
        ' seed contact.
        Assert.Equal("1 Ann Jansen +31201112233 ,2 Dirk, Dirk BV  ,3 Acme  ", Stored(sData))
    End Sub
End Class
