Imports Xunit
Imports IntegratedTestEnvironment.My.MyProject

''' <summary>
''' The program's screens as its own code joins them, through its default form instances. The
''' sign-in helper's stand-in, with its account administrator / Passw0rd, lies beside the program.
''' </summary>
<Collection("Windows")>
Public Class IntegratedTestEnvironmentTests
    Implements IDisposable

    <Fact>
    Public Sub StartShowsTheSplashThenTheMainWindow()
        Dim seen As New List(Of String)
        ' Start runs the entry point on an STA thread, noting each new set of visible forms until
        ' frmITE stands alone; the first set starts with SplashITE.
        Dim program = Start(GetType(IntegratedTestEnvironment.frmITE), seen)
        Dim main As Form = Application.OpenForms("frmITE")
        ' The form lives on the program's thread, so Close goes through Invoke; closing the main
        ' form ends that thread's message loop, which lets Join return.
        main.Invoke(New Action(AddressOf main.Close))
        program.Join()
        Assert.StartsWith("SplashITE", seen.First())
        Assert.Equal("frmITE", seen.Last())
    End Sub

    ''' <summary>
    ''' Fills frmPasswd through its default instance and clicks Submit inside Answer, returning the
    ''' caption of each message box that opened; an empty list means none did.
    ''' </summary>
    Private Function SignIn(ByVal user As String, ByVal password As String) As List(Of String)
        Forms.frmPasswd.Show()
        Forms.frmPasswd.txtUserName.Text = user
        Forms.frmPasswd.txtPassword.Text = password
        Return Answer(AddressOf Forms.frmPasswd.cmdSubmit.PerformClick)
    End Function

    <Fact>
    Public Sub ListedAccountOpensTheExamList()
        Assert.Empty(SignIn("administrator", "Passw0rd"))
        Assert.True(Forms.frmSelExam.Visible)
        Assert.False(Forms.frmPasswd.Visible)
        ' A successful sign-in clears both fields, so their joined text must be empty.
        Assert.Equal("", Forms.frmPasswd.txtUserName.Text & Forms.frmPasswd.txtPassword.Text)
    End Sub

    <Fact>
    Public Sub PasswordWithSpacesAndQuotesReachesTheHelperAsTyped()
        Dim accounts As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.txt")
        Dim listed As String = IO.File.ReadAllText(accounts)
        ' The helper rebuilds the password by joining its arguments with single spaces, so this
        ' line matches only if the double space and quotes arrive as one argument.
        IO.File.AppendAllText(accounts, "tester,my  ""secret""" & vbLf)
        Try
            Assert.Empty(SignIn("tester", "my  ""secret"""))
            Assert.True(Forms.frmSelExam.Visible)
        Finally
            IO.File.WriteAllText(accounts, listed)
        End Try
    End Sub

    <Fact>
    Public Sub SignInRefusesEmptyFieldsAndAWrongPassword()
        Assert.Equal({"Login Error"}, SignIn("", "Passw0rd"))
        Assert.Equal({"Login Error"}, SignIn("administrator", ""))
        ' Empty fields and a wrong password give different captions, so each assertion shows which
        ' check refused.
        Assert.Equal({"login failed"}, SignIn("administrator", "wrong"))
        Assert.True(Forms.frmPasswd.Visible)
        Assert.False(Forms.frmSelExam.Visible)
    End Sub

    <Fact>
    Public Sub SignInCancelShowsTheMainWindowAgain()
        Forms.frmPasswd.Show()
        Forms.frmPasswd.cmdCancel.PerformClick()
        Pump()
        Assert.True(Forms.frmITE.Visible)
        Assert.False(Forms.frmPasswd.Visible)
    End Sub

    <Fact>
    Public Sub ExamListHoldsEachExamOfTheDatabase()
        Forms.frmSelExam.Show()
        Assert.Equal({"101(Networking)", "100-105(CCENT)"}, Forms.frmSelExam.cboExamList.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ChosenExamOpensItsAdvancedOptions()
        Forms.frmSelExam.Show()
        ' Next with nothing chosen answers with a box and opens nothing; index 1 then picks the
        ' second exam, which frmAdvOption's Load shows after "Exam: ".
        Assert.Equal({"No Exam Selected"}, Answer(AddressOf Forms.frmSelExam.cmdNext.PerformClick))
        Assert.False(Forms.frmAdvOption.Visible)
        Forms.frmSelExam.cboExamList.SelectedIndex = 1
        Assert.Empty(Answer(AddressOf Forms.frmSelExam.cmdNext.PerformClick))
        Assert.Equal("Exam: 100-105(CCENT)", Forms.frmAdvOption.lblExam.Text)
        Assert.False(Forms.frmSelExam.Visible)
        Forms.frmAdvOption.Close()
        ' Closing frmAdvOption shows frmITE again through its FormClosing handler.
        Assert.True(Forms.frmITE.Visible)
    End Sub

    <Fact>
    Public Sub ExamListCancelShowsTheMainWindowAgain()
        Dim exams = Forms.frmSelExam
        exams.Show()
        exams.cmdExit.PerformClick()
        Pump()
        Assert.True(Forms.frmITE.Visible)
        Assert.False(exams.Visible)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Default instances outlive a test, so disposing every open form makes the next test get
        ' fresh ones.
        DisposeAll()
    End Sub
End Class
