' Stand-in for the sign-in helper that IntegratedTestEnvironment starts as uuuu.exe off Windows
' XP/7. It is given "xxx,<user>,<password>" and exits 1 when that account is a line
' "<user>,<password>" of accounts.txt beside it, else 0.
Module Program
    Function Main(ByVal args As String()) As Integer
        Dim given() As String = Split(Join(args, " "), ",", 3)
        ' The program names this file with a backslash before its name, which Mono keeps in the path.
        Dim self As String = Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, IO.Path.DirectorySeparatorChar)
        Dim accounts As String = IO.Path.Combine(IO.Path.GetDirectoryName(self), "accounts.txt")
        If given.Length = 3 AndAlso IO.File.Exists(accounts) AndAlso _
            IO.File.ReadAllLines(accounts).Contains(given(1) & "," & given(2)) Then Return 1
        Return 0
    End Function
End Module
