''' <summary>
''' The program's own licence check. No licence ships with the program, so the check answers
''' "Eval" and the licensee's name and company stay empty.
''' </summary>
Public Class security
    Private licensee As String = ""
    Private licenseeCompany As String = ""

    Public Function checkLicence() As String
        Return "Eval"
    End Function

    Public Function getUsername() As String
        Return licensee
    End Function

    Public Function getCompany() As String
        Return licenseeCompany
    End Function
End Class
