Imports System.Net.Http
Imports Xunit

' Drives the page started by ./start.sh as a user does: signs in through the stand-in and reads the report.
Public Class RelatorioTests
    ''' <summary>
    ''' Signs in through Entrar.aspx and follows its redirect, so the HTML returned is that login's
    ''' report page.
    ''' </summary>
    Private Shared Function Abrir(ByVal login As Integer) As String
        Using cliente As New HttpClient()
            ' Non-breaking spaces read as "_".
            Return cliente.GetStringAsync("http://127.0.0.1:8080/stubs/Entrar.aspx?Login=" & login).Result.Replace(ChrW(160), "_")
        End Using
    End Function

    ''' <summary>
    ''' Runs the statements with the mysql client on the assiduidade database and waits for it to
    ''' exit, so the next page load sees the change.
    ''' </summary>
    Private Shared Sub Sql(ByVal comando As String)
        Process.Start("mysql", {"assiduidade", "-e", comando}).WaitForExit()
    End Sub

    ''' <summary>
    ''' Sets the baseline that Relatorio expects: no column options, no stored header and
    ''' ImprimirLogo=2. The other tests also call it in Finally, so their changes don't leak into
    ''' later tests.
    ''' </summary>
    Private Shared Sub Repor()
        Sql("Delete From OpcoesCampos; Delete From OpcoesCamposPessoal; Delete From CabecalhosRodapes; Update sisConfiguracaoGeral Set ImprimirLogo=2")
    End Sub

    <Fact>
    Public Sub Relatorio()
        Repor()
        Dim html As String = Abrir(1)
        Assert.Contains("window.print()", html)
        ' Month names head two groups of columns: the monthly balances after SaldoAnterior and the
        ' monthly extras after Total.
        Assert.Contains("<th scope=""col"">SaldoAnterior</th><th scope=""col"">Janeiro</th>", html)
        Assert.Contains("<th scope=""col"">Total</th><th scope=""col"">Janeiro</th>", html)
        ' Sinal and SinalA are selected in the SQL but never appear as grid columns.
        Assert.DoesNotContain("Sinal", html.Substring(html.IndexOf("grdDados")))
        ' Without the cost-centre column: previous balance with SinalA's minus, months green, hours as h:mm.
        Assert.Contains("<td>2026</td><td>-0.25</td><td style=""color:Red;"">-2:00</td><td style=""color:Green;"">_26:15</td><td style=""color:Green;"">__8:30</td>", html)
        Assert.Contains("<td style=""color:IndianRed;"">_12:00</td><td style=""color:Red;"">-3:00</td>", html)
        ' The value column is hidden by default; a zero balance never gets Sinal's minus.
        Assert.Matches("Pagas</th><th scope=""col"">Saldo</th>\s*</tr>", html)
        Assert.Matches("<td>__3:00</td><td style=""color:Red;"">-3:00</td>\s*</tr>", html)
        Assert.Matches("<td>__0:00</td><td>__0:00</td>\s*</tr>", html)
    End Sub

    <Fact>
    Public Sub Cabecalho()
        Try
            Repor()
            Dim html As String = Abrir(1)
            Assert.Contains("lblTitulo"">Controlo de Extras Anual<", html)
            Assert.Contains("lblCronos"">Cronos®<", html)
            Assert.Contains("Empresa Exemplo, Lda.", html)
            Assert.DoesNotContain("ImgCabecalho", html)
            ' With a stored header row and ImprimirLogo=1, the logo is written out and shown in
            ' place of the company name.
            Sql("Insert Into CabecalhosRodapes Values (2, 'LOGO'); Update sisConfiguracaoGeral Set ImprimirLogo=1")
            html = Abrir(1)
            Assert.Contains("<img id=""ImgCabecalho"" src=""../Imagens/Logo.jpg""", html)
            Assert.DoesNotContain("Empresa Exemplo, Lda.", html)
            Using cliente As New HttpClient()
                Assert.Equal("LOGO", cliente.GetStringAsync("http://127.0.0.1:8080/Imagens/Logo.jpg").Result)
            End Using
            ' With ImprimirLogo=3, the logo stays hidden even though the header row still exists.
            Sql("Update sisConfiguracaoGeral Set ImprimirLogo=3")
            html = Abrir(1)
            Assert.DoesNotContain("ImgCabecalho", html)
            Assert.Contains("Empresa Exemplo, Lda.", html)
        Finally
            Repor()
        End Try
    End Sub

    <Fact>
    Public Sub OpcoesDasColunas()
        Try
            Repor()
            ' The OpcoesCampos row brings back the Valor column, and employee 1's option 51 adds
            ' CentroCusto after Empregado.
            Sql("Insert Into OpcoesCampos Values (41, 'CodigoVencimento', 0); Insert Into OpcoesCamposPessoal Values (51, 'CentroCusto', 1, 0)")
            Dim html As String = Abrir(1)
            Assert.Matches("Valor</th><th scope=""col"">Saldo</th>\s*</tr>", html)
            Assert.Contains("<td>1</td><td>CC01</td><td>2026</td><td>-0.25</td><td style=""color:Red;"">-2:00</td><td style=""color:Green;"">_26:15</td>", html)
            ' Valor now sits between Pagas and Saldo, formatted as hours like the columns around
            ' it.
            Assert.Matches("<td>__3:00</td><td>_36:00</td><td style=""color:Red;"">-3:00</td>\s*</tr>", html)
            ' The option is the signed-in employee's own.
            Assert.DoesNotContain("CC02", Abrir(2))
        Finally
            Repor()
        End Try
    End Sub
End Class
