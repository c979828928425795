' Builds a printable yearly report of extra hours: Page_Load checks the login, fills the header,
' reads per-user options and runs the report query into grdDados, then writes a script that prints
' the page and closes the window. The column index fields are shared state: Page_Load shifts them
' before DataBind, and grdDados_RowDataBound reads them for every row to rename month headers,
' colour and format time cells, apply negative signs and hide columns.
Imports System.Web.UI.WebControls
Imports RVirtual
Imports RVirtual.FuncoesWeb

Partial Class relatorios_rptControloExtrasAnual
    Inherits System.Web.UI.Page
    Private login As New classes.login
    Public Const intEsta_Opcao = 51

    Public blnOcultarCentroCusto As Boolean
    Public blnOcultarSaldoMensal As Boolean

    ''' <summary>
    ''' Grid column positions that assume the cost-centre column is present; Page_Load lowers each
    ''' by one when that column is hidden.
    ''' </summary>
    Public indexAno As Integer = 2
    Public indexInicial As Integer = 3
    Public indexValor As Integer = 33

    Private ColunaValorVisivel As Boolean

    Protected Sub Page_Init(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Init
        ' String.Remove with only a start index of 0 drops every character, so the page title is
        ' cleared.
        Me.Title = Me.Title.Remove(0)
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dt As New System.Data.DataTable

        login.getLogin("")
        Cabecalho()

        ' Not on a Long flips the stored flag: a stored 0 gives -1 (True, shown), a stored -1
        ' gives 0 (False, hidden).
        ColunaValorVisivel = Not CLng(LerCampoTabela("OpcoesCampos", "Ocultar", "OpcoesCampos.Opcao In(41,42) And OpcoesCampos.Campo Like '%CodigoVencimento'", -1))

        ' Not binds looser than =, so this is Not (Val(...) = 0): any nonzero stored value makes
        ' the option True.
        blnOcultarCentroCusto = Not Val(LerCampoTabela("OpcoesCamposPessoal", "Ocultar", "OpcoesCamposPessoal.Opcao=" & intEsta_Opcao & " And OpcoesCamposPessoal.Campo='CentroCusto' And OpcoesCamposPessoal.NumeroEmpregado=" & login.NumeroEmpregado, -1)) = 0
        blnOcultarSaldoMensal = Not Val(LerCampoTabela("OpcoesCamposPessoal", "Ocultar", "OpcoesCamposPessoal.Opcao=" & intEsta_Opcao & " And OpcoesCamposPessoal.Campo='SaldoMensal' And OpcoesCamposPessoal.NumeroEmpregado=" & login.NumeroEmpregado, -1)) = 0

        If blnOcultarCentroCusto = True Then
            ' Without the cost-centre column every later column moves one place left.
            indexAno = indexAno - 1
            indexInicial = indexInicial - 1
            indexValor = indexValor - 1
        End If

        ' DataBind raises RowDataBound for each row, so the index shift above must already be
        ' done.
        dt = DAL.OLEDB.LigacaoFastOLEDB.FastExecReader(Relatorios.LerSQL)
        grdDados.DataSource = dt
        grdDados.DataBind()

        ' The page prints itself and closes 250 ms later.
        Response.Write("<script language='javascript'> { window.print(); window.setTimeout('close()',250)}</script>")

    End Sub

    Protected Sub Cabecalho()

        Dim intImprimirLogo As Integer = Val(DAL.OLEDB.LigacaoFastOLEDB.FastExecScalar("Select sisConfiguracaoGeral.ImprimirLogo From sisConfiguracaoGeral Where sisConfiguracaoGeral.Codigo=1") & "")

        Me.lblCronos.Text = "Cronos®"
        Me.lblNomeEmpresa.Text = NomeEmpresa()
        ' Setting 0 or 3 shows only the name, 2 or 5 shows name and image, and any other value
        ' shows only the image.
        Me.lblNomeEmpresa.Visible = (intImprimirLogo = 0 Or intImprimirLogo = 2 Or intImprimirLogo = 3 Or intImprimirLogo = 5)
        Me.ImgCabecalho.Visible = (intImprimirLogo <> 0 And intImprimirLogo <> 3)
        If Me.ImgCabecalho.Visible Then
            ' The image is hidden again when the stored logo cannot be extracted to Logo.jpg.
            If ExtrairImagem("Select CabecalhosRodapes.ObjectoStream As Imagem From CabecalhosRodapes Where CabecalhosRodapes.Codigo=2", Request.PhysicalApplicationPath & "Imagens\", "Logo.jpg") = False Then Me.ImgCabecalho.Visible = False
        End If

        Me.lblTitulo.Text = Relatorios.LerTitulo()

    End Sub

    Protected Sub grdDados_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles grdDados.RowDataBound
        Try

            If e.Row.RowType = DataControlRowType.Header Then
                ' Month headers run from indexAno+2 to the third-last column; numeric texts of 100
                ' or more are divided by 100 first, so "300" becomes month 3.
                For I As Integer = indexAno + 2 To e.Row.Cells.Count - 3
                    Dim Mes As Integer
                    If IsNumeric(e.Row.Cells(I).Text) Then
                        If e.Row.Cells(I).Text >= 100 Then
                            Mes = e.Row.Cells(I).Text / 100
                        Else
                            Mes = e.Row.Cells(I).Text
                        End If
                        e.Row.Cells(I).Text = descMes(Mes)
                    End If
                Next
                ' The last two columns are hidden in both header and data rows so the cells stay
                ' aligned.
                e.Row.Cells(e.Row.Cells.Count - 2).Visible = False
                e.Row.Cells(e.Row.Cells.Count - 1).Visible = False

            End If

            If e.Row.RowType = DataControlRowType.DataRow Then

                For I As Integer = indexAno + 2 To e.Row.Cells.Count - 3
                    ' indexAno+2 itself is not banded; with indexAno = 2, columns 5 to 17 turn
                    ' green and 18 to 31 indian red.
                    If I > indexAno + 2 And I <= indexAno + 2 + 13 Then e.Row.Cells(I).ForeColor = System.Drawing.Color.Green
                    If I > indexAno + 2 + 13 And I <= indexAno + 2 + 27 Then e.Row.Cells(I).ForeColor = System.Drawing.Color.IndianRed

                    ' A negative number has its minus removed before formatting, then it is
                    ' re-added without the non-breaking spaces, and the cell is shown in red.
                    If IsDate(e.Row.Cells(I).Text) And Len(e.Row.Cells(I).Text) > 6 And InStr(e.Row.Cells(I).Text, ":") <> 0 Then
                        e.Row.Cells(I).Text = strSomaHoras(CDate(e.Row.Cells(I).Text))
                    ElseIf IsNumeric(e.Row.Cells(I).Text) Then
                        If Left(e.Row.Cells(I).Text, 1) = "-" Then
                            e.Row.Cells(I).Text = strSomaHoras(Mid(e.Row.Cells(I).Text, 2))
                            e.Row.Cells(I).Text = "-" & StrTran(e.Row.Cells(I).Text, ChrW(160), "", 0, 0)
                            e.Row.Cells(I).ForeColor = System.Drawing.Color.Red
                        Else
                            e.Row.Cells(I).Text = strSomaHoras(e.Row.Cells(I).Text)
                        End If
                    End If
                Next

                ' AndAlso checks for DBNull before the comparison; SinalA = -1 marks the first
                ' month column as negative.
                If Not IsDBNull(e.Row.DataItem("SinalA")) AndAlso e.Row.DataItem("SinalA") = -1 Then
                    e.Row.Cells(indexAno + 2).ForeColor = System.Drawing.Color.Red
                    e.Row.Cells(indexAno + 2).Text = "-" & StrTran(e.Row.Cells(indexAno + 2).Text, ChrW(160), "", 0, 0)
                End If

                ' Sinal drives the third-last column, but a zero shown as two non-breaking spaces
                ' plus "0:00" gets no minus sign.
                If Not IsDBNull(e.Row.DataItem("Sinal")) AndAlso e.Row.DataItem("Sinal") = -1 And e.Row.Cells(e.Row.Cells.Count - 3).Text <> ChrW(160) & ChrW(160) & "0:00" Then
                    e.Row.Cells(e.Row.Cells.Count - 3).ForeColor = System.Drawing.Color.Red
                    e.Row.Cells(e.Row.Cells.Count - 3).Text = "-" & StrTran(e.Row.Cells(e.Row.Cells.Count - 3).Text, ChrW(160), "", 0, 0)
                End If
                e.Row.Cells(e.Row.Cells.Count - 2).Visible = False
                e.Row.Cells(e.Row.Cells.Count - 1).Visible = False
            End If

            ' This runs for every row type, so the value column is hidden or shown consistently in
            ' the header, data and footer rows.
            e.Row.Cells(indexValor).Visible = ColunaValorVisivel

        Catch ex As Exception

        End Try
    End Sub

End Class
