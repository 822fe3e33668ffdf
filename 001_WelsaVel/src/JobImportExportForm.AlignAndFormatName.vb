' Builds the job import/modify list screen and fills the label-format combo from the mdoc table.
' align_Modify resets the shared job and SearchIn state, stretches panelJobModifyList under the
' title, and lays out the column headers from both edges. It then stacks the command bar, info
' panels, buttons and search bar upward from the bottom. When the AskJobLabelFormat setting is "Y"
' it calls LoadFormatName, which opens its own connection, so the combo is filled only in that
' case.
Imports System.Data.OleDb

Partial Public Class JobImportExportForm
    Inherits System.Windows.Forms.Form

    Public WithEvents panelJobModifyList As System.Windows.Forms.Panel
    Public WithEvents panelWait As System.Windows.Forms.Panel
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents Label43 As System.Windows.Forms.Label
    Public WithEvents panelShadow As System.Windows.Forms.Panel
    Public WithEvents lblStsHead As System.Windows.Forms.Label
    Public WithEvents lblLpHed As System.Windows.Forms.Label
    Public WithEvents lblJpHed As System.Windows.Forms.Label
    Public WithEvents lblAmountHed As System.Windows.Forms.Label
    Public WithEvents lblCityHed As System.Windows.Forms.Label
    Public WithEvents lblNameHed As System.Windows.Forms.Label
    Public WithEvents lblDateHed As System.Windows.Forms.Label
    Public WithEvents lblNoHed As System.Windows.Forms.Label
    Public WithEvents Check1 As System.Windows.Forms.CheckBox
    Public WithEvents lblFind1 As System.Windows.Forms.Label
    Public WithEvents lblFind2 As System.Windows.Forms.Label
    Public WithEvents lblSearch As System.Windows.Forms.Label
    Public WithEvents btnImport As System.Windows.Forms.Button
    Public WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents CheckAutoImport As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Only the "wait" argument does anything: the shadow panel takes panelWait's size and sits 15
    ''' pixels right of and below it. Any other value leaves the shadow unchanged.
    ''' </summary>
    Public Sub shado(ByRef frm As String)
        If frm = "wait" Then
            panelShadow.Visible = True
            panelShadow.Width = panelWait.Width
            panelShadow.Height = panelWait.Height
            panelShadow.Left = panelWait.Left + 15
            panelShadow.Top = panelWait.Top + 15

        End If


    End Sub

    ''' <summary>
    ''' Adds items to cmbFormatName without clearing it first, so each call appends to whatever the
    ''' combo already holds.
    ''' </summary>
    Sub LoadFormatName()
        Dim myCon As New OleDbConnection
        myCon.ConnectionString = connectionString

        ' Open is outside the Try, so if opening fails no Close runs; once it is open, the Finally
        ' closes it even when a query throws.
        myCon.Open()
        Try
        Dim s As String
        s = "select frmname from mdoc where frmtype='LABEL FOR ITEMS' group by frmname"
        Dim da As New OleDbDataAdapter(s, myCon)
        Dim ds As New DataSet
        da.Fill(ds, "frm")
        ' The GROUP BY makes each name of a LABEL FOR ITEMS format appear once.
        If ds.Tables("frm").Rows.Count > 0 Then
            For Each r As DataRow In ds.Tables("frm").Rows
                cmbFormatName.Items.Add(r("frmname"))
            Next
            ' The default format (row sno=22) is only looked up when at least one label format
            ' exists. If that row is missing, the combo text stays as it was.
            s = "select frmname from mdoc where frmtype='DEFAULt' and sno=22"
            da = New OleDbDataAdapter(s, myCon)
            ds = New DataSet
            da.Fill(ds, "frm")
            If ds.Tables("frm").Rows.Count > 0 Then
                cmbFormatName.Text = ds.Tables("frm").Rows(0).Item("frmname").ToString
            End If
        Else
            ' With no formats, the placeholder "Not Found" becomes the only entry the combo can
            ' offer.
            cmbFormatName.Items.Add("Not Found")
        End If

        Finally
        myCon.Close()
        End Try
    End Sub

    Sub align_Modify()

        job = "pending"
        SearchIn = "no"

        panelJobModifyList.Left = 0
        panelJobModifyList.Top = lblTitle.Height
        panelJobModifyList.Width = Me.Width + 20
        panelJobModifyList.Height = Me.Height
        panelJobModifyList.Enabled = True
        panelJobModifyList.Visible = True

        panelModTop.Left = 0
        panelModTop.Top = 0
        panelModTop.Width = Me.Width + 20

        lblNoHed.Text = "NUMBER"
        lblDateHed.Text = "DATE"
        lblNameHed.Text = "CUSTOMER NAME"
        lblCityHed.Text = "CITY"
        lblAmountHed.Text = "AMOUNT"
        lblJpHed.Text = "JP"
        lblLpHed.Text = "LP"

        If myDataType = "receipt" Or myDataType = "payment" Then
            lblJpHed.Width = 0
            lblLpHed.Width = 0
            lblStsHead.Width = 0
        End If

        lblNoHed.Width = 150

        Check1.Left = 10
        Check1.Top = 15

        ' Number, date and name are placed left to right from x=35, each starting where the
        ' previous one ends.
        lblNoHed.Left = 35
        lblDateHed.Left = lblNoHed.Left + lblNoHed.Width
        lblNameHed.Left = lblDateHed.Left + lblDateHed.Width


        ' Status, LP, JP, amount and city are placed right to left from the form's right edge.
        ' With Me.Width=1000 and lblStsHead.Width=60, status starts at 935 and LP ends there. For
        ' receipt or payment, the zeroed widths make status start at 995 and put LP, JP and the
        ' end of amount at that same x.
        lblStsHead.Left = Me.Width - lblStsHead.Width - 5
        lblLpHed.Left = lblStsHead.Left - lblLpHed.Width
        lblJpHed.Left = lblLpHed.Left - lblJpHed.Width
        lblAmountHed.Left = lblJpHed.Left - lblAmountHed.Width
        lblCityHed.Left = lblAmountHed.Left - lblCityHed.Width
        ' Name takes whatever space is left between its start and city, so it shrinks as the
        ' right-hand columns widen.
        lblNameHed.Width = lblCityHed.Left - lblNameHed.Left

        lblCommandInfo.Left = 0
        ' The bottom controls are stacked upward: command info 30 pixels above the panel's bottom,
        ' then the info panels, buttons and search bar, each placed relative to the one below it.
        lblCommandInfo.Top = panelJobModifyList.Height - lblCommandInfo.Height - 30


        lblCommandInfo.Width = panelJobModifyList.Width
        lblCommandInfo.Font = New Drawing.Font("Courier New", 14, FontStyle.Bold)
        lblCommandInfo.Text = "Select One(+),All(*),Unselect One(-),All(/),Select/Unselect(SpaceBar),F5-Index,F6-All,F1-Filter"


        panelLeft.Top = lblCommandInfo.Top - panelLeft.Height
        panelLeft.Left = 0
        panelLeft.Width = Me.Width / 2

        panelRight.Top = panelLeft.Top
        panelRight.Left = panelLeft.Left + panelLeft.Width
        panelRight.Width = Me.Width / 2

        panelButtons.Top = panelLeft.Top - panelButtons.Height - 1
        panelButtons.Left = 0
        panelButtons.Width = Me.Width + 10

        Dim btnw As Integer
        ' "/" gives a Double that is rounded into the Integer. With Me.Width=1000, btnw=497, so
        ' Import covers 3–500 and Exit starts at 501.
        btnw = (Me.Width / 2) - 3
        btnImport.Width = btnw
        btnImport.Left = 3
        btnExit.Width = btnw
        btnExit.Left = btnImport.Left + btnImport.Width + 1

        panelSearch.Top = panelButtons.Top - panelSearch.Height + 1
        panelSearch.Left = -2
        panelSearch.Width = Me.Width + 10

        panelShadow.Visible = False

        ' Only the exact value "Y" shows the combo and loads its names from the database.
        If setupmodule.Setting.AskJobLabelFormat = "Y" Then
            LoadFormatName()
            cmbFormatName.Visible = True
            cmbFormatName.Left = Me.Width - cmbFormatName.Width - 5

        Else
            cmbFormatName.Visible = False
        End If

        ' Only the OPTICALS RETAILER company type gets patient and doctor captions; every other
        ' type gets address and contact captions.
        If comptype = "OPTICALS RETAILER" Then
            lblInfo1Hed.Text = "Pat.Name :"
            lblInfo2Hed.Text = "Pat.Mob. :"
            lblInfo3Hed.Text = "Dr.Name  :"
            lblInfo4Hed.Text = "Dr.Ref.  :"
        Else
            lblInfo1Hed.Text = "Address  :"
            lblInfo2Hed.Text = "         :"
            lblInfo3Hed.Text = "Phone    :"
            lblInfo4Hed.Text = "Contact  :"

        End If


        ' Clears the detail labels and sets the amounts to zero until a row is selected.
        lblInfo1.Text = ""
        lblInfo2.Text = ""
        lblInfo3.Text = ""
        lblInfo4.Text = ""
        lblNetAmount.Text = "0.00"
        lblAdvAmount.Text = "0.00"
        lblDueAmount.Text = "0.00"
        lblDelvDate.Text = "  -  -     "


    End Sub


End Class
