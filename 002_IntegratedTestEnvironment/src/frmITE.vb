''' <summary>
''' The main window. The administrator sign-in hides it, and the other screens show it again.
''' </summary>
Public Class frmITE
    Private Sub cmdAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdmin.Click
        frmPasswd.Show()
        Me.Hide()
    End Sub
End Class
