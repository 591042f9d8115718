' Stand-in of the host library's common functions.
Imports System.Text

Public Module Common
    ''' <summary>The name the host shows, which branding may override.</summary>
    Public gAppDisplayName As String = If(Reflection.Assembly.GetEntryAssembly()?.GetName().Name, "")

    ''' <summary>The host logs each error it is handed; here they go to the error output.</summary>
    Public Sub DealError(sError As String)
        Console.Error.WriteLine("Error: " & sError)
    End Sub

    ''' <summary>Encodes a stored secret, as a password in the configuration.</summary>
    Public Function EncodeText(sText As String) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(If(sText, "")))
    End Function

    Public Function DecodeText(sText As String) As String
        Try
            Return Encoding.UTF8.GetString(Convert.FromBase64String(If(sText, "")))
        Catch ex As FormatException
            Return ""
        End Try
    End Function

    Public Function EncodeHash(sText As String) As String
        Using h = Security.Cryptography.SHA256.Create()
            Return BitConverter.ToString(h.ComputeHash(Encoding.UTF8.GetBytes(If(sText, "")))).Replace("-", "")
        End Using
    End Function

    Public Function GetGuid(bCompact As Boolean) As String
        Return Guid.NewGuid().ToString(If(bCompact, "N", "B")).ToUpper()
    End Function
End Module
