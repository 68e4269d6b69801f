'Plays the part of the system's menu program: sets the shared values from the settings and opens the documents module.
'Usage: DMStart.exe [branch document-number]
Module Start
    Sub Main(ByVal args() As String)
        For Each sKey As String In ConfigurationManager.AppSettings.AllKeys
            Dim fld As Reflection.FieldInfo = GetType(ModCommon).GetField(sKey)
            fld.SetValue(Nothing, Convert.ChangeType(ConfigurationManager.AppSettings(sKey), fld.FieldType))
        Next
        sComponentPath = Application.StartupPath
        sStartupPath = Application.StartupPath
        If args.Length >= 2 Then
            sLinkBranch = args(0)
            sLinkDoc = args(1)
        End If
        Application.Run(New DMUpdtDocs)
    End Sub
End Module
