' Stand-in for the MAPI mail controls (a Windows mail service, not to be had here): plain components
' that the main window holds; no member of them is called.
Namespace AxMSMAPI
    Public Class AxMAPISession
        Inherits System.ComponentModel.Component
    End Class

    Public Class AxMAPIMessages
        Inherits System.ComponentModel.Component
    End Class
End Namespace
