' Sends HTTP requests to a base URL kept in m_url, adds an Authorization header from m_creds,
' follows one 302 redirect by hand, and parses the response text into a dbPacket with
' UCDatabase.StringToPacket. Before a GET goes out, the flags in m_services are checked, and a
' disabled service gets an empty packet with no network call. The remaining handlers mark a tab
' page as edited by setting its Tag to "x", collect the phone numbers of deleted grdAnywhere rows
' in m_DelLoc, and keep one checked row in column 0 of grdOutgoing. Errors go to DealError, and
' execution resumes at the next statement.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports UCClientUi
Imports UCClient
Imports welvaVia.welvaViaGlobal
Imports System.Net
Imports System.Web.Services
Imports Newtonsoft.Json
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Partial Friend Class frmFeatures
    Inherits System.Windows.Forms.Form
#Region "Control"

    Public Delegate Sub Delegate_UpdateSettings(sType As String, xResp As dbPacket)
    ''' <summary>
    ''' The URL is m_url followed by sReq, and sXml is the body. When the final status is 400 or
    ''' above, the packet's "summary" value is appended to sErr, with CRLF between entries: sErr "A"
    ''' and summary "B" give "A" CRLF "B".
    ''' </summary>
    Public Function XsiRequest(sMethod As String, sReq As String,
                                sXml As String, Optional ByRef sErr As String = "") As dbPacket
        ' Resume Next in the handler means a failing statement is reported and the following
        ' statement still runs, so later steps can execute after an earlier one failed.
        On Error GoTo sE
        Dim xReq As HttpWebRequest
        Dim dsXmlRequestStream As Stream
        Dim xResponse As HttpWebResponse
        Dim sResponse As String
        Dim uEncoding As System.Text.Encoding
        Dim xResponseStream As Stream
        Dim xStreamReader As StreamReader
        Dim xResponseDataXml As dbPacket
        Dim bRequestStr() As Byte

        ' ASCII encoding turns any character outside 0-127 into '?', and ContentLength is later
        ' set from this byte count even for GET.
        bRequestStr = System.Text.ASCIIEncoding.ASCII.GetBytes(sXml)
        ' An empty sReq skips the service check and requests m_url itself.
        If Len(sReq) = 0 Then
        ElseIf sMethod = "GET" And InStr(sReq, "CommPilotExpress/") > 0 Then
            ' Every path under "CommPilotExpress/" is gated by the single "CommPilotExpress" flag,
            ' with "0" passed as the fallback value.
            If m_services IsNot Nothing Then If IsFalse(m_services.Value("CommPilotExpress", "0")) Then Return New dbPacket
        ElseIf sMethod = "GET" And InStr(sReq, "/") = 0 Then
            ' A GET with no slash uses sReq itself as the flag name, so sReq "X" with X switched
            ' off returns an empty packet without contacting the server.
            If m_services IsNot Nothing Then If IsFalse(m_services.Value(sReq, "0")) Then Return New dbPacket
        End If

        xReq = HttpWebRequest.Create(m_url & sReq)
        xReq.Proxy = WebRequest.GetSystemWebProxy
        xReq.Proxy.Credentials = CredentialCache.DefaultCredentials
        xReq.Method = sMethod
        ' Redirects are turned off here so the code can handle the 302 itself, resend the
        ' Authorization header, and capture a new base URL.
        xReq.AllowAutoRedirect = False
        xReq.Headers("Authorization") = m_creds
        xReq.ContentLength = bRequestStr.Length


        If sMethod = "PUT" Or sMethod = "POST" Then
            dsXmlRequestStream = xReq.GetRequestStream()
            dsXmlRequestStream.Write(bRequestStr, 0, bRequestStr.Length)
            dsXmlRequestStream.Close()
        End If

        xReq.KeepAlive = True
        ' The wrapper returns error responses instead of throwing, so 4xx and 5xx bodies still
        ' reach parsing and the sErr step.
        xResponse = GetResponse(xReq)
        If xResponse Is Nothing Then Return New dbPacket
        ' Only one hop is handled here, and the second request keeps the default
        ' AllowAutoRedirect, so any further redirect is followed by the framework.
        If xResponse.StatusCode = HttpStatusCode.Found Then
            If sReq = "services" Then
                m_url = Replace(xResponse.Headers.Item("Location"), "/services", "/")
            End If
            xResponse.Close()
            ' The Location header is read from the response just closed, and the body is written
            ' again because a new request object is built.
            xReq = HttpWebRequest.Create(xResponse.Headers.Item("Location"))
            xReq.Method = sMethod
            xReq.Headers("Authorization") = m_creds
            xReq.Proxy = WebRequest.GetSystemWebProxy
            xReq.Proxy.Credentials = CredentialCache.DefaultCredentials

            If sMethod = "PUT" Or sMethod = "POST" Then
                dsXmlRequestStream = xReq.GetRequestStream()
                dsXmlRequestStream.Write(bRequestStr, 0, bRequestStr.Length)
                dsXmlRequestStream.Close()
            End If

            xResponse = GetResponse(xReq)
        End If
        xResponseStream = xResponse.GetResponseStream()
        ' Code page 0 is the system ANSI default. If that is 1252, ISO-8859-1 (28591) is used
        ' instead, which maps every byte 0-255 to the same code point, so no byte is lost.
        uEncoding = System.Text.Encoding.GetEncoding(0)
        If uEncoding.CodePage = 1252 Then uEncoding = System.Text.Encoding.GetEncoding(28591)
        xStreamReader = New StreamReader(xResponseStream, uEncoding)
        sResponse = xStreamReader.ReadToEnd()
        xStreamReader.Close()
        xResponseStream.Close()
        xResponse.Close()

        xResponseDataXml = UCDatabase.StringToPacket(sResponse)

        ' StatusCode is read after Close, and only statuses of 400 or above add to sErr.
        If xResponse.StatusCode >= HttpStatusCode.BadRequest Then sErr = sErr & IIf(Len(sErr) > 0, vbCrLf, "") & xResponseDataXml.Value("summary")
        Return xResponseDataXml

sE:
        DealError(Err.Description & "  @  " & "frmFeatures.XsiRequest")
        Resume Next
    End Function
    ''' <summary>
    ''' When the server answers with an HTTP error status, the WebException carries that response
    ''' and it is returned. When there is no response, wex.Response is Nothing, and any other
    ''' exception also gives Nothing, which callers test.
    ''' </summary>
    Public Function GetResponse(ByVal wreq As HttpWebRequest) As HttpWebResponse
        Dim wresp As HttpWebResponse
        Try
            wresp = wreq.GetResponse()
        Catch wex As System.Net.WebException
            wresp = wex.Response
        Catch ex As Exception
            Return Nothing
        End Try

        Return wresp
    End Function

    ''' <summary>
    ''' Follows the same flow as XsiRequest but with DELETE, no body, no proxy and no service check.
    ''' Because it calls HttpWebRequest.GetResponse directly, an HTTP error status raises an
    ''' exception that goes to the sE handler instead of being parsed.
    ''' </summary>
    Public Function DeleteRequest(sReq As String) As dbPacket
        On Error GoTo sE
        Dim xReq As HttpWebRequest
        Dim xResponse As HttpWebResponse
        Dim sResponse As String
        Dim uEncoding As System.Text.Encoding
        Dim xResponseStream As Stream
        Dim xStreamReader As StreamReader
        Dim xResponseDataXml As dbPacket

        xReq = HttpWebRequest.Create(m_url & sReq)
        xReq.Method = "DELETE"
        xReq.AllowAutoRedirect = False
        xReq.Headers("Authorization") = m_creds
        xResponse = xReq.GetResponse
        If xResponse Is Nothing Then Return New dbPacket
        ' As in XsiRequest, one 302 is followed by hand so the Authorization header is sent again.
        If xResponse.StatusCode = HttpStatusCode.Found Then
            xResponse.Close()
            xReq = HttpWebRequest.Create(xResponse.Headers.Item("Location"))
            xReq.Method = "DELETE"
            xReq.Headers("Authorization") = m_creds
            xResponse = xReq.GetResponse()
        End If
        xResponseStream = xResponse.GetResponseStream()
        uEncoding = System.Text.Encoding.GetEncoding(0)
        If uEncoding.CodePage = 1252 Then uEncoding = System.Text.Encoding.GetEncoding(28591)
        xStreamReader = New StreamReader(xResponseStream, uEncoding)
        sResponse = xStreamReader.ReadToEnd()
        xStreamReader.Close()
        xResponseStream.Close()
        xResponse.Close()

        xResponseDataXml = UCDatabase.StringToPacket(sResponse)
        Return xResponseDataXml



sE:
        DealError(Err.Description & "  @  " & "frmFeatures.DeleteRequest")
        Resume Next
    End Function

    Private Sub Page1_Changed(sender As System.Object, e As System.EventArgs) Handles txtForwardNoAnsRings.TextChanged, chkForwardAll.CheckedChanged, txtForwardAll.TextChanged, chkForwardBusy.CheckedChanged, txtForwardBusy.TextChanged, chkForwardNoAns.CheckedChanged, txtForwardNoAns.TextChanged, chkForwardUnavail.CheckedChanged, txtForwardUnavail.TextChanged
        On Error GoTo sE

        ' A Tag of "x" marks this page as edited, and each PageN_Changed handler does the same for
        ' its own page.
        TabPage1.Tag = "x"

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page1_Changed")
        Resume Next
    End Sub
    Private Sub Page2a_Changed(sender As System.Object, e As System.EventArgs) Handles radOutgoingMatch1.CheckedChanged, radOutgoingMatch2.CheckedChanged, chkAuto.CheckedChanged, chkAutoShow.CheckedChanged
        On Error GoTo sE

        TabPage2a.Tag = "x"
        ' The two radios are kept opposite. Checking radOutgoingMatch1 unchecks radOutgoingMatch2,
        ' which re-enters this handler and sets radOutgoingMatch1 to True again, a value it
        ' already has, so the recursion stops.
        If sender Is radOutgoingMatch1 Then radOutgoingMatch2.Checked = Not radOutgoingMatch1.Checked
        If sender Is radOutgoingMatch2 Then radOutgoingMatch1.Checked = Not radOutgoingMatch2.Checked
        ' The label text depends on chkAuto: the "when no match" wording when it is checked, and
        ' "manual selection" when it is not.
        If sender Is chkAuto Then lOutNumber.Text = QT("Number to use") & " (" & QT(IIf(chkAuto.Checked, "when no match", "manual selection")) & "):"

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page2a_Changed")
        Resume Next
    End Sub
    Private Sub Page3_Changed(sender As System.Object, e As System.EventArgs) Handles chkRemote.CheckedChanged, txtRemote.TextChanged
        On Error GoTo sE

        TabPage3.Tag = "x"

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page3_Changed")
        Resume Next
    End Sub
    Private Sub Page4_Changed(sender As System.Object, e As System.EventArgs) Handles chkDnd.CheckedChanged, chkHideTel.CheckedChanged
        On Error GoTo sE

        TabPage4.Tag = "x"

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page4_Changed")
        Resume Next
    End Sub
    Private Sub Page5_Changed(sender As System.Object, e As System.EventArgs) Handles radInBusy1.CheckedChanged, radInBusy2.CheckedChanged, radInNoans1.CheckedChanged, radInNoans2.CheckedChanged, txtInAlso.TextChanged, txtInBusyForward.TextChanged, txtInNoansForward.TextChanged
        On Error GoTo sE

        TabPage5.Tag = "x"

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page5_Changed")
        Resume Next
    End Sub
    Private Sub Page6_Changed(sender As System.Object, e As System.EventArgs) Handles radOut1.CheckedChanged, chkOutEmail.CheckedChanged, txtOutEmail.TextChanged
        On Error GoTo sE

        TabPage6.Tag = "x"

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page6_Changed")
        Resume Next
    End Sub
    Private Sub Page7_Changed(sender As System.Object, e As System.EventArgs) Handles txtBusyExclude1.TextChanged, txtBusyExclude2.TextChanged, txtBusyExclude3.TextChanged, txtBusyForward.TextChanged
        On Error GoTo sE

        TabPage7.Tag = "x"

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page7_Changed")
        Resume Next
    End Sub
    Private Sub Page8_Changed(sender As System.Object, e As System.EventArgs) Handles txtUnavailExclude1.TextChanged, txtUnavailExclude2.TextChanged, txtUnavailExclude3.TextChanged, txtUnavailForward.TextChanged
        On Error GoTo sE

        TabPage8.Tag = "x"

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page8_Changed")
        Resume Next
    End Sub
    Private Sub Page9_Changed(sender As System.Object, e As System.EventArgs) Handles dtPaUntilDate.ValueChanged, dtPaUntilTime.ValueChanged, chkPaEnabled.CheckStateChanged, chkPaRingSplash.CheckStateChanged, chkPaUntilEnabled.CheckedChanged, chkPaTransferEnabled.CheckStateChanged, cmbPaAvailability.SelectedIndexChanged, txtPaTo.TextChanged
        On Error GoTo sE

        TabPage9.Tag = "x"

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page9_Changed")
        Resume Next
    End Sub
    '===========================================================================================
    Private Sub grdAnywhere_CellBeginEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grdAnywhere.CellBeginEdit
        ' Marks the page as edited when a cell edit begins, whether or not the value ends up
        ' changing.
        On Error GoTo sE
        TabPage2.Tag = "x"
        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page2_Changed")
        Resume Next
    End Sub

    Private Sub grdAnywhere_UserDeletingRow(sender As System.Object, e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grdAnywhere.UserDeletingRow
        On Error GoTo sE
        ' Existing rows carry their dbPacket in Tag, and only those are recorded for deletion.
        Dim xLoc As dbPacket = e.Row.Tag
        If xLoc Is Nothing Then Exit Sub 'We are deleting a new row that we didnt edit

        TabPage2.Tag = "x"
        ' m_DelLoc is a comma-terminated list: deleting "100" then "200" gives "100,200,".
        m_DelLoc &= xLoc.Value("phoneNumber") & ","

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.grdAnywhere_UserDeletingRow")
        Resume Next
    End Sub

    Private Sub txtNewPassword2_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNewPassword.TextChanged, txtNewPassword2.TextChanged
        On Error GoTo sE
        ' The warning image shows while the two entries differ, and it is hidden when both are
        ' equal, including when both are empty.
        lblPasswordImg.Visible = txtNewPassword.Text <> txtNewPassword2.Text
        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.txtNewPassword_TextChanged")
        Resume Next
    End Sub

    Private Sub Page2_Changed(sender As System.Object, e As System.EventArgs) Handles chkAnywhereAll.CheckedChanged
        On Error GoTo sE
        TabPage2.Tag = "x"
        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.Page2_Changed")
        Resume Next
    End Sub

    Private Sub grdOutgoing_CurrentCellDirtyStateChanged(sender As System.Object, e As System.EventArgs) Handles grdOutgoing.CurrentCellDirtyStateChanged
        On Error GoTo sE
        If Not grdOutgoing.IsCurrentCellDirty Then Exit Sub
        ' Only a pending change in the checkbox column matters here. Moving the current cell to
        ' column 1 ends the edit, which commits the value and raises CellEndEdit at once.
        If grdOutgoing.CurrentCell.ColumnIndex <> 0 Then Exit Sub

        'make the check box in the cell bound to the dataGridView current cell.
        'this is needed to solve the problem of the first click
        'set the selection of a radio button (checkbox) immediately after it been clicked
        grdOutgoing.CurrentCell = grdOutgoing.Item(1, grdOutgoing.CurrentCell.RowIndex)

        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.grdOutgoing_CurrentCellDirtyStateChanged")
        Resume Next
    End Sub

    Private Sub grdOutgoing_CellEndEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdOutgoing.CellEndEdit
        On Error GoTo sE
        ' bBusy is Static and survives between calls. It stops re-entry while this handler writes
        ' cell values, which can raise grid events again.
        Static bBusy As Boolean = False
        If bBusy Then Exit Sub
        bBusy = True
        Dim bFound As Boolean = False
        If grdOutgoing.CurrentCell IsNot Nothing Then
            For n As Integer = 0 To grdOutgoing.RowCount - 1
                If CBool(grdOutgoing.Rows(n).Cells(0).Value) Then
                    ' Every checked row except the edited one is cleared, and bFound becomes true
                    ' only if the edited row itself stayed checked.
                    If grdOutgoing.CurrentCell.RowIndex <> n Then
                        grdOutgoing.Rows(n).Cells(0).Value = False
                    Else
                        bFound = True
                    End If
                End If
            Next
        End If
        ' If the user unchecked the only checked row, the check falls back to row 0. For example,
        ' with three rows and row 2 unchecked, row 0 becomes checked. This step needs a row 0 to
        ' exist.
        If Not bFound Then grdOutgoing.Rows(0).Cells(0).Value = True
        TabPage2a.Tag = "x"

        bBusy = False
        Exit Sub
sE:
        DealError(Err.Description & "  @  " & "frmFeatures.grdOutgoing_CellEndEdit")
        Resume Next
    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub Label35_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Text changes in txtPaTo are already flagged by Page9_Changed, which handles the same event,
    ''' so this handler adds nothing to that.
    ''' </summary>
    Private Sub txtPaTo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtPaTo.TextChanged

    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub chkPaEnabled_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPaEnabled.CheckedChanged

    End Sub

    Private Sub TextBox4_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub chkPaRingSplash_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPaRingSplash.CheckedChanged

    End Sub

    Private Sub TextBox5_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub
#End Region
End Class
