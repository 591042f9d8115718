''' <summary>
''' What the plug-in's forms and controls share: the host's translation and directory user, and QT.
''' </summary>
Public Module welvaViaGlobal
    ''' <summary>The translation, which holds no texts unless the host fills it.</summary>
    Public m_Translate As New UCClient.Translation
    ''' <summary>The directory user's settings, an empty packet unless the host fills it.</summary>
    Public gAdUser As New UCClient.dbPacket

    ''' <summary>
    ''' A text to show: without the accelerator flag its "&amp;" marks are dropped, and "&lt;1&gt;"
    ''' and "&lt;2&gt;" take the parameters. QT("Hello &amp;&lt;1&gt;", False, "Ann") gives "Hello Ann".
    ''' </summary>
    Public Function QT(ByVal sText As String, Optional ByVal bAccelerator As Boolean = False, Optional ByVal sParam1 As String = "", Optional ByVal sParam2 As String = "") As String
        If Not bAccelerator Then sText = Replace(sText, "&", "")
        Return Replace(Replace(sText, "<1>", sParam1), "<2>", sParam2)
    End Function
End Module
