Namespace classes
    Public Class login
        Public NumeroEmpregado As Long

        ' A login is the employee's number; an empty one is the login that the sign-in put into the session.
        Public Sub getLogin(ByVal utilizador As String)
            If utilizador = "" Then utilizador = HttpContext.Current.Session("Login") & ""
            NumeroEmpregado = Val(utilizador)
        End Sub
    End Class
End Namespace
