' Lays out the modify view of a job list form, positions a backdrop panel behind pop-up panels,
' and loads label and job-card format names from the mdoc table. align_Modify sets header captions
' and places header labels from both edges toward the middle. It stacks the lower panels from the
' bottom up, centres and hides the pop-up panels, and resets the info labels. Along the way it
' calls LoadFormatName_Job and LoadFormatName, which fill the shared myFormatNameJOB and
' myFormatName fields with comma-joined names and put the default format into a text box. shado is
' called with a key string to lay panelShadow under the matching panel.
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Math

Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' align_Modify sets these captions from Setting and sets their width to zero when hidden, so
    ''' the columns placed relative to them close up.
    ''' </summary>
    Public WithEvents LblSalManHed As Label
    Public WithEvents LblCustomerHead As Label

    ''' <summary>
    ''' Matching is exact and case-sensitive, and a key that matches nothing leaves everything
    ''' unchanged. The shadow takes the target panel's size, offset 15 pixels right and down: a
    ''' panel at Left 100, Top 50 gets a shadow at 115, 65. For "report", "filter" and "wait" only
    ''' the shadow is shown; the panel's own visibility is left to the caller.
    ''' </summary>
    Public Sub shado(ByRef frm As String)
        If frm = "report" Then
            panelShadow.Visible = True
            panelShadow.Width = panelControlReport.Width
            panelShadow.Height = panelControlReport.Height
            panelShadow.Left = panelControlReport.Left + 15
            panelShadow.Top = panelControlReport.Top + 15
        ElseIf frm = "filter" Then
            panelShadow.Visible = True
            panelShadow.Width = panelFilters.Width
            panelShadow.Height = panelFilters.Height
            panelShadow.Left = panelFilters.Left + 15
            panelShadow.Top = panelFilters.Top + 15
        ElseIf frm = "wait" Then
            panelShadow.Visible = True
            panelShadow.Width = panelWait.Width
            panelShadow.Height = panelWait.Height
            panelShadow.Left = panelWait.Left + 15
            panelShadow.Top = panelWait.Top + 15
        ElseIf frm = "printMenu" Then
            panelShadow.Visible = True
            panelShadow.Width = panelMenuPrint.Width
            panelShadow.Height = panelMenuPrint.Height
            panelShadow.Left = panelMenuPrint.Left + 15
            panelShadow.Top = panelMenuPrint.Top + 15
            ' For this key and the next two, the panel is also shown and brought to front so it
            ' draws above the shadow.
            panelMenuPrint.Visible = True
            panelMenuPrint.BringToFront()
        ElseIf frm = "label" Then
            panelShadow.Visible = True
            panelShadow.Width = panelLabelSetting.Width
            panelShadow.Height = panelLabelSetting.Height
            panelShadow.Left = panelLabelSetting.Left + 15
            panelShadow.Top = panelLabelSetting.Top + 15
            panelLabelSetting.Visible = True
            panelLabelSetting.BringToFront()
        ElseIf frm = "job" Then
            panelShadow.Visible = True
            panelShadow.Width = panelJobPrint.Width
            panelShadow.Height = panelJobPrint.Height
            panelShadow.Left = panelJobPrint.Left + 15
            panelShadow.Top = panelJobPrint.Top + 15
            panelJobPrint.Visible = True
            panelJobPrint.BringToFront()
        End If
    End Sub
    Public Sub LoadFormatName()
        Dim dataCon As OleDbConnection
        dataCon = New OleDbConnection
        dataCon.ConnectionString = CompanyModule.connectionString
        ' The connection is opened before Try, so if Open throws, Finally does not run and the
        ' exception goes to the caller.
        dataCon.Open()
        Try

        Dim SQL As String
        ' GROUP BY yields each format name once.
        SQL = "select frmname from mdoc where frmtype='LABEL FOR ITEMS' group by frmname"
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter(SQL, dataCon)
        Dim ds As DataSet
        ds = New DataSet
        da.Fill(ds, "frm")
        Dim MR As DataRow
        ' Reset so that a repeated call does not append to an earlier list.
        myFormatName = String.Empty
        If ds.Tables("frm").Rows.Count > 0 Then

            For Each MR In ds.Tables("frm").Rows
                ' With rows A and B, the loop builds "A,B,", and the trim below turns it into
                ' "A,B".
                myFormatName = myFormatName & MR.Item("frmname") & ","

            Next

            If myFormatName.Length > 0 Then
                myFormatName = Mid(myFormatName, 1, Len(myFormatName) - 1)
            End If

            ' The default is read from the first row with frmtype 'DEFAULt' and sno 22; if there
            ' is none, txtLabelFormat keeps whatever text it had.
            SQL = "select frmname from mdoc where frmtype='DEFAULt' and sno=22"
            da = New OleDbDataAdapter(SQL, dataCon)
            ds = New DataSet
            da.Fill(ds, "frm")
            If ds.Tables("frm").Rows.Count > 0 Then
                txtLabelFormat.Text = ds.Tables("frm").Rows(0).Item("frmname").ToString
            End If

        Else
            ' With no label formats, both the list and the text box read "Not Found" and the
            ' default lookup is skipped.
            myFormatName = "Not Found"
            txtLabelFormat.Text = "Not Found"
        End If
        Finally
            dataCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same steps as LoadFormatName for frmtype 'JOB CARD', filling myFormatNameJOB and
    ''' taking txtFormatNameJOB's default from the sno 28 row.
    ''' </summary>
    Public Sub LoadFormatName_Job()
        Dim dataCon As OleDbConnection
        dataCon = New OleDbConnection
        dataCon.ConnectionString = CompanyModule.connectionString
        dataCon.Open()
        Try

        Dim SQL As String
        SQL = "select frmname from mdoc where frmtype='JOB CARD' group by frmname"
        Dim da As OleDbDataAdapter
        da = New OleDbDataAdapter(SQL, dataCon)
        Dim ds As DataSet
        ds = New DataSet
        da.Fill(ds, "frm")
        Dim MR As DataRow
        myFormatNameJOB = String.Empty
        If ds.Tables("frm").Rows.Count > 0 Then

            For Each MR In ds.Tables("frm").Rows
                myFormatNameJOB = myFormatNameJOB & MR.Item("frmname") & ","

            Next

            If myFormatNameJOB.Length > 0 Then
                myFormatNameJOB = Mid(myFormatNameJOB, 1, Len(myFormatNameJOB) - 1)
            End If

            SQL = "select frmname from mdoc where frmtype='DEFAULt' and sno=28"
            da = New OleDbDataAdapter(SQL, dataCon)
            ds = New DataSet
            da.Fill(ds, "frm")
            If ds.Tables("frm").Rows.Count > 0 Then
                txtFormatNameJOB.Text = ds.Tables("frm").Rows(0).Item("frmname").ToString
            End If

        Else
            myFormatNameJOB = "Not Found"
            txtFormatNameJOB.Text = "Not Found"
        End If
        Finally
            dataCon.Close()
        End Try
    End Sub
    Public Sub align_Modify()
        ' Resets the list mode fields to pending and any each time the layout is rebuilt.
        job = "pending"
        searchin = "any"

        With panelModTop
            .Left = 0
            .Top = lblTitle.Height
            .Width = Me.Width

        End With

        lblNoHed.Text = "NUMBER"
        lblDateHed.Text = "DATE"
        lblNameHed.Text = "CUSTOMER NAME"
        lblCityHed.Text = "CITY"
        LblCustomerHead.Text = UCase(Setting.PatientNameHed)
        LblSalManHed.Text = UCase(Setting.SalManHeading)
        lblAmountHed.Text = "AMOUNT"
        lblJpHed.Text = "JP"
        lblLpHed.Text = "LP"
        Check1.Left = 10
        Check1.Top = 15

        ' Left columns run left to right from x 35, each starting at the previous one's right
        ' edge.
        lblNoHed.Left = 35
        lblDateHed.Left = lblNoHed.Left + lblNoHed.Width
        lblNameHed.Left = lblDateHed.Left + lblDateHed.Width

        ' Right columns are placed right to left, starting 5 pixels in from the form's right edge.
        lblStsHead.Left = Me.Width - lblStsHead.Width - 5
        lblLpHed.Left = lblStsHead.Left - lblLpHed.Width
        lblJpHed.Left = lblLpHed.Left - lblJpHed.Width
        lblAmountHed.Left = lblJpHed.Left - lblAmountHed.Width
        If Setting.AskPatient = "Y" Then
            LblCustomerHead.Width = 250
            LblCustomerHead.Visible = True
        Else
            ' A zero width makes the next column, whose Left is derived from this one's, land at
            ' the same spot, so no gap is left.
            LblCustomerHead.Width = 0
            LblCustomerHead.Visible = False
        End If
        If Setting.SalManInJob = "Y" Then
            ' When shown, the label keeps its current width.
            LblSalManHed.Visible = True
        Else
            LblSalManHed.Width = 0
            LblSalManHed.Visible = False
        End If
        LblSalManHed.Left = lblAmountHed.Left - LblSalManHed.Width
        LblCustomerHead.Left = LblSalManHed.Left - LblCustomerHead.Width
        lblCityHed.Left = LblCustomerHead.Left - lblCityHed.Width
        ' The name column takes all the space that remains, so with name at 200 and city at 700
        ' its width is 500.
        lblNameHed.Width = lblCityHed.Left - lblNameHed.Left

        If meLoadAs = "Tool" Then
            MainMdi.ssCommand.Text = "Enter-Tool,  F5-Refresh,  F6-All,  F1-Filter"

        Else
            LblTool.Visible = False
            MainMdi.ssCommand.Text = "Enter-Modify,  F5-Refresh,  F6-All,  F1-Filter"
        End If

        With panelJobModifyList
            .Left = 0
            .Top = panelModTop.Top + panelModTop.Height - 1
            .Width = Me.Width

        End With

        With panelFooter

            ' The bottom panels stack upward (footer, then panelLeft, then panelSearch), each
            ' overlapping the next by one pixel.
            .Top = Me.Height - panelFooter.Height + 1
            .Left = 0
            .Width = Me.Width
        End With

        With panelLeft

            .Top = panelFooter.Top - panelLeft.Height + 1
            .Left = 0
            .Width = Me.Width

        End With
        With panelSearch

            .Top = panelLeft.Top - panelSearch.Height + 1
            .Left = 0
            .Width = Me.Width

        End With

        ' The list fills the space from the header's bottom down to panelSearch, so panelSearch
        ' must be placed first.
        panelJobModifyList.Height = panelSearch.Top - panelJobModifyList.Top + 1

        With panelLabelSetting
            ' The / operator gives a Double, which is rounded when assigned to the Integer
            ' property.
            .Top = (Me.Height - panelLabelSetting.Height) / 2
            .Left = (Me.Width - panelLabelSetting.Width) / 2
            .Visible = False
        End With
        ' This opens a database connection; if it throws, the rest of align_Modify does not run.
        LoadFormatName_Job()
        With panelJobPrint
            .Top = (Me.Height - panelJobPrint.Height) / 2
            .Left = (Me.Width - panelJobPrint.Width) / 2
            .Visible = False
        End With

        With panelMenuPrint
            .Left = (Me.Width - panelMenuPrint.Width) / 2
            .Top = (Me.Height - panelMenuPrint.Height) / 2
            .Visible = False
        End With

        panelControlReport.Visible = False
        panelShadow.Visible = False

        ' Both report dates default to today in dd-MM-yyyy.
        txtDateFrom.Text = Format(Today.Date, "dd-MM-yyyy")
        txtDateTo.Text = Format(Today.Date, "dd-MM-yyyy")
        LoadFormatName()
        panelFilters.Visible = False

        ' The filter range defaults to the financial year bounds.
        txtFilterDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        txtFilterDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        ' The info captions depend on comptype; any value other than "OPTICALS RETAILER" gets the
        ' address and contact set.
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
        lblInfo1.Text = ""
        lblInfo2.Text = ""
        lblInfo3.Text = ""
        lblInfo4.Text = ""
        lblNetAmount.Text = "0.00"
        lblAdvAmount.Text = "0.00"
        lblDueAmount.Text = "0.00"
        ' The blank date placeholder has the same shape as dd-MM-yyyy.
        lblDelvDate.Text = "  -  -     "
    End Sub
End Class
