' Win32 declarations for the shell folder-browser dialog, used by OpenFolderDialog in mdlProcs.
' The BrowseInfo structure carries every handle, pointer and flag as a 32-bit Integer.
Option Strict Off
Option Explicit On

Module APIDecl

    '<<<<<<<<<<<<<<<<<<<<<   Folder Selection API related  >>>>>>>>>>>>>>>>>>>>
    Public Declare Function SHBrowseForFolder Lib "shell32" Alias "SHBrowseForFolder" (ByRef lpbi As BrowseInfo) As Integer
    Public Declare Function SHGetPathFromIDList Lib "shell32" Alias "SHGetPathFromIDList" (ByVal pidList As Integer, ByRef lpBuffer As String) As Integer
    ''' <summary>
    ''' lstrcatA returns a pointer to its first argument, so appending an empty string gives the
    ''' address of the prompt text.
    ''' </summary>
    Public Declare Function lstrcat Lib "kernel32" Alias "lstrcatA" (ByRef lpString1 As String, ByRef lpString2 As String) As Integer
    Public Structure BrowseInfo
        Public hWndOwner As Integer
        Public pIDLRoot As Integer
        Public pszDisplayName As Integer
        Public lpszTitle As Integer
        Public ulFlags As Integer
        Public lpfnCallback As Integer
        Public lParam As Integer
        Public iImage As Integer
    End Structure
    ''' <summary>
    ''' Restricts the dialog to file-system folders.
    ''' </summary>
    Public Const BIF_RETURNONLYFSDIRS As Integer = &H1
End Module
