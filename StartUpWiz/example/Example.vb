' A form with two tabs styled by gp_SetTabs: a folder box, a Browse button that opens the folder dialog
' and a Save button that keeps the folder as a setting.
Imports StartUpWiz
Imports Infragistics.Win.UltraWinTabControl

Module Example
    Sub Main()
        Dim frm As New Form With {.Text = "StartUpWiz example", .ClientSize = New Size(380, 140)}
        Dim tabs As New UltraTabControl With {.Dock = DockStyle.Fill}
        tabs.TabPages.Add("Folders")
        tabs.TabPages.Add("Options")
        gp_SetTabs(tabs)
        Dim txtFolder As New TextBox With {.Location = New Point(10, 15), .Width = 250}
        Dim btnBrowse As New Button With {.Text = "Browse...", .Location = New Point(270, 13)}
        Dim btnSave As New Button With {.Text = "Save", .Location = New Point(270, 45)}
        AddHandler btnBrowse.Click, Sub()
                                        Try
                                            txtFolder.Text = OpenFolderDialog(frm.Handle.ToInt32(), "Choose the reports folder")
                                        Catch ex As Exception
                                            g_subHandleExp("Browse", ex)
                                        End Try
                                    End Sub
        AddHandler btnSave.Click, Sub() MessageBox.Show("Saved: " & g_funWriteSetting("Software\StartUpWiz", "ReportFolder", txtFolder.Text))
        tabs.TabPages(0).Controls.AddRange({txtFolder, btnBrowse, btnSave})
        frm.Controls.Add(tabs)
        Application.Run(frm)
    End Sub
End Module
