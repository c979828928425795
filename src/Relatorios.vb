Namespace RVirtual
    ' The SQL and the title that the application's report screen put into the session.
    Public Module Relatorios
        Public Function LerSQL() As String
            Return HttpContext.Current.Session("SQL")
        End Function

        Public Function LerTitulo() As String
            Return HttpContext.Current.Session("Titulo")
        End Function
    End Module
End Namespace
