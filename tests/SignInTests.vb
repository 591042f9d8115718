Imports welvaVia

''' <summary>Job 6: the sign-in dialog takes the code from the redirect to its own address.</summary>
Public Class SignInTests
    <Fact>
    Public Sub TheRedirectGivesTheCodeAndOtherPagesGiveNone()
        Dim lCodes As New List(Of String)
        ' Drive supplies the STA thread the WebBrowser control needs, with no step since no form
        ' is shown.
        Drive(Sub()
                  ' A code on another host is ignored, the host matches regardless of case, and a
                  ' redirect carrying only an error gives no code.
                  For Each sUrl As String In {"https://idbroker.example.com/login?code=no", "https://LOCALHOST.galnotec.net/auth?state=x&code=abc&x=1", "https://localhost.galnotec.net/auth?error=denied"}
                      Dim f As New frmOAuth
                      ' The Navigated handler is private, so it is invoked through reflection with
                      ' the form's own browser and a navigated address.
                      GetType(frmOAuth).GetMethod("WebBrowser1_Navigated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                          Invoke(f, {f.WebBrowser1, New WebBrowserNavigatedEventArgs(New Uri(sUrl))})
                      lCodes.Add(f.OAuth)
                  Next
              End Sub)
        Assert.Equal({"", "abc", ""}, lCodes)
    End Sub
End Class
