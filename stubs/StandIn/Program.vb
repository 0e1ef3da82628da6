' Stand-in for the programs that Registration starts and that can't be had here: the exam
' simulator (CCENT\CCENTExSim-Demo.exe and CCENT\CCENTExSim-Full.exe) and explorer.exe. Put in
' place under those names by run.sh, it says which it is and what it was given, then exits.
Module Program
    Sub Main(ByVal args As String())
        ' Registration names the simulator with backslashes, which Mono keeps in the name.
        Dim name As String = AppDomain.CurrentDomain.FriendlyName
        Console.WriteLine(name.Substring(name.LastIndexOf("\"c) + 1) & " was given: " & Join(args, " "))
    End Sub
End Module
