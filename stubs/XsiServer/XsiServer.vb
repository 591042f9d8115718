' Stand-in of the telephony application server's XSI interface: HTTP on 127.0.0.1 at the port
' given, Basic authentication, and each user's service settings kept as XML (seeded from a file).
' It applies GET, PUT (merging the elements sent; xs:nil='true' clears one), POST and DELETE of
' Anywhere locations, and the portal password change. Paths match without regard to case.
Imports System.IO
Imports System.Net
Imports System.Text

Public Class Server
    Private Const XsiNs As String = "http://schema.broadsoft.com/xsi"
    Private Const NilNs As String = "http://www.w3.org/2001/XMLSchema-instance"
    Private ReadOnly m_Users As XmlDocument
    Private ReadOnly m_Listener As New HttpListener
    Private m_Thread As Threading.Thread
    Private m_Stopping As Boolean = False

    ''' <summary>The users of the seed file: Users\User with Id, Password and Services.</summary>
    Public Sub New(iPort As Integer, sSeedFile As String)
        m_Users = New XmlDocument
        m_Users.Load(sSeedFile)
        ' Only the loopback address is served, over plain HTTP, unlike a real XSI server, which
        ' clients reach over the network.
        m_Listener.Prefixes.Add("http://127.0.0.1:" & iPort & "/")
    End Sub

    Public Sub Start()
        m_Listener.Start()
        m_Thread = New Threading.Thread(
            Sub()
                ' Requests are taken one at a time on this single thread, so a slow request holds
                ' up the rest, unlike a real XSI server, which serves its clients concurrently.
                While Not m_Stopping
                    Handle(m_Listener.GetContext())
                End While
            End Sub) With {.IsBackground = True}
        m_Thread.Start()
    End Sub

    ''' <summary>Ends the serving with a last request of its own, since a closed listener may stay waiting.</summary>
    Public Sub [Stop]()
        m_Stopping = True
        Try
            WebRequest.Create(m_Listener.Prefixes.First()).GetResponse().Close()
        Catch ex As WebException
        End Try
        m_Thread.Join()
        m_Listener.Close()
    End Sub

    ''' <summary>The stored settings of a user, as XML, for a look at the server's state.</summary>
    Public Function UserXml(sUser As String) As String
        SyncLock m_Users
            Return FindUser(sUser).OuterXml
        End SyncLock
    End Function

    Private Function FindUser(sUser As String) As XmlElement
        For Each x As XmlElement In m_Users.DocumentElement.ChildNodes.OfType(Of XmlElement)()
            If String.Equals(Child(x, "Id")?.InnerText, sUser, StringComparison.OrdinalIgnoreCase) Then Return x
        Next
        Return Nothing
    End Function

    ''' <summary>The first child element of that local name, without regard to case.</summary>
    Private Shared Function Child(x As XmlElement, sName As String) As XmlElement
        If x Is Nothing Then Return Nothing
        Return x.ChildNodes.OfType(Of XmlElement)().FirstOrDefault(Function(c) String.Equals(c.LocalName, sName, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Sub Handle(oContext As HttpListenerContext)
        Dim iStatus As Integer = 200
        Dim sReply As String
        SyncLock m_Users
            Try
                sReply = Reply(oContext.Request, iStatus)
            Catch ex As XmlException
                sReply = ErrorInfo(iStatus, 400, "The request body is not well-formed XML: " & ex.Message)
            Catch ex As FormatException
                sReply = ErrorInfo(iStatus, 400, "The Basic credentials are not base64")
            End Try
        End SyncLock
        Console.WriteLine(oContext.Request.HttpMethod & " " & oContext.Request.Url.AbsolutePath & " -> " & iStatus)
        Dim b As Byte() = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""UTF-8""?>" & sReply)
        oContext.Response.StatusCode = iStatus
        oContext.Response.ContentType = "application/xml"
        oContext.Response.OutputStream.Write(b, 0, b.Length)
        oContext.Response.Close()
    End Sub

    Private Shared Function ErrorInfo(ByRef iStatus As Integer, iCode As Integer, sSummary As String) As String
        iStatus = iCode
        sSummary = System.Security.SecurityElement.Escape(sSummary)
        Return "<ErrorInfo xmlns=""" & XsiNs & """><summary>" & sSummary & "</summary><summaryEnglish>" & sSummary & "</summaryEnglish></ErrorInfo>"
    End Function

    ''' <summary>Answers .../v2.0/user/&lt;id&gt;/&lt;path&gt; for the user that the Basic credentials name.</summary>
    Private Function Reply(oRequest As HttpListenerRequest, ByRef iStatus As Integer) As String
        Dim sPath As String = Uri.UnescapeDataString(oRequest.Url.AbsolutePath)
        ' Any path prefix before /v2.0/user/ is accepted here, whereas the real XSI answers only
        ' under its own actions root.
        Dim i As Integer = InStr(sPath, "/v2.0/user/", CompareMethod.Text)
        If i = 0 Then Return ErrorInfo(iStatus, 404, "Not found")
        Dim lPath As String() = Mid(sPath, i + 11).Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)

        Dim sAuth As String = If(oRequest.Headers("Authorization"), "")
        Dim sCreds As String = ""
        If sAuth.StartsWith("Basic ") Then sCreds = Encoding.UTF8.GetString(Convert.FromBase64String(Mid(sAuth, 7)))
        Dim xUser As XmlElement = FindUser(Left(sCreds, InStr(sCreds & ":", ":") - 1))
        ' Here a user's path can be reached only with that same user's credentials, whereas the
        ' real XSI also lets group and enterprise administrators act on their users.
        If xUser Is Nothing OrElse Child(xUser, "Password").InnerText <> Mid(sCreds, InStr(sCreds & ":", ":") + 1) OrElse
            lPath.Length = 0 OrElse Not String.Equals(lPath(0), Child(xUser, "Id").InnerText, StringComparison.OrdinalIgnoreCase) Then
            Return ErrorInfo(iStatus, 401, "Authentication failed")
        End If

        Dim sBody As String = New StreamReader(oRequest.InputStream).ReadToEnd()
        Dim sMethod As String = oRequest.HttpMethod
        If lPath.Length = 4 AndAlso UCase(lPath(1) & "/" & lPath(2) & "/" & lPath(3)) = "PROFILE/PASSWORD/PORTAL" AndAlso sMethod = "PUT" Then
            Dim xBody As XmlElement = Load(sBody)
            If Child(xBody, "oldPassword")?.InnerText <> Child(xUser, "Password").InnerText Then Return ErrorInfo(iStatus, 400, "Invalid old password")
            If Child(xBody, "newPassword") Is Nothing Then Return ErrorInfo(iStatus, 400, "newPassword is missing")
            Child(xUser, "Password").InnerText = Child(xBody, "newPassword").InnerText
            Return ""
        End If
        If lPath.Length < 2 OrElse UCase(lPath(1)) <> "SERVICES" Then Return ErrorInfo(iStatus, 404, "Not found")

        Dim xServices As XmlElement = Child(xUser, "Services")
        If lPath.Length = 2 Then
            If sMethod <> "GET" Then Return ErrorInfo(iStatus, 405, "Method not allowed")
            Dim s As New StringBuilder("<Services xmlns=""" & XsiNs & """>")
            For Each x As XmlElement In xServices.ChildNodes.OfType(Of XmlElement)()
                s.Append("<service><name>" & x.LocalName & "</name><uri>/v2.0/user/" & lPath(0) & "/services/" & LCase(x.LocalName) & "</uri></service>")
            Next
            Return s.Append("</Services>").ToString()
        End If

        Dim xTarget As XmlElement = Child(xServices, lPath(2))
        If xTarget Is Nothing Then Return ErrorInfo(iStatus, 404, "[Error 4410] Service is not assigned to the user")
        For n As Integer = 3 To lPath.Length - 1
            If UCase(lPath(n)) = "LOCATION" AndAlso n = lPath.Length - 2 Then
                ' An Anywhere location is addressed by its number.
                Dim xLocations As XmlElement = Child(xTarget, "locations")
                If xLocations Is Nothing Then xLocations = xTarget.AppendChild(m_Users.CreateElement("locations", XsiNs))
                Dim sNumber As String = lPath(n + 1)
                Dim xLocation As XmlElement = xLocations.ChildNodes.OfType(Of XmlElement)().FirstOrDefault(Function(l) Child(l, "phoneNumber")?.InnerText = sNumber)
                If sMethod = "POST" Then
                    If xLocation IsNot Nothing Then Return ErrorInfo(iStatus, 409, "Location " & sNumber & " exists already")
                    Dim xSent As XmlElement = Load(sBody)
                    xLocation = xLocations.AppendChild(m_Users.CreateElement("location", XsiNs))
                    xLocation.AppendChild(m_Users.CreateElement("phoneNumber", XsiNs)).InnerText = sNumber
                    Merge(xLocation, xSent)
                    Return ""
                End If
                If xLocation Is Nothing Then Return ErrorInfo(iStatus, 404, "Location " & sNumber & " not found")
                If sMethod = "DELETE" Then
                    xLocations.RemoveChild(xLocation)
                    Return ""
                End If
                xTarget = xLocation
                Exit For
            End If
            xTarget = Child(xTarget, lPath(n))
            If xTarget Is Nothing Then Return ErrorInfo(iStatus, 404, "Not found")
        Next

        Select Case sMethod
            Case "GET" : Return xTarget.OuterXml
            Case "PUT"
                Merge(xTarget, Load(sBody))
                Return ""
        End Select
        Return ErrorInfo(iStatus, 405, "Method not allowed")
    End Function

    Private Shared Function Load(sXml As String) As XmlElement
        Dim x As New XmlDocument
        x.LoadXml(sXml)
        Return x.DocumentElement
    End Function

    ''' <summary>Each element sent replaces or joins the stored one of its name; xs:nil='true' removes it.</summary>
    Private Sub Merge(xStored As XmlElement, xSent As XmlElement)
        ' Nothing sent is checked against the XSI schema here, so unknown elements are stored as
        ' well, whereas the real server rejects a body that its schema does not allow.
        For Each x As XmlElement In xSent.ChildNodes.OfType(Of XmlElement)()
            Dim xOld As XmlElement = Child(xStored, x.LocalName)
            If x.GetAttribute("nil", NilNs) = "true" Then
                If xOld IsNot Nothing Then xStored.RemoveChild(xOld)
            ElseIf xOld Is Nothing Then
                xStored.AppendChild(m_Users.ImportNode(x, True))
            ElseIf x.ChildNodes.OfType(Of XmlElement)().Any() Then
                Merge(xOld, x)
            Else
                xOld.InnerText = x.InnerText
            End If
        Next
    End Sub
End Class

Module Program
    ''' <summary>XsiServer &lt;port&gt; [&lt;seed file&gt;]: serves until Enter is pressed, or with no input until it is ended.</summary>
    Sub Main(args As String())
        Dim sSeed As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.xml"))
        Dim oServer As New Server(CInt(args(0)), sSeed)
        oServer.Start()
        Console.WriteLine("XSI stand-in on http://127.0.0.1:" & args(0) & "/ with " & sSeed)
        If Console.ReadLine() Is Nothing Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
        oServer.Stop()
    End Sub
End Module
