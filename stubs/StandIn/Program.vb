' Stand-in for the programs that Registration starts and that can't be had here: the exam
' simulator (CCENT\CCENTExSim-Demo.exe and CCENT\CCENTExSim-Full.exe) and explorer.exe. Put in
' place under those names by run.sh, it says which it is and what it was given, then exits.
Module Program
    Sub Main(ByVal args As String())
        Console.WriteLine(AppDomain.CurrentDomain.FriendlyName & ": " & Join(args, " "))
    End Sub
End Module
