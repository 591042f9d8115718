' Stand-in of the host library's translation: replaces the texts of a form or control that it
' holds a translation for.
Imports System.Windows.Forms

Public Class Translation
    Public ReadOnly Texts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub TranslateComponent(oControl As Control)
        Dim s As String = Nothing
        If Texts.TryGetValue(oControl.Text, s) Then oControl.Text = s
        For Each c As Control In oControl.Controls
            TranslateComponent(c)
        Next
    End Sub
End Class
