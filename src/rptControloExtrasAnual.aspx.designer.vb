Option Strict On
Option Explicit On

'''<summary>
'''Classe relatorios_rptControloExtrasAnual.
'''</summary>
'''<remarks>
'''Classe gerada automaticamente.
'''</remarks>
Partial Public Class relatorios_rptControloExtrasAnual

    '''<summary>
    '''Controlo ImgCabecalho.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do ficheiro de designer a um ficheiro code-behind.
    '''</remarks>
    Protected WithEvents ImgCabecalho As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Controlo lblNomeEmpresa.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do ficheiro de designer a um ficheiro code-behind.
    '''</remarks>
    Protected WithEvents lblNomeEmpresa As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controlo lblCronos.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do ficheiro de designer a um ficheiro code-behind.
    '''</remarks>
    Protected WithEvents lblCronos As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controlo lblTitulo.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do ficheiro de designer a um ficheiro code-behind.
    '''</remarks>
    Protected WithEvents lblTitulo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controlo Panel2.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do ficheiro de designer a um ficheiro code-behind.
    '''</remarks>
    Protected WithEvents Panel2 As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Controlo grdDados.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do ficheiro de designer a um ficheiro code-behind.
    '''</remarks>
    Protected WithEvents grdDados As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Controlo form1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do ficheiro de designer a um ficheiro code-behind.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
