''' <summary>
''' The advanced options of the exam chosen in frmSelExam.
''' </summary>
Public Class frmAdvOption
    Private Sub frmAdvOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblExam.Text = "Exam: " & frmSelExam.ExamSelected
    End Sub

    Private Sub frmAdvOption_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmITE.Show()
    End Sub
End Class
