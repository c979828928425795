Namespace DAL.OLEDB
    ' A connection per call, from the connection string "Ligacao" of Web.config and its provider.
    Public Class LigacaoFastOLEDB
        ''' <summary>
        ''' Opens a new connection from the "Ligacao" provider and leaves it open on the returned
        ''' command. Callers own both objects and must dispose them, reaching the connection through
        ''' cmd.Connection.
        ''' </summary>
        Private Shared Function Comando(ByVal SQL As String) As DbCommand
            Dim definicao As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("Ligacao")
            Dim ligacao As DbConnection = DbProviderFactories.GetFactory(definicao.ProviderName).CreateConnection()
            ligacao.ConnectionString = definicao.ConnectionString
            ligacao.Open()
            Comando = ligacao.CreateCommand()
            Comando.CommandText = SQL
        End Function

        Public Shared Function FastExecReader(ByVal SQL As String) As DataTable
            FastExecReader = New DataTable
            ' Using disposes the reader, then the connection, then the command, so Load has read
            ' every row before the connection closes.
            Using cmd As DbCommand = Comando(SQL), ligacao As DbConnection = cmd.Connection, leitor As DbDataReader = cmd.ExecuteReader()
                FastExecReader.Load(leitor)
            End Using
        End Function

        Public Shared Function FastExecScalar(ByVal SQL As String) As Object
            ' ExecuteScalar runs while the connection is still open, and the connection is
            ' disposed even when the query throws.
            Using cmd As DbCommand = Comando(SQL), ligacao As DbConnection = cmd.Connection
                Return cmd.ExecuteScalar()
            End Using
        End Function
    End Class
End Namespace
