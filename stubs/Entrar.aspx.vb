' Stand-in for the application's sign-in and report screen, which are not part of this project:
' Entrar.aspx?Login=N signs in login N, hands over the annual overtime report's SQL and title, and opens it.
Public Class Entrar
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Session("Login") = Request.QueryString("Login")
        ' The cost-centre column is in the SQL exactly when the employee's option 51 shows it.
        Dim centro As Boolean = False
        For Each linha As DataRow In DAL.OLEDB.LigacaoFastOLEDB.FastExecReader("Select NumeroEmpregado From OpcoesCamposPessoal Where Opcao=51 And Campo='CentroCusto' And Ocultar=0").Rows
            centro = centro Or linha(0) = Val(Session("Login"))
        Next
        Dim meses As String = "", extras As String = ""
        For M As Integer = 1 To 12
            meses &= "`" & M & "`, "
            extras &= "`" & M * 100 + 1 & "`, "
        Next
        Session("SQL") = "Select Empregado, " & If(centro, "CentroCusto, ", "") & "Ano, SaldoInicial, SaldoAnterior, " & meses & "Total, " & extras & "TotalExtras, TotalCompensado, Pagas, Valor, Saldo, SinalA, Sinal From ExtrasAnuais"
        Session("Titulo") = "Controlo de Extras Anual"
        Response.Redirect("~/src/rptControloExtrasAnual.aspx")
    End Sub
End Class
