' Stand-in of the host's branding, read from a file of "Name=value" lines.
Public Class Branding
    Implements Interfaces.IBranding

    Private ReadOnly m_Texts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(sFile As String)
        For Each sLine As String In IO.File.ReadAllLines(sFile)
            Dim i As Integer = InStr(sLine, "=")
            If i > 1 AndAlso Left(sLine, 1) <> ";" Then m_Texts(Trim(Left(sLine, i - 1))) = Mid(sLine, i + 1)
        Next
    End Sub

    Public Function GetText(sName As String, Optional sDefault As String = "") As String Implements Interfaces.IBranding.GetText
        Dim s As String = Nothing
        Return If(m_Texts.TryGetValue(sName, s), s, sDefault)
    End Function

    Public Function GetInteger(sName As String, iDefault As Integer) As Integer Implements Interfaces.IBranding.GetInteger
        Return CInt(Val(GetText(sName, CStr(iDefault))))
    End Function
End Class
