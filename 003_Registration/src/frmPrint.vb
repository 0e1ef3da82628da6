''' <summary>
''' Manual activation: shows the product ID that frmReg puts in lblPid.
''' </summary>
Public Class frmPrint
    Private Sub frmPrint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmReg.Show()
    End Sub
End Class
