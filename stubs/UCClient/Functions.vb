' Stand-in of the host library's helper functions.
Imports System.Windows.Forms

Namespace Base
    Public Module Functions
        ''' <summary>True for True, a number other than 0, "yes" or "on", in any case.</summary>
        Public Function IsTrue(oValue As Object) As Boolean
            Dim s As String = UCase(Trim(CStr(If(oValue, ""))))
            Return s = "TRUE" OrElse s = "YES" OrElse s = "ON" OrElse (IsNumeric(s) AndAlso Val(s) <> 0)
        End Function

        Public Function IsFalse(oValue As Object) As Boolean
            Return Not IsTrue(oValue)
        End Function

        Public Function Exist(sPath As String) As Boolean
            Return IO.File.Exists(sPath) OrElse IO.Directory.Exists(sPath)
        End Function

        ''' <summary>Selects the item whose Id matches, without regard to case; none when no item does.</summary>
        Public Sub SetComboId(cmb As ComboBox, oId As Object)
            For i As Integer = 0 To cmb.Items.Count - 1
                Dim o As Object = cmb.Items(i)
                If String.Equals(CStr(o.Id), CStr(oId), StringComparison.OrdinalIgnoreCase) Then
                    cmb.SelectedIndex = i
                    Exit Sub
                End If
            Next
            cmb.SelectedIndex = -1
        End Sub

        ''' <summary>Selects the item shown as sText, else the first that starts with it and a space.</summary>
        Public Sub SetComboText(cmb As ComboBox, sText As String)
            Dim i As Integer = cmb.FindStringExact(sText)
            If i < 0 Then i = cmb.FindString(sText & " ")
            cmb.SelectedIndex = i
        End Sub

        ''' <summary>
        ''' Loads the assembly at sPath, its name matched without regard to case as on the host's
        ''' Windows, and creates its class sClass; Nothing when either is missing.
        ''' </summary>
        Public Function CreateNetObjectFrom(sPath As String, sClass As String) As Object
            sPath = sPath.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Dim sDir As String = IO.Path.GetDirectoryName(sPath)
            If Not IO.Directory.Exists(sDir) Then Return Nothing
            sPath = Array.Find(IO.Directory.GetFiles(sDir), Function(s) String.Equals(s, sPath, StringComparison.OrdinalIgnoreCase))
            If sPath Is Nothing Then Return Nothing
            Return Reflection.Assembly.LoadFrom(sPath).CreateInstance(sClass, True)
        End Function
    End Module
End Namespace
