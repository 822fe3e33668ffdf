' When the power grid loses focus, its selection colours are reset, the main window's status text
' is cleared, and the other grid's current row keeps white selection text.
Imports MaterialSkin
Imports System.Math
Imports WavesControlsLib
Imports System.Linq
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Mail
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports M = MaterialSkin
Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    Private Sub DGV_Power_Leave(sender As Object, e As EventArgs) Handles DGV_Power.Leave
        ' The sender is typed Object, so these calls are late-bound and resolve on the grid
        ' raising Leave.
        sender.DefaultCellStyle.SelectionBackColor = Color.White
        sender.DefaultCellStyle.SelectionForeColor = Color.Blue
        MainMdi.ssCommand.Text = ""
        ' An empty or unselected grid has no current row, and reading its Index would throw.
        If DGV.CurrentRow IsNot Nothing Then
            DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.SelectionForeColor = Color.White
        End If

    End Sub

End Class
