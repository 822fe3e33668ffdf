' Lays out a full-window list of import formats and fills its grid from the imMst table, filtered
' by the current myFormatFor value. On load, AlignMe must run before Load_DGV: Create_ColumnDGV
' sizes the grid columns from the header label widths and the grid height from panelDGV, and
' AlignMe sets both. The methods share state held outside this file: myFormatFor, myWork, comptype
' and the myColor palette. Focus entering or leaving the grid switches its selection colours and
' the hint text in the main status bar.
Imports System.Data.OleDb
Partial Public Class ImportFormatListForm
    Inherits System.Windows.Forms.Form

    Private Sub ImportFormatListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        fldName = "fname"
        AlignMe()
        Load_DGV()
    End Sub

    Public Sub AlignMe()
        ' Loads the Window2 palette into the shared colour values, then copies them into myColor
        ' so the grid methods below read one consistent set.
        Call Load_Color_From_ColorMenu(ColorMenu.Window2)
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        Me.BackColor = myColor.colorMybaseBack

        Me.Width = mainwidth
        Me.Height = mainheight2 - 1

        Me.Left = 0
        Me.Top = 0

        ' Header, grid panel and footer each overlap their neighbour by one pixel, so no gap shows
        ' between bands.
        panelHeader.Top = lblTitle.Height - 1
        panelHeader.Left = 0
        panelHeader.Width = Me.Width

        lblSno.Left = 10
        ' Header labels sit side by side, and lblDetail takes the rest of the width less a 10px
        ' margin. With width 1000, lblSno 60 and lblName 300, lblDetail starts at 370 and is 620
        ' wide.
        lblName.Left = lblSno.Left + lblSno.Width
        lblDetail.Left = lblName.Left + lblName.Width
        lblDetail.Width = Me.Width - lblDetail.Left - 10

        panelFooter.Left = 0
        panelFooter.Top = Me.Height - panelFooter.Height + 1
        panelFooter.Width = Me.Width

        lblSearch.Text = ""


        panelDGV.Left = 0
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Width = Me.Width
        ' The grid panel fills exactly the space between the header and the footer.
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 1

        DGV.Left = 10
        DGV.Width = Me.Width - 20

        ' The create and import panels are centred on the form and stay hidden until they are
        ' needed.
        panelCreate.Left = (Me.Width - panelCreate.Width) / 2
        panelCreate.Top = (Me.Height - panelCreate.Height) / 2
        panelCreate.Visible = False


        panelImport.Left = (Me.Width - panelImport.Width) / 2
        panelImport.Top = (Me.Height - panelImport.Height) / 2
        panelImport.Visible = False


        panelShadow.Visible = False

        ' The ITEM label is set only when Itmcode is "A". Any format type not matched here leaves
        ' txtCheck with its earlier text.
        If setupmodule.Setting.Itmcode = "A" And myFormatFor = "ITEM" Then
            txtCheck.Text = "ITEM NAME"
        ElseIf myFormatFor = "BATCH" Then
            txtCheck.Text = "ITEM NAME"
        ElseIf myFormatFor = "GROUP" Then
            txtCheck.Text = "GROUP NAME"
        ElseIf myFormatFor = "LEDGER" Or myFormatFor = "CREDITOR" Or myFormatFor = "LEDGERWITHACGROUP" Then
            txtCheck.Text = "LEDGER NAME"
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds every column on each load. The visible columns take their widths from the header
    ''' labels so cells line up under them. The code and lineno columns are hidden but still carry
    ''' the row's data.
    ''' </summary>
    Private Sub Create_ColumnDGV()
        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "")
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        DGV.Columns("sno").DisplayIndex = 0
        DGV.Columns("sno").Width = lblSno.Width

        DGV.Columns.Add("fname", "")
        DGV.Columns("fname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
        DGV.Columns("fname").DisplayIndex = 1
        DGV.Columns("fname").Width = lblName.Width

        DGV.Columns.Add("cname", "")
        DGV.Columns("cname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
        DGV.Columns("cname").DisplayIndex = 2
        DGV.Columns("cname").Width = lblDetail.Width

        DGV.Columns.Add("lineno", "")
        DGV.Columns("lineno").Visible = False

        DGV.Columns.Add("code", "")
        DGV.Columns("code").Visible = False

        FormatDataGridView(DGV, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", _
            myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, myColor.colorMybaseSelectedFore, 6)
        ' Alternate rows are tinted 10 units darker on each colour channel than the form
        ' background.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(myColor.colorMybaseBack.R - 10,
                                                                            myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))

        DGV.Left = 10
        ' Rounds the grid height down to a whole number of 28px rows. With a panel height of 600:
        ' (600-20)/28 = 20.7, so 20 rows give a height of 560.
        Dim nn As Integer = Int((panelDGV.Height - 20) / 28)
        DGV.Height = nn * 28
        DGV.RowTemplate.Height = 28

        DGV.Width = Me.Width - 20

    End Sub

    Public Sub Load_DGV()
        Try
            Create_ColumnDGV()
            DGV.Rows.Clear()
            Dim conTRN As OleDbConnection
            conTRN = New OleDbConnection
            conTRN.ConnectionString = connectionString
            conTRN.Open()
            Dim qrystring As String
            ' OleDb binds ? placeholders by position, so the parameter's name is ignored. A
            ' Nothing myFormatFor is sent as an empty string.
            qrystring = "select * from imMst where ufor=? order by fname"
            Dim da As New OleDbDataAdapter(qrystring, conTRN)
            da.SelectCommand.Parameters.AddWithValue("@ufor", If(myFormatFor, ""))
            Dim dt As New DataTable
            ' The Finally closes the connection even when Fill throws. The error then reaches the
            ' outer Catch.
            Try
                da.Fill(dt)
            Finally
                conTRN.Close()
                conTRN.Dispose()
            End Try

            If dt.Rows.Count > 0 Then
                Dim sno As Integer = 1
                For Each row As DataRow In dt.Rows
                    ' Each new row is appended, then reached as the last row to fill its cells.
                    ' sno is a 1-based serial number.
                    With DGV.Rows()
                        .Add()
                        Dim roww = DGV.Rows(DGV.Rows.Count - 1)
                        roww.Cells("sno").Value = sno
                        roww.Cells("code").Value = row("code")
                        roww.Cells("fname").Value = row("fname")
                        roww.Cells("cname").Value = row("cname")
                        roww.Cells("lineno").Value = row("lineno")
                    End With
                    sno = sno + 1
                Next

                ' For chemist or pharma companies importing transactions, a fixed built-in format
                ' with code 900001 is added after the stored formats and takes the next serial
                ' number.
                If (InStr(comptype, "CHEMIST") > 0 Or InStr(comptype, "PHARMA") > 0) And myWork = "import" And myFormatFor = "TRANSACTION" Then
                    With DGV.Rows()
                        .Add()
                        Dim roww = DGV.Rows(DGV.Rows.Count - 1)
                        roww.Cells("sno").Value = sno
                        roww.Cells("code").Value = 900001
                        roww.Cells("fname").Value = "CSV-1"
                        roww.Cells("cname").Value = "VAT / MRP TAX INVOICE"
                        roww.Cells("lineno").Value = 1
                    End With
                    sno = sno + 1
                End If

            Else

                ' With no stored formats, the built-in row becomes the only row, numbered 1.
                If (InStr(comptype, "CHEMIST") > 0 Or InStr(comptype, "PHARMA") > 0) And myWork = "import" And myFormatFor = "TRANSACTION" Then
                    With DGV.Rows()
                        Dim sno As Integer = 1
                        .Add()
                        Dim roww = DGV.Rows(DGV.Rows.Count - 1)
                        roww.Cells("sno").Value = sno
                        roww.Cells("code").Value = 900001
                        roww.Cells("fname").Value = "CSV-1"
                        roww.Cells("cname").Value = "VAT / MRP TAX INVOICE"
                        roww.Cells("lineno").Value = 1
                        sno = sno + 1
                    End With
                Else
                    ' Otherwise a single placeholder row with an empty code and name shows a hint.
                    ' Its sno cell is left blank.
                    With DGV.Rows()
                        .Add()
                        Dim roww = DGV.Rows(DGV.Rows.Count - 1)
                        roww.Cells("code").Value = ""
                        roww.Cells("fname").Value = ""
                        roww.Cells("cname").Value = "Press F2 to Create New Format"
                    End With
                End If
            End If
        Catch ex As Exception
            ' Any failure is reported in a message box, and the grid keeps whatever rows were
            ' already added.
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub DGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseSelectedFore
        DGV.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseSelectedBack
        MainMdi.ssCommand.Text = "F2-New  F3-Edit"
    End Sub
    ''' <summary>
    ''' On leaving, the selection colours are set to the normal cell colours, so the selected row no
    ''' longer stands out until the grid is entered again.
    ''' </summary>
    Private Sub DGV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseTextFore
        DGV.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseBack
        MainMdi.ssCommand.Text = ""
    End Sub


End Class
