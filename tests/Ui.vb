Imports System.Threading

''' <summary>
''' Works the programs' windows as a user would: keys go through SendKeys to the active window,
''' and each message box that opens is read and answered.
''' </summary>
Public Module Ui
    Public Sub Pump(Optional ByVal ms As Integer = 300)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < until
    End Sub

    Public Sub DisposeAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    Public Sub Type(ByVal keys As String)
        SendKeys.SendWait(keys)
        Pump()
    End Sub

    ''' <summary>
    ''' Starts a program as it starts itself, its message loop on a thread of its own, and notes the
    ''' forms that it shows, watched from this thread, until its main form stands alone.
    ''' </summary>
    Public Function Start(ByVal mainForm As Type, ByVal seen As List(Of String)) As Thread
        Dim program As New Thread(Sub() mainForm.Assembly.EntryPoint.Invoke(Nothing, {New String() {}}))
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        Dim shown As String
        Do
            Thread.Sleep(50)
            shown = Join(Application.OpenForms.Cast(Of Form).ToArray().Where(Function(f) f.Visible).Select(Function(f) f.Name).ToArray(), ",")
            If shown <> "" AndAlso (seen.Count = 0 OrElse seen.Last() <> shown) Then seen.Add(shown)
        Loop Until shown = mainForm.Name OrElse Not program.IsAlive
        Return program
    End Function

    ''' <summary>Runs the action, answering every message box it opens; gives their captions.</summary>
    Public Function Answer(ByVal action As Action, Optional ByVal reply As DialogResult = DialogResult.OK) As List(Of String)
        Dim captions As New List(Of String)
        Using t As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal Then captions.Add(f.Text) : f.DialogResult = reply
                                   Next
                               End Sub
            t.Start()
            action()
            Pump()
        End Using
        Return captions
    End Function
End Module
