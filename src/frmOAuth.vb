' Runs an embedded browser through an OAuth sign-in and captures the authorization code from the
' redirect. Load turns off WinINet cookie persistence and opens Url. Navigated watches for the
' redirect host, stores the code in OAuth and closes the form. FormClosed ends the browser session
' and restores cookie persistence, so the sign-in leaves no cookies behind.
Imports System.Runtime.InteropServices
Public Class frmOAuth
    Public Url As String = ""
    Public OAuth As String = ""

    Private Sub frmOAuth_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err_
        GoTo Cont_
Err_:
        DealError(Err.Description & "  @  frmOAuth_Load")
        Resume Next
Cont_:
        SuppressCookies(True)
        WebBrowser1.Navigate(Url, False)
    End Sub

    Private Sub WebBrowser1_Navigated(sender As Object, e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        On Error GoTo Err_
        GoTo Cont_
Err_:
        DealError(Err.Description & "  @  frmOAuth.WebBrowser1_Navigated")
        Resume Next
Cont_:
        ' UCase makes the host match case-insensitive.
        If (UCase(e.Url.DnsSafeHost) = "LOCALHOST.GALNOTEC.NET") Then
            ' For "?code=abc&x=1", InStr finds "code=" at 2, so Mid starts at 7 giving "abc&x=1"
            ' and Left keeps "abc"; without a code, the appended "code=" is matched past the end
            ' and the result is empty.
            Dim sToken As String = Mid(e.Url.Query, InStr(e.Url.Query & "code=", "code=", vbTextCompare) + 5)
            OAuth = Strings.Left(sToken, InStr(sToken & "&", "&") - 1)
            Me.Close()
        End If
    End Sub

    Private Sub frmOAuth_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error GoTo Err_
        GoTo Cont_
Err_:
        DealError(Err.Description & "  @  frmOAuth_FormClosed")
        Resume Next
Cont_:
        ' Ending the session before resetting clears session cookies from this sign-in.
        EndSession()
        SuppressCookies(False)
    End Sub

    Public Declare Auto Function InternetSetOption Lib "wininet.dll" _
        (ByVal hInternet As IntPtr, ByVal dwOption As Integer, _
         ByVal lpBuffer As IntPtr, ByVal dwBufferLength As Integer) As Boolean
    ''' <summary>
    ''' WinINet option codes passed to InternetSetOption.
    ''' </summary>
    Public Const INTERNET_SUPPRESS_COOKIE_PERSIST As Integer = 3
    Public Const INTERNET_SUPPRESS_COOKIE_PERSIST_RESET As Integer = 4
    Public Const INTERNET_OPTION_SUPPRESS_BEHAVIOR As Integer = 81
    Public Const INTERNET_OPTION_END_BROWSER_SESSION As Integer = 42

    Public Shared Function SuppressCookies(ByVal suppress As Boolean) As Boolean
        Dim bufferPtr As IntPtr = IntPtr.Zero
        Try
            'needs to be converted to a pointer before passing to unmanaged code 
            Dim cookieBehavior As Integer = INTERNET_SUPPRESS_COOKIE_PERSIST
            If Not suppress Then cookieBehavior = INTERNET_SUPPRESS_COOKIE_PERSIST_RESET

            ' The behaviour value is passed by pointer, so a four-byte unmanaged buffer is
            ' allocated and freed in Finally even if the call throws.
            Dim bufferLength As Integer = Marshal.SizeOf(GetType(Integer))
            bufferPtr = Marshal.AllocCoTaskMem(bufferLength)
            Marshal.WriteInt32(bufferPtr, cookieBehavior)

            'call the method and return the result 
            Return InternetSetOption(IntPtr.Zero, INTERNET_OPTION_SUPPRESS_BEHAVIOR, bufferPtr, bufferLength)
        Finally
            Marshal.FreeCoTaskMem(bufferPtr)
        End Try
    End Function

    Public Shared Function EndSession() As Boolean
        Return InternetSetOption(IntPtr.Zero, INTERNET_OPTION_END_BROWSER_SESSION, IntPtr.Zero, 0)
    End Function
End Class
