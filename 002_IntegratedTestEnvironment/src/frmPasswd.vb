' Login form that checks a typed username and password before opening the exam selection form. On
' Windows NT versions that pass WindowsVersionForCredentials, the credentials go to the Windows
' LogonUser call. On any other system they are passed as one quoted argument to a helper
' executable in the application folder, and its exit code decides the result. Success clears both
' boxes, shows frmSelExam and hides this form, while Cancel and closing return to frmITE.
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices

Public Class frmPasswd
    ''' <summary>
    ''' Strings are marshalled by reference as VB strings, the token handle comes back through
    ''' phToken, and the Integer result is nonzero on success.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="LogonUser", CharSet:=CharSet.Auto, SetLastError:=True)> _
Private Shared Function LogonUser(<MarshalAs(UnmanagedType.VBByRefStr)> _
            ByRef lpszUsername As String, _
            <MarshalAs(UnmanagedType.VBByRefStr)> _
            ByRef lpszDomain As String, _
            <MarshalAs(UnmanagedType.VBByRefStr)> _
            ByRef lpszPassword As String, _
            ByVal dwLogonType As LogonType, _
            ByVal dwLogonProvider As Integer, _
            ByRef phToken As IntPtr) As Integer
    End Function
    <DllImport("kernel32.dll", EntryPoint:="CloseHandle", CharSet:=CharSet.Auto, SetLastError:=True)> _
        Private Shared Function CloseHandle(ByVal hObject As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' Values match the Win32 LOGON32_LOGON_* constants, and only INTERACTIVE is used here.
    ''' </summary>
    Enum LogonType As Integer
        LOGON32_LOGON_INTERACTIVE = 2
        LOGON32_LOGON_NETWORK = 3
        LOGON32_LOGON_BATCH = 4
        LOGON32_LOGON_SERVICE = 5
        LOGON32_LOGON_UNLOCK = 7
        LOGON32_LOGON_NETWORK_CLEARTEXT = 8
        LOGON32_LOGON_NEW_CREDENTIALS = 9
    End Enum
    ''' <summary>
    ''' Returns True only on the NT platform with major version 5 or more and a minor version above
    ''' zero. For example 5.1 gives True, while 5.0, 6.0 and 10.0 give False, since only Minor is
    ''' tested once Major reaches 5.
    ''' </summary>
    Public Function WindowsVersionForCredentials() As Boolean
        WindowsVersionForCredentials = False
        Dim os As OperatingSystem = Environment.OSVersion
        Dim Version As System.Version = os.Version()

        If os.Platform = PlatformID.Win32NT Then
            If Version.Major < 5 Then
                Return WindowsVersionForCredentials
            End If
            If Version.Minor > 0 Then
                WindowsVersionForCredentials = True

            Else
                WindowsVersionForCredentials = False
            End If
        End If
        Return WindowsVersionForCredentials
    End Function
    ''' <summary>
    ''' Domain defaults to empty, and the result rests on whether LogonUser filled CloneTokenHandle
    ''' with a nonzero value, not on its return code.
    ''' </summary>
    Public Function IsNTPasswordValid(ByVal Username As String, _
                          ByVal Password As String, _
                      Optional ByVal Domain As String = "" _
                          ) As Boolean
        Dim CloneTokenHandle As IntPtr

        LogonUser(Username, Domain, _
           Password, LogonType.LOGON32_LOGON_INTERACTIVE, _
           0, CloneTokenHandle)

        ' CloseHandle releases the token but leaves the local IntPtr value unchanged, so the check
        ' below still sees it.
        CloseHandle(CloneTokenHandle)

        ' A nonzero Int32 converts to True under VB's implicit Boolean conversion.
        If CloneTokenHandle.ToInt32 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub cmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubmit.Click

        ' Empty fields are rejected before any logon attempt, but whitespace-only text passes
        ' here.
        If txtUserName.Text = "" Then
            MsgBox("Please enter the username", MsgBoxStyle.Critical, "Login Error")
            Exit Sub
        End If
        If txtPassword.Text = "" Then
            MsgBox("Please enter the password", MsgBoxStyle.Critical, "Login Error")
            Exit Sub
        End If
        ' The result of the version check decides who validates: the Windows logon call or the
        ' helper process below.
        If WindowsVersionForCredentials() = True Then
            Dim AuthCheck As Boolean
            AuthCheck = IsNTPasswordValid(txtUserName.Text, txtPassword.Text, "")
            If AuthCheck = True Then
                txtUserName.Text = ""
                txtPassword.Text = ""
                frmSelExam.Show()
                Me.Hide()
            Else
                MsgBox("Please check the login details", MsgBoxStyle.Critical, "Login Failed")
            End If
        Else
            Dim i As Integer
            Dim MyProcess As New Process()
            MyProcess.StartInfo.FileName = My.Application.Info.DirectoryPath & "\uuuu.exe"

            ' Fields are trimmed and joined with commas after the fixed prefix. The quoting
            ' doubles any backslashes before a quote and escapes the quote, then doubles trailing
            ' backslashes so the closing quote stays a delimiter, e.g. a value ending in \ is sent
            ' ending in \\".
            Dim S = "xxx" & "," & Trim(txtUserName.Text) & "," & Trim(txtPassword.Text)
            ' Quoted as one argument, so spaces, quotes and backslashes reach the helper as typed.
            MyProcess.StartInfo.Arguments = """" & Regex.Replace(Regex.Replace(S, "(\\*)""", "$1$1\"""), "(\\+)$", "$1$1") & """"
            MyProcess.Start()

            ' WaitForExit blocks the UI thread until the helper ends, so ExitCode is ready to
            ' read.
            MyProcess.WaitForExit()


            i = MyProcess.ExitCode
            MyProcess.Close()

            ' Exit code 0 means rejected credentials and 1 means accepted, and any other code is
            ' shown raw in a message box.
            If i = 0 Then
                MsgBox("Please check the login details", MsgBoxStyle.Critical, "login failed")
            End If
            If i = 1 Then

                txtUserName.Text = ""
                txtPassword.Text = ""
                frmSelExam.Show()
                Me.Hide()


            End If
            If i = 0 Or i = 1 Then
            Else
                MsgBox(i)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancel clears the typed credentials so they are not shown when the form reappears, then
    ''' returns to frmITE.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        txtUserName.Text = ""
        txtPassword.Text = ""
        frmITE.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Closing this form by its window button still brings frmITE back.
    ''' </summary>
    Private Sub frmPasswd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmITE.Show()
    End Sub

    ''' <summary>
    ''' Load clears any leftover text and puts the cursor in the username box.
    ''' </summary>
    Private Sub frmPasswd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtUserName.Text = ""
        txtPassword.Text = ""
        txtUserName.Focus()

    End Sub

   
End Class
