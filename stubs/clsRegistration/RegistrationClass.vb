''' <summary>
''' Stand-in for the licence library that Registration checks its activation keys and pass files
''' with. It holds no key and no rule: the licence check stays in force, and it refuses (False)
''' every key and every pass file.
''' </summary>
Public Class RegistrationClass
    Public Function IsKeyValid(ByVal key As String, ByVal pid As String, ByVal drive As String) As Boolean
        Return False
    End Function

    Public Function IsMainValid(ByVal pid As String, ByVal path As String, ByVal drive As String) As Boolean
        Return False
    End Function

    Public Function WritePassFile(ByVal pid As String, ByVal path As String, ByVal drive As String) As Boolean
        Return False
    End Function
End Class
