Module modGlobals
    ' Whether a report shows the company's name and its file's path above the title.
    Public g_blnDisplayName As Boolean
    Public g_blnDisplayPath As Boolean
End Module
