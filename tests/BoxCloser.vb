''' <summary>While it lives, closes every open form (a message box among them) and keeps their captions.</summary>
Friend Class BoxCloser
    Implements IDisposable
    Public ReadOnly Captions As New List(Of String)
    Private WithEvents mTimer As New Timer With {.Interval = 100, .Enabled = True}

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            Captions.Add(frm.Text)
            frm.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub
End Class
