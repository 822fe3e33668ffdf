' Rebuilds the ledger grid's columns from scratch whenever this is called. Every column is added,
' then all are hidden, and only the ledger code, name, city, debit and credit columns are shown
' again. Each shown column takes its width from the matching header label so the cells line up
' under those labels.
Imports System.Drawing.Printing
Partial Public Class MultiLedgerPrintingForm
    Inherits System.Windows.Forms.Form

    Public WithEvents Label3 As Label
    Public WithEvents Label5 As Label
    Public WithEvents lblFromTo As Label
    ''' <summary>
    ''' Its width sets the Name column's width in SetDefaultsControlStates.
    ''' </summary>
    Public WithEvents lblNameHed As Label
    Public WithEvents Image1 As PictureBox
    Public WithEvents panelSelectPeriod As Panel
    Public WithEvents Label18 As Label
    Public WithEvents Label23 As Label
    Public WithEvents Label24 As Label
    Public WithEvents panelDebit As Panel
    Public WithEvents panelCode As Panel
    Public WithEvents lblTitle As Label
    Public WithEvents panelCredit As Panel

    Public Sub SetDefaultsControlStates()
        ' Clearing first means each call starts from the same empty column set rather than adding
        ' to columns left by an earlier call.
        DGV.Columns.Clear()
        DGV.Columns.Add("colID", "id")
        DGV.Columns.Add("colScode", "Scode")
        DGV.Columns.Add("colName", "Name")
        DGV.Columns.Add("colCity", "")
        DGV.Columns.Add("colDebit", "Debit")
        DGV.Columns.Add("colCredit", "Credit")
        DGV.Columns.Add("colbaltype", "")
        DGV.Columns.Add("colAdd", "")
        DGV.Columns.Add("colAdd1", "")
        DGV.Columns.Add("coladd2", "")
        DGV.Columns.Add("colPhone", "")
        DGV.Columns.Add("colTin", "")
        DGV.Columns.Add("colArea", "")
        DGV.Columns.Add("colAcGrp", "")
        DGV.Columns.Add("colopening", "")
        DGV.Columns.Add("coloptype", "")
        DGV.Columns.Add("colbalance", "")
        DGV.Columns.Add("colMobile", "")
        DGV.Columns.Add("colCont", "")
        DGV.Columns.Add("colEmail", "")
        DGV.Columns.Add("coltype", "")
        DGV.Columns.Add("ref", "")
        DGV.Columns.Add("OP", "")
        DGV.Columns.Add("DB", "")
        DGV.Columns.Add("CD", "")
        DGV.Columns.Add("BL", "")
        ' Hiding every column here leaves only the ones re-enabled below on screen, while the
        ' hidden columns stay addressable by name.
        For i As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

        ' The counter k gives the visible columns consecutive display positions. With the code
        ' column, Scode gets 1 and Credit gets 5. Without it, Name gets 1 and Credit gets 4.
        Dim k As Integer = 0
        ' The code column is shown for any setting value other than "N".
        If setupmodule.Setting.AskLedgerCode <> "N" Then
            k += 1
            DGV.Columns("colScode").Width = lblCode.Width
            DGV.Columns("colScode").Visible = True
            DGV.Columns("colScode").DisplayIndex = k
            DGV.Columns("colScode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End If

        k += 1
        DGV.Columns("colName").Width = lblNameHed.Width
        DGV.Columns("colName").Visible = True
        DGV.Columns("colName").DisplayIndex = k
        DGV.Columns("colName").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        k += 1
        DGV.Columns("colCity").Width = lblCityHed.Width
        DGV.Columns("colCity").Visible = True
        DGV.Columns("colCity").DisplayIndex = k
        DGV.Columns("colCity").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        k += 1
        DGV.Columns("colDebit").Width = lblDebitHed.Width
        DGV.Columns("colDebit").Visible = True
        DGV.Columns("colDebit").DisplayIndex = k
        ' Debit and Credit amounts are right-aligned, while the text columns are left-aligned.
        DGV.Columns("colDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        k += 1
        DGV.Columns("colCredit").Width = lblCreditHed.Width
        DGV.Columns("colCredit").Visible = True
        DGV.Columns("colCredit").DisplayIndex = k
        DGV.Columns("colCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

End Class
