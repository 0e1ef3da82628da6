''' <summary>
''' The library's example: a window that holds the console simulator, ready at its C:> prompt.
''' </summary>
Public Class frmExample
    Inherits Form
    Friend WithEvents Simulator As New Networkplussim.NetworkplusSimulator With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Networkplus Simulator"
        ClientSize = Simulator.Size
        Controls.Add(Simulator)
    End Sub

    Private Sub frmExample_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Simulator.get_applicationpath = Application.StartupPath
        Simulator.call_simulator()
    End Sub
End Class
