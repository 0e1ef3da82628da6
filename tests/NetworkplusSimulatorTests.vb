Imports Xunit

''' <summary>The console simulator, typed at in the library's example window.</summary>
<Collection("Windows")>
Public Class NetworkplusSimulatorTests
    Implements IDisposable

    Private ReadOnly window As New NetworkplussimExample.frmExample

    Public Sub New()
        window.Show()
        ' Gives Load time to start the simulator so the prompt is showing before a test types.
        Pump(500)
    End Sub

    Private Function Console() As String
        ' The console is the simulator's first child control; TrimEnd drops trailing whitespace so
        ' checks can end at the prompt.
        Return window.Simulator.Controls(0).Text.TrimEnd()
    End Function

    <Theory>
    <InlineData("ipconfig /all")>
    <InlineData("IPCONFIG /ALL")>
    <InlineData("ipconfig/all")>
    Public Sub IpconfigAllAnswersThenPrompts(ByVal command As String)
        ' The data shows the command is matched without regard to case or to a space before the
        ' switch.
        Type(command & "{ENTER}")
        Assert.StartsWith("C:>" & command & vbCrLf & "Windows IP Configuration" & vbCrLf & "Host Name", Console())
        Assert.EndsWith("Autoconfiguration Enabled . . . . : Yes" & vbCrLf & "C:>", Console())
    End Sub

    <Fact>
    Public Sub PingLocalhostRepliesFourTimes()
        Type("ping localhost{ENTER}")
        ' Splitting on the reply text gives one more part than there are replies, hence Length -
        ' 1.
        Assert.Equal(4, Split(Console(), "Reply from ::1: time<1ms").Length - 1)
        Assert.EndsWith("Packets: Sent = 4, Received = 4, Lost = 0 (0% loss)," & vbCrLf & _
            "Approximate round trip times in milli-seconds:" & vbCrLf & _
            "Minimum = 0ms, Maximum = 0ms, Average = 0ms" & vbCrLf & "C:>", Console())
    End Sub

    <Theory>
    <InlineData("dir")>
    <InlineData("ping otherhost")>
    Public Sub OtherCommandsAreNotFound(ByVal command As String)
        Type(command & "{ENTER}")
        Assert.Equal("C:>" & command & vbCrLf & "command not found" & vbCrLf & "C:>", Console())
    End Sub

    <Fact>
    Public Sub NextCommandIsReadFromTheNewPrompt()
        Type("dir{ENTER}")
        Type("ping localhost{ENTER}")
        ' After the first command's output, the second is read from the new prompt; the pattern
        ' takes either line ending after the echoed command.
        Assert.Matches("command not found\r\nC:>ping localhost\r?\n\r\nPinging Host1", Console())
        Assert.EndsWith("Average = 0ms" & vbCrLf & "C:>", Console())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        window.Dispose()
    End Sub
End Class
