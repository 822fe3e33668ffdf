' Shows a fixed, hard-coded list of program updates in a grid that opens as a child of the shared
' MDI window. The grid starts hidden, and the user first types a search text in txtSearch and then
' picks a match mode in txtWhere. Pressing Enter in txtWhere hides the search panel, calls
' load_Updates to fill and filter the grid, and then shows it. Escape works differently by
' control: in the grid it closes the form and re-enables mainform, while in either search box it
' closes the form and reopens softsetupmenuform. Sizes, the parent window and the other forms come
' from shared module state: MainMdi, mainform, mainheight2, mainwidth and Setting.
Option Explicit On

Imports System.Data.OleDb
Imports WelsaVel.Shared
Imports System.Drawing

''' <summary>
''' Later code finds the grid columns by the names "srno", "date" and "updates", so those names must
''' stay the same as in the Load handler.
''' </summary>
Public Class NewUpdatesForm

    ''' <summary>
    ''' MdiParent is set here, before the form is first shown, so the form always opens inside
    ''' MainMdi.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        ' mainform is shown as soon as this form is built, and the grid's Escape handler later
        ' sets it enabled again and activates it.
        mainform.Show()
    End Sub

    Private Sub NewUpdatesForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The form is pinned to the top-left of the MDI client area and sized from the shared
        ' values. Its height is one less than mainheight2, so a mainheight2 of 600 gives a form
        ' 599 high.
        Me.Left = 0
        Me.Top = 0
        Me.Height = mainheight2 - 1
        Me.Width = mainwidth

        ' The grid fills the whole form but stays hidden until Enter in txtWhere loads it, so the
        ' search panel is what the user sees first.
        DGV.Visible = False
        DGV.Left = 0
        DGV.Top = 0
        DGV.Width = Me.Width
        DGV.Height = Me.Height

        ' The serial number column is created first but kept hidden. Its text values are set for
        ' each row but never shown.
        DGV.Columns.Add("srno", "")
        DGV.Columns("srno").Visible = False
        DGV.Columns.Add("date", "Date")
        DGV.Columns("date").Visible = True
        ' DisplayIndex puts Date first and Latest second on screen, whatever position each column
        ' has in the Columns collection.
        DGV.Columns("date").DisplayIndex = 0
        DGV.Columns("date").Width = 150
        DGV.Columns.Add("updates", "Latest")
        DGV.Columns("updates").DisplayIndex = 1
        ' The text column takes what the Date column leaves, minus 2 more pixels. On a form 1000
        ' wide, Latest gets 848 and the two visible columns together use 998.
        DGV.Columns("updates").Width = Me.Width - 152

        ' The shared grid styling is applied first, and only then is the alternating row colour
        ' set just below from the form's own BackColor.
        FormatDataGridView(DGV, StyleGrid.Bold, BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 6)
        ' Each channel of the back colour is lowered by 10, so a back colour of (240, 240, 240)
        ' gives alternate rows of (230, 230, 230). RGB builds an OLE colour value, and FromOle
        ' turns it back into a Color.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))

    End Sub

    ''' <summary>
    ''' Appends the whole update list to the grid and then applies the search chosen in txtSearch
    ''' and txtWhere. No existing rows are removed first, so each call adds the full list after
    ''' whatever the grid already holds.
    ''' </summary>
    Public Sub load_Updates()
        ' i is the row index for the filtering loop further down.
        Dim i As Integer

        ' Each entry follows the same pattern: Rows.Add appends a row, and Rows.Count - 1 then
        ' addresses that new row to fill its three named cells. The order of the blocks is the
        ' display order, so serial numbers run downward from 51 to 1.
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "14-12-2017"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "MINIMUM AND MAXIMUM LEVEL STOCK REPORT IS NOW AVAILABLE IN INVENTORY MENU"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "51"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "14-12-2017"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "ITEM WISE UNIT MULTI EDITING IS NOW AVAILABLE IN MULTI EDITING OPTION"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "50"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "14-12-2017"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "ITEM WISE PACKING MULTI EDITING IS NOW AVAILABLE IN MULTI EDITING OPTION"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "49"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "31-10-2017"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "SEPERATE REPORT CREATED FOR FORMS ISSUABLE Like 'C' FORM"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "48"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "31-10-2017"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "NEW VARIABLE DESING FOR ITEM WISE TAXABLE AMOUNT BI_TAXABLE"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "47"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "31-10-2017"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "NEW VARIABLE DESING FOR TOTAL GST AMOUNT BI_GSTAMO,BF_GSTAMO"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "46"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "26-10-2017"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "FROM GST-RETURN ZOOM IN FUNCTION AVAILBEL UPTO INVOICE/TRANSACTION"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "45"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "26-10-2017"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "GST-R2 HSN WISE SUMMARY AVAILABLE WITH EXPORT TO EXCEL"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "44"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "23-03-2015"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "****** NOT UPDATING THIS LIST TILL 25-10-2017 ******"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "43"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "23-03-2015"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "OutStanding Printing format(2 column, Letters & Reminders) are developed"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "42"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "20-03-2015"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Android App for Ledgers and OutStanding is Launched"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "41"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "03-02-2014"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Print Price List Fully Customize Format"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "40"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "27-01-2014"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now you can send SMS from your Mobile,Please contact software provider"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "39"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "23-01-2014"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "New Option of Optical Power in C.R.M."
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "38"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "21-01-2014"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Optical Matirx Desing for Order"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "37"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "21-01-2014"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "You can set Ask Item Wise Sales Man Name In Invoice,Use Full if you give Incentives to Your Sales Man. Eg. Readymade Garments"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "36"


        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "12-01-2014"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Waves CRM available with power detail for Optical Industries"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "35"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "12-01-2014"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "New Option Developed for Import Items from Excel "
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "34"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "08-01-2014"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now Waves is Ready for Chemist Shop"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "34"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "25-12-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "New Billing System Developed for Restaurent and Its Exclusive System"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "33"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "21-12-2013"
        ' This text is built at call time and includes Setting.BatchHeading, so both what is shown
        ' and what the search matches depend on that setting when load_Updates runs.
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now you can Merge Ledger,Ac.Group,Area,Rout,Sales Man,Item," & Setting.BatchHeading & ",Group,Categary from Setups---->Utility Menu"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "32"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "18-12-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now Transporter List Available at Ledger Master and Other Detail"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "31"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "03-12-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "New Remark wise Filter Available in Report at the time of Modify any Transaction"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "30"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "27-11-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Tax Summery Available on F10 key in Transaction"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "29"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "25-11-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now you can Print BATCH WISE report of GROUP / PRODUCT WISE report from Daily Analysis---> Sales Analysis"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "28"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "23-11-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now Tax-Register is available in Final Report--->Vat Forms--->Sales Register"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "27"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "22-11-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Import Transaction show negative amount Error rectified"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "26"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "21-11-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now you can Print BATCH WISE report of PARTY/PRODUCT WISE report from Daily Analysis---> Sales Analysis"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "25"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "21-11-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Print TOTAL_QTY / QTY+FREE IN PARTY/GROUP WISE report from Daily Analysis---> Sales Analysis"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "24"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "21-11-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can Add/Edit/Delete store From Inventory Menu"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "23"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "18-11-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can Export Any Transaction into XPS document and print any page from this document"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "22"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "14-11-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can Print Stock and Sales Analysis with No. Filter"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "21"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "26-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can print Item/Group List Report With After Date Created Feature from Daily Analysis--> Other Reports "
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "20"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "25-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can print Party/Sal.Man/Area/Rout/Ac.Group List With After Date Created Feature Report from Daily Analysis--> Other Reports "
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "19"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "24-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can print Party Telephone/Address Book Report from Daily Analysis--> Other Reports "
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "18"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "23-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can print Item/Group List Report from Daily Analysis--> Other Reports "
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "17"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "22-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can print Party/Sal.Man/Area/Rout/Ac.Group List Report from Daily Analysis--> Other Reports "
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "16"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "21-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can Set Operator wise Single Store(Allowed only one store for Working)"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "15"


        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "20-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can print Operator Wise Powers"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "14"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "19-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now you can view complete Log/Add/Edit report for operator"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "13"


        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "17-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can Export and Import any Transaction to Any Transaction"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "12"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "15-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now You can check item register from billed items on F4 key"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "11"


        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "03-09-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "User Powers Updated, Now you can set user wise Screen Saveer Time"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "10"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "15-08-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "User Powers Updated, Now you can change Id/Password as per your power"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "9"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "09-08-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now you modify Item Wise Company in Setups-->Utility-->Multi Editing-->Item Wise Company"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "8"


        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "08-08-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "C.R.M. Facility now available in WelsaVel. For activation Go-Controls-->General-->C.R.M.=Y"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "7"


        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "27-07-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Now Balance Sheet is More Flexible with Vertical and Horizontal View on Left or Right Key, Enjoy"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "6"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "04-07-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "New Report Designed for Excise Traders and Manufacturer Go-->Daily_Analysis--->Excise_Reports---->Stock_Register"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "5"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "04-07-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Volume Discount on Per Unit and Lumsum Bases is Designed "
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "4"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "05-06-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "New Software Developed for Timber Merchant it Maintains Width X Height X Length and also control its Pcs. "
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "3"

        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "01-06-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "Negative Stock Not Working Properly Bug Fixed."
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "2"

        ' Here the cells are filled in a different order than in the other blocks. That has no
        ' effect, because each assignment names its cell.
        DGV.Rows.Add()
        DGV.Rows(DGV.Rows.Count - 1).Cells("updates").Value = "New Software Developed for Rent System for Readymade and Jwellery."
        DGV.Rows(DGV.Rows.Count - 1).Cells("date").Value = "01-06-2013"
        DGV.Rows(DGV.Rows.Count - 1).Cells("srno").Value = "1"


        ' Filtering runs only when the search box has text, so an empty search leaves every row
        ' visible. Matching is a case-insensitive test on the Latest text only: a substring test
        ' while txtWhere reads exactly "Anywhere", and a prefix test while it reads "In Start".
        ' For example, a search for "excel" keeps rows containing "EXCEL" or "Excel" and hides
        ' the rest.
        If Me.txtSearch.Text.Length > 0 Then
            ' Every row is checked, and only the Latest text is tested. The hidden serial number
            ' and the Date column are never searched.
            For i = 0 To DGV.Rows.Count - 1
                ' The mode test is an exact string comparison. If txtWhere holds any other text,
                ' the loop changes nothing and every row stays visible.
                If txtWhere.Text = "Anywhere" Then
                    ' InStr returns the 1-based position of the search text, or 0 when it is
                    ' absent. Because both sides are upper-cased, "gst" matches "GST-R2 HSN WISE
                    ' SUMMARY…".
                    If InStr(UCase(DGV.Rows(i).Cells("updates").Value), UCase(txtSearch.Text)) > 0 Then
                        DGV.Rows(i).Visible = True
                    Else
                        DGV.Rows(i).Visible = False
                    End If
                ElseIf txtWhere.Text = "In Start" Then
                    ' A position of exactly 1 means the Latest text starts with the search text.
                    ' "now" keeps "Now You can print Operator Wise Powers" but hides "ITEM WISE
                    ' UNIT MULTI EDITING IS NOW AVAILABLE…", where the match falls at a later
                    ' position.
                    DGV.Rows(i).Visible = (InStr(UCase(DGV.Rows(i).Cells("updates").Value), UCase(txtSearch.Text)) = 1)
                End If
            Next
        End If
        ' When more than one row is fully displayed, the current cell moves to the Latest cell of
        ' the first visible row, so keyboard navigation starts on a match. Otherwise the current
        ' cell is left as it is.
        If DGV.DisplayedRowCount(True) > 1 Then
            DGV.CurrentCell = DGV.Rows(DGV.Rows.GetFirstRow(DataGridViewElementStates.Visible)).Cells("updates")
        End If


    End Sub

    ''' <summary>
    ''' Escape in the grid closes this form first, then enables and activates mainform, handing
    ''' control back to it.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            mainform.Enabled = True
            mainform.Activate()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both search boxes. eventSender is typed as Object, so BackColor and
    ''' ForeColor are set through late binding on whichever box gained focus.
    ''' </summary>
    Private Sub txtS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Enter, txtWhere.Enter
        eventSender.BackColor = Color.DarkGreen
        eventSender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Restores the resting colours when focus leaves either box, undoing the highlight set on
    ''' Enter.
    ''' </summary>
    Private Sub txtS_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Leave, txtWhere.Leave
        eventSender.BackColor = Color.LavenderBlush
        eventSender.ForeColor = Color.Navy
    End Sub

    ''' <summary>
    ''' One handler serves both boxes, and sender.Name tells them apart, so renaming either control
    ''' changes which branch runs.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown, txtWhere.KeyDown

        ' Escape in either box closes this form, then closes softsetupmenuform and shows it again,
        ' so that menu form comes back to the front.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            softsetupmenuform.Close()
            softsetupmenuform.Show()
        End If
        ' Enter in txtSearch only moves focus to txtWhere. Enter in txtWhere hides the search
        ' panel and its shadow, then fills and filters the grid through load_Updates before making
        ' the grid visible and giving it focus.
        If e.KeyCode = Keys.Enter Then
            If sender.Name = "txtSearch" Then
                txtWhere.Focus()
            Else
                panelSearch.Visible = False
                panelShadow.Visible = False
                load_Updates()
                DGV.Visible = True
                DGV.Focus()
            End If
        End If
        ' Every key pressed in txtWhere, including Enter and Escape, is passed to ChangeTextForAll
        ' together with the list "Anywhere,In Start". The text it leaves in txtWhere is what
        ' load_Updates compares against those two values.
        If sender.Name = "txtWhere" Then
            ChangeTextForAll(Me, e.KeyCode, txtWhere, "Anywhere,In Start")
        End If
    End Sub

End Class
