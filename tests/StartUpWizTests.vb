Imports Microsoft.Win32
Imports Infragistics.Win.UltraWinTabControl
Imports StartUpWiz

Public Class StartUpWizTests

    <Fact>
    Public Sub StyledTabsShowTheActiveColoursAndNoFocusRectangle()
        Using frm As New Form With {.ClientSize = New Size(300, 150), .StartPosition = FormStartPosition.Manual}
            Dim tabs As New UltraTabControl With {.Dock = DockStyle.Fill}
            tabs.TabPages.Add("General")
            tabs.TabPages.Add("Folders")
            ' Styling is applied before the control is added to the form and shown.
            gp_SetTabs(tabs)
            frm.Controls.Add(tabs)
            frm.Show()
            tabs.Refresh()
            ' The tabs must be painted on screen now, because CopyFromScreen reads real screen
            ' pixels.
            Application.DoEvents()
            Dim rect As Rectangle = tabs.RectangleToScreen(tabs.GetTabRect(0))
            Using bmp As New Bitmap(rect.Width, rect.Height), g As Graphics = Graphics.FromImage(bmp)
                g.CopyFromScreen(rect.Location, Point.Empty, rect.Size)
                Dim topColor As Color = bmp.GetPixel(3, 0)
                ' Each channel of the tab's top-edge pixel must be within 8 of 251, 230, 148.
                Assert.True(Math.Abs(topColor.R - 251) < 8 AndAlso Math.Abs(topColor.G - 230) < 8 AndAlso Math.Abs(topColor.B - 148) < 8, topColor.ToString)
                ' The focus rectangle would run two pixels inside the tab; there the gradient is even.
                For x As Integer = 3 To rect.Width - 4
                    ' Every pixel along row 2 must match the one at x = 3. A focus rectangle would
                    ' break that run.
                    Assert.Equal(bmp.GetPixel(3, 2), bmp.GetPixel(x, 2))
                Next
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SettingIsWrittenUnderTheCurrentUser()
        Const strKey As String = "Software\StartUpWizTest"
        Try
            Assert.True(g_funWriteSetting(strKey, "Folder", "/tmp/reports"))
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(strKey)
                Assert.Equal("/tmp/reports", key.GetValue("Folder"))
            End Using
        Finally
            ' The False argument keeps cleanup from throwing when the key was never created.
            Registry.CurrentUser.DeleteSubKeyTree(strKey, False)
        End Try
        ' A Nothing key path must give False.
        Assert.False(g_funWriteSetting(Nothing, "Folder", "/tmp/reports"))
    End Sub

    <Fact>
    Public Sub ErrorBoxShowsWhereTheProblemWas()
        Using closer As New BoxCloser
            ' Exactly one box, captioned "Error", is expected.
            g_subHandleExp("frmSetup", New InvalidOperationException("no folder"))
            Assert.Equal({"Error"}, closer.Captions)
        End Using
    End Sub
End Class
