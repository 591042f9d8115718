<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs what a test opens on a UI thread of its own and acts on its windows as a user would.</summary>
Module Ui
    ''' <summary>
    ''' Runs fStart on a new STA thread; while it runs, fStep gets each open form every 100 ms
    ''' until it returns True. A form still open after 40 s is closed, and the test fails.
    ''' </summary>
    Sub Drive(fStart As Action, Optional fStep As Func(Of Form, Boolean) = Nothing)
        Dim oFailure As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                Dim dStart As Date = Now
                Dim lBusy As New HashSet(Of Form)
                Dim tm As New Timer With {.Interval = 100}
                AddHandler tm.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                            If (Now - dStart).TotalSeconds > 40 Then
                                oFailure = New TimeoutException(f.Text & " stayed open")
                                f.Close()
                            ElseIf fStep IsNot Nothing AndAlso lBusy.Add(f) Then
                                ' Posted, so that a message box that the step opens still gets ticks.
                                f.BeginInvoke(Sub()
                                                  Try
                                                      If fStep IsNot Nothing AndAlso fStep(f) Then fStep = Nothing
                                                  Finally
                                                      lBusy.Remove(f)
                                                  End Try
                                              End Sub)
                            End If
                        Next
                    End Sub
                tm.Start()
                Try
                    fStart()
                Catch ex As Exception
                    oFailure = ex
                End Try
                tm.Stop()
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        If oFailure IsNot Nothing Then Throw New Exception(oFailure.Message, oFailure)
    End Sub

    ''' <summary>Answers an open message box with the button whose text (without "&amp;") is sButton.</summary>
    Function Answer(f As Form, sButton As String) As Boolean
        Dim b As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = sButton)
        If b Is Nothing Then Return False
        b.PerformClick()
        Return True
    End Function

    ''' <summary>A configuration like the host's, its password encoded, for the equipment's data in sData.</summary>
    Function Config(sXsi As String, sData As String) As dbPacket
        Dim c As dbPacket = UCDatabase.StringToPacket(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "config.xml")))
        c.Value("Xsi") = sXsi
        c.Value("EquipmentData") = sData
        Return c
    End Function

    ''' <summary>A copy of the equipment's seed data in a file of its own.</summary>
    Function EquipmentData() As String
        Dim s As String = Path.GetTempFileName()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "equBroadsoft3.xml"), s, True)
        Return s
    End Function

    Function Branding() As UCClient.Branding
        Return New UCClient.Branding(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "branding.txt"))
    End Function
End Module
