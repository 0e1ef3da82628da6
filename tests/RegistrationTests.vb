Imports Xunit
Imports Registration.My.MyProject

''' <summary>
''' The registration window as the program joins it. The licence library's stand-in refuses every
''' key and pass file; the exam simulator's stand-ins lie in CCENT beside the program.
''' </summary>
<Collection("Windows")>
Public Class RegistrationTests
    Implements IDisposable

    ''' <summary>
    ''' An empty file at this path is enough to turn activation off; Dispose deletes it after each
    ''' test.
    ''' </summary>
    Private Shared ReadOnly PassFile As String = "/usr/share/QuadeRen.com/ITESetup/100-105(CCENT)/CCENT/user/PassFile.enc"

    Private Function Reg() As Registration.frmReg
        Forms.frmReg.Show()
        ' Every call returns the same default instance until DisposeAll disposes it.
        Return Forms.frmReg
    End Function

    Private Function ChooseFull() As List(Of String)
        ' Checking optFull inside Answer collects the caption of the box it raises.
        Return Answer(Sub() Reg().optFull.Checked = True)
    End Function

    <Fact>
    Public Sub StartChoosesTheDemo()
        ' Only the final form matters here, so an unused list is passed.
        Dim program = Start(GetType(Registration.frmReg), New List(Of String))
        Dim main = CType(Application.OpenForms("frmReg"), Registration.frmReg)
        Assert.True(main.optDemo.Checked)
        Assert.True(main.cmdActivate.Enabled)
        main.Invoke(New Action(AddressOf main.Close))
        program.Join()
    End Sub

    <Fact>
    Public Sub PassFileTurnsTheActivationOff()
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(PassFile))
        IO.File.WriteAllText(PassFile, "")
        ' With the pass file present, activation and purchase are disabled, and choosing Full is
        ' refused with a box and falls back to Demo.
        Assert.False(Reg().cmdActivate.Enabled)
        Assert.False(Reg().optPurchase.Enabled)
        Assert.Equal({"Key File Error"}, ChooseFull())
        Assert.True(Reg().optDemo.Checked)
    End Sub

    <Fact>
    Public Sub DemoRunsAndTheWindowComesBack()
        ' Next with Demo chosen starts the demo program, which prints what it was given and exits,
        ' and the window stays shown.
        Assert.Equal({"Launch Demo Version"}, Answer(AddressOf Reg().cmdNext.PerformClick))
        Assert.True(Reg().Visible)
    End Sub

    <Fact>
    Public Sub FullShowsTheProductId()
        Assert.Equal({"Activate Full version"}, ChooseFull())
        Assert.True(Reg().TextBox1.Enabled AndAlso Reg().TextBox4.Enabled)
        ' The product ID is a fixed prefix, digits, then four non-space characters.
        Assert.Matches("^CCENT105\d+\S{4}$", Reg().txtProduct.Text)
    End Sub

    <Fact>
    Public Sub KeysAreRefused()
        ChooseFull()
        Reg().TextBox1.Text = "ABCDEFGH"
        Reg().TextBox2.Text = "ABCDEFGH"
        Reg().TextBox3.Text = "ABCDEFGH"
        ' With one field empty the key is not checked; filling all four reaches the licence
        ' library, which refuses every key.
        Assert.Equal({"Enter the Key"}, Answer(AddressOf Reg().cmdNext.PerformClick))
        Reg().TextBox4.Text = "ABCDEFGH"
        Assert.Equal({"Activation key Error"}, Answer(AddressOf Reg().cmdNext.PerformClick))
    End Sub

    <Fact>
    Public Sub EightCharactersMoveTheFocusOn()
        ChooseFull()
        Type("ABCDEFGH")
        Type("12345678")
        Assert.Equal("ABCDEFGH", Reg().TextBox1.Text)
        Assert.Equal("12345678", Reg().TextBox2.Text)
        ' Eight characters in a field move the focus on, so the second Type lands in TextBox2 and
        ' focus ends in TextBox3.
        Assert.True(Reg().TextBox3.Focused)
    End Sub

    <Fact>
    Public Sub PurchaseOpensTheShopOrGoesBackToTheDemo()
        ' An explorer.exe first on PATH that notes the address it was asked to open.
        Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "explorer")).FullName
        Dim opened As String = IO.Path.Combine(folder, "opened")
        ' A shell script named explorer.exe writes its arguments to the file opened; made
        ' executable and put first on PATH, it is what the program starts.
        IO.File.WriteAllText(IO.Path.Combine(folder, "explorer.exe"), "#!/bin/sh" & vbLf & "echo ""$@"" > " & opened & vbLf)
        Process.Start("chmod", "+x " & folder & "/explorer.exe").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' A file from an earlier run would otherwise pass the check.
        IO.File.Delete(opened)
        Assert.Equal({"Purchase Full Version"}, Answer(Sub() Reg().optPurchase.Checked = True, DialogResult.Yes))
        ' Gives the started script time to write its file.
        Pump(1000)
        Assert.Equal("http://www.quaderen.example/exam-details/cisco-ccent.htm", IO.File.ReadAllText(opened).Trim())
        ChooseFull()
        Answer(Sub() Reg().optPurchase.Checked = True, DialogResult.No)
        Assert.True(Reg().optDemo.Checked)
    End Sub

    <Fact>
    Public Sub OnlineRequestFillsInTheActivationPage()
        Answer(AddressOf Reg().cmdActivate.PerformClick)
        Assert.True(Forms.frmEmail.Visible)
        Dim page As String = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OnlineActivation.html"))
        ' The page is written beside the program with the product ID and host name, so the test
        ' rebuilds both the same way.
        Assert.Contains("""productid"" value=" & Forms.frmReg.GetProdID() & " size=""30""", page)
        Assert.Contains("""nameofhost"" value=" & Net.Dns.GetHostEntry(Net.Dns.GetHostName()).HostName, page)
    End Sub

    ' Run by run.sh in a network namespace of its own, with only the loopback up.
    <Fact, Trait("Network", "None")>
    Public Sub WithoutANetworkTheRequestOffersManualActivation()
        Assert.Equal({"No Internet Connection"}, Answer(AddressOf Reg().cmdActivate.PerformClick, DialogResult.No))
        Assert.True(Forms.frmReg.Visible)
        Assert.Null(Application.OpenForms("frmPrint"))
        ' Answering Yes opens manual activation: frmReg hides and frmPrint shows its product ID
        ' until closed.
        Answer(AddressOf Reg().cmdActivate.PerformClick, DialogResult.Yes)
        Assert.True(Forms.frmPrint.Visible)
        Assert.Equal(Forms.frmReg.GetProdID(), Forms.frmPrint.lblPid.Text)
        Assert.False(Forms.frmReg.Visible)
        Forms.frmPrint.Close()
        Assert.True(Forms.frmReg.Visible)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Dim program = Start(GetType(Registration.frmReg), New List(Of String))
        Dim main = CType(Application.OpenForms("frmReg"), Registration.frmReg)
        main.Invoke(New Action(AddressOf main.cmdExit.PerformClick))
        ' Join(5000) is False if the thread is still running after five seconds.
        Assert.True(program.Join(5000))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removes the pass file so the next test finds activation available.
        If IO.File.Exists(PassFile) Then IO.File.Delete(PassFile)
        DisposeAll()
    End Sub
End Class
