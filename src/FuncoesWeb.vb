Namespace RVirtual
    Public Module FuncoesWeb
        ' The field of the first row of tabela that meets criterio, or defeito when there is none or it is Null.
        Public Function LerCampoTabela(ByVal tabela As String, ByVal campo As String, ByVal criterio As String, ByVal defeito As Object) As Object
            Dim dt As DataTable = DAL.OLEDB.LigacaoFastOLEDB.FastExecReader("Select " & campo & " From " & tabela & " Where " & criterio)
            If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return defeito
            Return dt.Rows(0)(0)
        End Function

        Public Function NomeEmpresa() As String
            Return LerCampoTabela("sisConfiguracaoGeral", "NomeEmpresa", "Codigo=1", "")
        End Function

        ' Writes the bytes that sql returns to pasta & ficheiro; False when nothing is stored.
        Public Function ExtrairImagem(ByVal sql As String, ByVal pasta As String, ByVal ficheiro As String) As Boolean
            Dim imagem As Object = DAL.OLEDB.LigacaoFastOLEDB.FastExecScalar(sql)
            If imagem Is Nothing OrElse IsDBNull(imagem) Then Return False
            IO.Directory.CreateDirectory(pasta)
            IO.File.WriteAllBytes(pasta & ficheiro, imagem)
            Return True
        End Function

        Public Function descMes(ByVal n As Integer) As String
            Return Split("Janeiro Fevereiro Março Abril Maio Junho Julho Agosto Setembro Outubro Novembro Dezembro")(n - 1)
        End Function

        ' A total of hours as h:mm, from a Date (days since 30/12/1899) or a number of days. The hours are
        ' padded on the left to three places with non-breaking spaces.
        Public Function strSomaHoras(ByVal valor As Object) As String
            Dim minutos As Long = Math.Round(If(TypeOf valor Is Date, CDate(valor).ToOADate(), CDbl(valor)) * 1440)
            Return CStr(minutos \ 60).PadLeft(3, ChrW(160)) & ":" & Format(minutos Mod 60, "00")
        End Function

        ' Replaces procurar by substituir from occurrence inicio on, vezes times; 0 and 0 replace every occurrence.
        Public Function StrTran(ByVal texto As String, ByVal procurar As String, ByVal substituir As String, ByVal inicio As Integer, ByVal vezes As Integer) As String
            Dim partes() As String = Split(texto, procurar)
            StrTran = partes(0)
            For I As Integer = 1 To UBound(partes)
                StrTran &= If(I >= inicio And (vezes = 0 Or I < Math.Max(inicio, 1) + vezes), substituir, procurar) & partes(I)
            Next
        End Function
    End Module
End Namespace
