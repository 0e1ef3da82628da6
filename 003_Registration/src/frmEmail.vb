''' <summary>
''' Online activation: shows the activation request page that frmReg fills in.
''' </summary>
Public Class frmEmail
    Private Sub frmEmail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmReg.Show()
    End Sub
End Class
