<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvOption
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblExam = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblExam
        '
        Me.lblExam.AutoSize = True
        Me.lblExam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExam.Location = New System.Drawing.Point(35, 23)
        Me.lblExam.Name = "lblExam"
        '
        'frmAdvOption
        '
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(500, 120)
        Me.Controls.Add(Me.lblExam)
        Me.MaximizeBox = False
        Me.Name = "frmAdvOption"
        Me.Text = "Advanced Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExam As System.Windows.Forms.Label
End Class
