' Shared helpers for styling Infragistics tab controls and writing string values under
' HKEY_CURRENT_USER. They also show the shell folder picker through the APIDecl declarations and
' report exceptions in a message box.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32

Public Module mdlProcs
    Public Sub gp_SetTabs(ByVal ctrl As Infragistics.Win.UltraWinTabControl.UltraTabControl)
        'Sets tabs  display properties of the specified tabcontorls
        ctrl.DrawFilter = New NoFocusRect
        With ctrl
            .UseHotTracking = Infragistics.Win.DefaultableBoolean.True
            .Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Office2003
            .UseOsThemes = Infragistics.Win.DefaultableBoolean.True
            .ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
            .ActiveTabAppearance.BackColor = Color.FromArgb(251, 230, 148)
            .ActiveTabAppearance.BackColor2 = Color.FromArgb(238, 149, 21)
            .HotTrackAppearance.BackColor = Color.Gold
            .HotTrackAppearance.BackColor2 = Color.LemonChiffon
            .TabHeaderAreaAppearance.BackColor = Color.WhiteSmoke
        End With
    End Sub

    ''' <summary>
    ''' Returns True after the write. Any exception yields False instead of propagating, and Finally
    ''' closes the key either way.
    ''' </summary>
    Public Function g_funWriteSetting(ByVal strSubKey As String, ByVal strName As String, ByVal strValue As String) As Boolean

        Dim regKey As RegistryKey = Nothing

        Try
            ' CreateSubKey opens the key if it already exists, so repeated writes reuse it.
            regKey = Registry.CurrentUser.CreateSubKey(strSubKey)
            regKey.SetValue(strName, strValue)
            g_funWriteSetting = True
        Catch
            g_funWriteSetting = False
        Finally
            If Not regKey Is Nothing Then regKey.Close()
        End Try
    End Function
    Public Function OpenFolderDialog(ByVal hWndOwner As Integer, ByVal strPrompt As String) As String
        Dim intPos As Integer
        Dim intRC As Integer
        Dim tmpPath As String
        ' Preallocated buffer that the shell fills with the chosen path.
        tmpPath = Space(512)
        Dim Browse_For_Folder As BrowseInfo
        With Browse_For_Folder
            .hWndOwner = hWndOwner
            .lpszTitle = lstrcat(strPrompt, "")
            .ulFlags = BIF_RETURNONLYFSDIRS
        End With
        ' Returns an item ID list pointer, or 0 on cancel.
        intRC = SHBrowseForFolder(Browse_For_Folder)
        ' On cancel the result is 0 and an empty string is returned.
        If intRC Then
            intRC = SHGetPathFromIDList(intRC, tmpPath)
            If intRC Then
                ' Cuts the path at the first null. For example, "C:\Data" then Chr(0) gives intPos
                ' 8, and Left keeps 7 characters. If no null is found, intPos is 0 and Math.Max
                ' makes the result empty.
                intPos = InStr(tmpPath, Chr(0))
                tmpPath = Left(tmpPath, Math.Max(intPos - 1, 0))
            Else
                tmpPath = ""
            End If
        Else
            tmpPath = ""
        End If

        OpenFolderDialog = tmpPath
    End Function


    Public Sub g_subHandleExp(ByVal strFrom As String, ByVal ex As Exception)
        ' Common error handling procedure
        ' to display error info in a messagebox
        System.Windows.Forms.MessageBox.Show("Problem was encountered in " & strFrom & Microsoft.VisualBasic.ControlChars.CrLf & ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
    End Sub

End Module
