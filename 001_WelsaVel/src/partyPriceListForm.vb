''' <summary>
''' Shows one party's special prices next to each item's general rate and discounts in a grid, lets
''' the user key replacement values for one item or a whole item group, and writes them back to the
''' rate table. Callers set MyPartyCode, MyPartyName, MyPartyCity and optionally myGroupCodeList,
''' then call load_RateList; load_RateListCopy instead fills the special columns from another
''' party's rates. Enter on a row opens three overlaid text boxes through change_Rates, and Enter in
''' the last box commits their values into unbound grid columns and sets meChange. Leaving with
''' pending changes shows the save panel, where SAVE_PriceList deletes the party's rows for the
''' loaded item codes and reinserts the grid's values. Insert in the rate box passes the current
''' item and its power ranges to OpticalMatirxForm for matrix-wise optical rates.
''' </summary>
Public Class partyPriceListForm
    ''' <summary>
    ''' Holds "item" or "group". It is set before change_Rates runs and read when the last discount
    ''' box commits, choosing between a one-row update and a whole-group update.
    ''' </summary>
    Dim myTAsk As String = "item"
    ''' <summary>
    ''' Group code taken from the current row when Insert is pressed. ChangeRates_GroupWise updates
    ''' every row whose gcode equals it.
    ''' </summary>
    Dim myGroup As String = String.Empty
    ''' <summary>
    ''' Set by the caller before load_RateList. The code is bound as the pcode parameter in every
    ''' query and save; name and city only feed the party label.
    ''' </summary>
    Public MyPartyCode, MyPartyName, MyPartyCity As String
    ''' <summary>
    ''' myGroupCodeList is pasted unquoted into an IN() clause, so it must be a comma-separated list
    ''' the SQL can read as it stands; Nothing or empty loads all items. myItemCodeList is rebuilt
    ''' by each load and read by SAVE_PriceList.
    ''' </summary>
    Public myGroupCodeList, myItemCodeList As String
    ''' <summary>
    ''' Becomes True once a rate is committed or a list is copied. While it is True, Escape, Ctrl+S
    ''' and F9 show the save panel instead of closing the form or opening the group picker.
    ''' </summary>
    Dim meChange As Boolean = False
    ''' <summary>
    ''' Set when F9 is pressed with unsaved changes, so that a successful save reopens the group
    ''' picker instead of closing the form. Both save-panel paths clear it.
    ''' </summary>
    Dim saveToGroup As Boolean = False

    ''' <summary>
    ''' Power details of the current item, held as plain strings. Get_SecondryDetail fills them and
    ''' CreatePower reads them; they keep the previous item's values when a lookup finds nothing.
    ''' </summary>
    Dim txtPowerReq As String = String.Empty
    Dim txtPowerType As String = String.Empty
    Dim txtSphFrom As String = String.Empty
    Dim txtSphTo As String = String.Empty
    Dim txtCylFrom As String = String.Empty
    Dim txtCylTo As String = String.Empty
    Dim txtAxisFrom As String = String.Empty
    Dim txtAxisTo As String = String.Empty
    Dim txtAddFrom As String = String.Empty
    Dim txtAddTo As String = String.Empty
    Dim txtEye As String = String.Empty

    ''' <summary>
    ''' Attaches the form to MainMdi as an MDI child and shows mainform before any load runs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

#Region "FORM LOAD EVENTS"
    ''' <summary>
    ''' unloadframe runs before align, which lays out every control from the form size. The grid
    ''' stays empty until a caller invokes load_RateList.
    ''' </summary>
    Private Sub partyPriceListForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        unloadframe()
        align()
    End Sub
    ''' <summary>
    ''' Sizes the form to the main area, then places the headers, grid, overlay text boxes and save
    ''' panel relative to each other. Later controls read positions set earlier in this method, so
    ''' the order of the blocks matters. Any layout error is only reported in a message box.
    ''' </summary>
    Private Sub align()
        Try
            With Me
                .Left = 0
                .Top = 0
                .Width = mainwidth
                .Height = mainheight2 - 1
            End With

            With lblTitle
                .Text = "PARTY PRICE LIST"
                .Top = 0
                .Left = 0
                .Width = Me.Width
            End With

            ' With item codes turned off, the code header collapses to zero width. The item header
            ' then takes all the width left after the two rate headers and a 20 px margin.
            If Setting.Itmcode = "N" Then lblCodeHed.Width = 0
            lblItemHed.Width = Me.Width - lblCodeHed.Width - lblGeneralRate.Width - lblSpecialRate.Width - 20

            With panelHeader
                .Top = lblTitle.Height
                .Left = 0
                .Width = Me.Width + 20
            End With
            With lblPartyHed
                .Left = 5
                .Top = 3
            End With
            With lblParty
                .Top = 3
                .Left = lblPartyHed.Left + lblPartyHed.Width
                .Width = Me.Width
            End With
            With lblCodeHed
                .Left = 5
            End With
            With lblItemHed
                .Left = lblCodeHed.Left + lblCodeHed.Width
            End With
            ' The special and general captions sit right-aligned above their rate headers, with
            ' the general one 2 px to the left of the special one.
            With lblSpecial
                .Top = panelHeader.Height - lblSpecialRate.Height - lblSpecial.Height - 5
                .Left = Me.Width - lblSpecial.Width - 5
            End With
            With lblSpecialRate
                .Top = panelHeader.Height - lblSpecialRate.Height
                .Left = Me.Width - lblSpecialRate.Width - 5
            End With
            With lblGeneral
                .Top = lblSpecial.Top
                .Left = lblSpecial.Left - lblGeneral.Width - 2
            End With
            With lblGeneralRate
                .Top = lblSpecialRate.Top
                .Left = lblSpecialRate.Left - lblGeneralRate.Width - 2
            End With
            ' The spacing inside these captions lines them up over the rate, Dis1 and Dis2 columns
            ' below.
            lblGeneralRate.Text = "    Rate  Dis1% + Dis2%"
            lblSpecialRate.Text = "    Rate  Dis1% + Dis2%"

            lblParty.Text = ""

            With panelDGV
                .Left = 0
                .Top = panelHeader.Top + panelHeader.Height - 1
                ' The footer is placed first because the grid panel's height is measured down to
                ' the footer's top.
                panelFooter.Top = Me.Height - panelFooter.Height + 1
                .Height = panelFooter.Top - .Top + 2
                .Width = Me.Width + 20
            End With

            With panelFooter
                .Width = Me.Width + 20
                .Left = 0
            End With
            lblSearch.Text = ""
            With lblInfo
                .Left = 0
                .Width = Me.Width
                .Top = panelFooter.Height - lblInfo.Height - 5
            End With

            With DGV
                .Left = 5
                ' The height is rounded down to a whole number of 28 px rows, matching
                ' RowTemplate.Height, and the grid is centred in the leftover space. For a 600 px
                ' panel, Int(600/28) gives 21 rows, so the grid is 588 px high with a top of 6.
                ' change_Rates relies on this 28 px pitch to place the edit boxes.
                Dim h As Int32 = Int(panelDGV.Height / 28)
                h = h * 28
                .Height = h
                .Top = (panelDGV.Height - .Height) / 2

                .Width = Me.Width - 10
                .BorderStyle = BorderStyle.None
                .BackgroundColor = Me.BackColor
            End With

            ' The three edit boxes are right-aligned in the order rate, Dis1, Dis2, ending 10 px
            ' from the right edge, so they sit over the special-rate columns. They stay hidden
            ' until change_Rates shows them.
            With txtDis1
                .Left = Me.Width - txtDis1.Width - 10
                .Top = DGV.Top
                .BackColor = Me.BackColor
                .ForeColor = Color.Blue
            End With
            With txtDis
                .Left = txtDis1.Left - txtDis.Width - 3
                .Top = txtDis1.Top
                .BackColor = Me.BackColor
                .ForeColor = Color.Blue
            End With
            With txtRate
                .Left = txtDis.Left - txtRate.Width - 2
                .Top = txtDis.Top

                .BackColor = Me.BackColor
                .ForeColor = Color.Blue
            End With
            txtRate.Visible = False : txtDis.Visible = False : txtDis1.Visible = False

            ' The save panel is centred on the form; shado shows it with panelShadow offset
            ' beneath it.
            With panelSave
                .Left = (Me.Width - panelSave.Width) / 2
                .Top = (Me.Height - panelSave.Height) / 2
                .Visible = False
            End With
            With panelShadow
                .Visible = False
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Loads every item with its general rates plus this party's special rate and two discounts,
    ''' binds the result to the grid and shows only the display columns. In batch-rate mode outside
    ''' optical companies there is one row per batch. The connection is closed on both success and
    ''' failure, and errors surface only as a message box.
    ''' </summary>
    Public Sub load_RateList()
        Dim connection As OleDb.OleDbConnection = Nothing
        Try
            lblParty.Text = MyPartyName & IIf(MyPartyCity = String.Empty, "", ", " & MyPartyCity)
            DGV.Refresh()
            DGV.RowTemplate.Height = 28
            SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 4)
            ' Alternate rows use the form colour darkened by 10 on each channel.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))

            connection = New OleDb.OleDbConnection
            connection.ConnectionString = connectionString
            connection.Open()
            Dim Str As String = String.Empty
            ' Batch mode joins items with probat so each batch becomes a row, and the special-rate
            ' subqueries also match rate.billname to the batch number. Otherwise there is one row
            ' per item, and rate rows are matched by code and party only.
            If Setting.RatesFrom = "B" And InStr(comptype, "OPTICAL") = 0 Then
                Str = "select i.code,i.name,i.billname,i.packing,i.gcode,b.batchno,b.mrp,b.ratea,b.rateb,b.ratec,b.rated,b.ratee,b.ratef,b.rateg,b.rateh,b.ratei,b.prate,b.lprate,i.fixdis,i.fixdis1," & _
                    "(select ratea from rate where rate.code=i.code and rate.pcode=? and rate.billname=b.batchno)as splrates," & _
                    "(select disc1 from rate where rate.code=i.code and rate.pcode=? and rate.billname=b.batchno)as spldisc1," & _
                    "(select disc2 from rate where rate.code=i.code and rate.pcode=? and rate.billname=b.batchno)as spldisc2 " & _
                    "from items as i,probat as b where b.code=i.code "
                ' The group filter is appended as raw SQL text; only the party code goes in as a
                ' parameter.
                If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                    Str = Str & " and i.gcode in(" & myGroupCodeList & ") "
                End If
                Str = Str & " order by i.billname,b.batchno "
            Else
                Str = "select i.code,i.name,i.billname,i.packing,i.gcode,i.mrp,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,i.lprate,i.fixdis,i.fixdis1," & _
                    "(select ratea from rate where rate.code=i.code and rate.pcode=?)as splrates," & _
                    "(select disc1 from rate where rate.code=i.code and rate.pcode=?)as spldisc1," & _
                    "(select disc2 from rate where rate.code=i.code and rate.pcode=?)as spldisc2 " & _
                    "from items i "
                If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                    Str = Str & " where i.gcode in(" & myGroupCodeList & ") "
                End If
                Str = Str & " order by i.billname "
            End If
            Dim dataadapter1 = New OleDb.OleDbDataAdapter(Str, connection)
            ' OleDb binds ? markers by position, not by name, so the party code is added three
            ' times, once for each subquery.
            dataadapter1.SelectCommand.Parameters.AddWithValue("@pcode1", MyPartyCode & String.Empty)
            dataadapter1.SelectCommand.Parameters.AddWithValue("@pcode2", MyPartyCode & String.Empty)
            dataadapter1.SelectCommand.Parameters.AddWithValue("@pcode3", MyPartyCode & String.Empty)
            Dim ds1 = New DataSet()
            dataadapter1.Fill(ds1, "rate_Table")
            connection.Close()
            DGV.DataSource = ds1.Tables(0)

            ' Every fetched column is hidden, including splrates, spldisc1, spldisc2, code and
            ' gcode, which the code still reads. Only the columns configured below become visible.
            For i As Integer = 0 To DGV.ColumnCount - 1
                DGV.Columns(i).Visible = False
            Next

            ' These unbound columns hold the editable special values. Edits land here and
            ' SAVE_PriceList reads them, so the fetched columns keep the values as loaded.
            DGV.Columns.Add("splrate", "")
            DGV.Columns.Add("spldis1", "")
            DGV.Columns.Add("spldis2", "")

            ' ind counts display positions, so the visible columns keep the same left-to-right
            ' order whichever optional columns are present.
            Dim ind As Integer = 0
            If Setting.Itmcode = "Y" Or Setting.Itmcode = "A" Then
                ind += 1
                With DGV.Columns("name")
                    .Visible = True
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Width = lblCodeHed.Width
                    .DisplayIndex = 1
                End With
            End If
            If Setting.RatesFrom = "B" And InStr(comptype, "OPTICAL") = 0 Then
                ind += 1
                With DGV.Columns("billname")
                    .Visible = True
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Width = lblItemHed.Width - 250
                    .DisplayIndex = ind
                End With
                ind += 1
                With DGV.Columns("packing")
                    .Visible = True
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Width = 100
                    .DisplayIndex = ind
                End With
                ind += 1
                With DGV.Columns("batchno")
                    .Visible = True
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Width = 150
                    .DisplayIndex = ind
                End With
            Else
                ind += 1
                With DGV.Columns("billname")
                    .Visible = True
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Width = lblItemHed.Width - 100
                    .DisplayIndex = ind
                End With
                ind += 1
                With DGV.Columns("packing")
                    .Visible = True
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Width = 100
                    .DisplayIndex = ind
                End With
            End If

            ind += 1
            With DGV.Columns("ratea")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 138
                .DisplayIndex = ind
                ' Format(0, "0.00") returns the text "0.00", which then serves as the cell format
                ' string. With Setting.Deci = 3 the rate format becomes "0.000".
                .DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
            End With
            ind += 1
            With DGV.Columns("fixdis")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 80
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0.00")
            End With
            ind += 1
            With DGV.Columns("fixdis1")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 80
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0.00")
            End With
            ind += 1
            With DGV.Columns("splrate")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 138
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
            End With
            ind += 1
            With DGV.Columns("spldis1")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 80
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0.00")
            End With
            ind += 1
            With DGV.Columns("spldis2")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 80
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0.00")
            End With
            ' After the loop the list reads like "0,12,15" when the rows have codes 12 and 15.
            myItemCodeList = 0
            ' Copies each fetched special value into its unbound column, formatted. Rows with no
            ' special rate keep an unset cell, which SAVE_PriceList skips.
            For i As Integer = 0 To DGV.Rows.Count - 1
                If IsDBNull(DGV.Item("splrates", i).Value) = False Then DGV.Item("splrate", i).Value = Format(Val(DGV.Item("splrates", i).Value), "0." & New String("0", Setting.Deci))
                If IsDBNull(DGV.Item("spldisc1", i).Value) = False Then DGV.Item("spldis1", i).Value = Format(Val(DGV.Item("spldisc1", i).Value), "0.00")
                If IsDBNull(DGV.Item("spldisc2", i).Value) = False Then DGV.Item("spldis2", i).Value = Format(Val(DGV.Item("spldisc2", i).Value), "0.00")
                myItemCodeList = myItemCodeList & "," & DGV.Item("code", i).Value
            Next
            ' The grid is enabled again because change_Rates and shado disable it.
            DGV.Enabled = True : DGV.Refresh() : DGV.Focus()
        Catch ex As Exception
            If connection IsNot Nothing Then connection.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Works like load_RateList but takes the special rates from party codep while the grid still
    ''' belongs to MyPartyCode, so saving writes the copied rates to this party. Codes are matched
    ''' by trimmed LIKE, no group filter applies, and only the name, billname, rate and discount
    ''' columns are shown.
    ''' </summary>
    Public Sub load_RateListCopy(ByVal codep As String)
        Try
            ' A copied list counts as a change, so closing offers to save. myItemCodeList is
            ' rebuilt here from the copied rows, so a later save deletes those codes.
            meChange = True
            ' Removes the columns left by an earlier load, including the unbound special columns,
            ' before rebinding.
            DGV.Columns.Clear()

            DGV.Refresh()
            DGV.RowTemplate.Height = 28
            SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
            Dim Str As String = String.Empty
            Dim connection = New OleDb.OleDbConnection
            connection.ConnectionString = connectionString
            connection.Open()
            If Setting.RatesFrom = "B" And InStr(comptype, "OPTICAL") = 0 Then
                Str = "select i.code,i.name,i.billname,i.packing,i.gcode,b.batchno,b.mrp,b.ratea,b.rateb,b.ratec,b.rated,b.ratee,b.ratef,b.rateg,b.rateh,b.ratei,b.prate,b.lprate,i.fixdis,i.fixdis1," & _
                    "(select ratea from rate where trim(rate.code) like trim(i.code) and rate.pcode=? and rate.billname=b.batchno)as splrates," & _
                    "(select disc1 from rate where trim(rate.code) like trim(i.code) and rate.pcode=? and rate.billname=b.batchno)as spldisc1," & _
                    "(select disc2 from rate where trim(rate.code) like trim(i.code) and rate.pcode=? and rate.billname=b.batchno)as spldisc2 " & _
                    "from items as i,probat as b where b.code=i.code order by i.billname,b.batchno "
            Else
                Str = "select i.code,i.name,i.billname,i.packing,i.gcode,i.mrp,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,i.lprate,i.fixdis,i.fixdis1," & _
                    "(select ratea from rate where trim(rate.code) like trim(i.code) and rate.pcode=?)as splrates," & _
                    "(select disc1 from rate where trim(rate.code) like trim(i.code) and rate.pcode=?)as spldisc1," & _
                    "(select disc2 from rate where trim(rate.code) like trim(i.code) and rate.pcode=?)as spldisc2 " & _
                    "from items i order by i.billname "
            End If
            Dim dataadapter1 = New OleDb.OleDbDataAdapter(Str, connection)
            dataadapter1.SelectCommand.Parameters.AddWithValue("@pcode1", codep & String.Empty)
            dataadapter1.SelectCommand.Parameters.AddWithValue("@pcode2", codep & String.Empty)
            dataadapter1.SelectCommand.Parameters.AddWithValue("@pcode3", codep & String.Empty)
            Dim ds1 = New DataSet()
            dataadapter1.Fill(ds1, "rate_Table")
            connection.Close()
            DGV.DataSource = ds1.Tables(0)

            For i As Integer = 0 To DGV.ColumnCount - 1
                DGV.Columns(i).Visible = False
            Next

            DGV.Columns.Add("splrate", "")
            DGV.Columns.Add("spldis1", "")
            DGV.Columns.Add("spldis2", "")

            Dim ind As Integer = 0
            If Setting.Itmcode = "Y" Or Setting.Itmcode = "A" Then
                ind += 1
                With DGV.Columns("name")
                    .Visible = True
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Width = lblCodeHed.Width
                    .DisplayIndex = 1
                End With
            End If
            ind += 1
            With DGV.Columns("billname")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Width = lblItemHed.Width
                .DisplayIndex = ind
            End With
            ind += 1
            With DGV.Columns("ratea")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 138
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
            End With
            ind += 1
            With DGV.Columns("fixdis")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 80
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0.00")
            End With
            ind += 1
            With DGV.Columns("fixdis1")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 80
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0.00")
            End With
            ind += 1
            With DGV.Columns("splrate")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 138
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0." & New String("0", Setting.Deci))
            End With
            ind += 1
            With DGV.Columns("spldis1")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 80
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0.00")
            End With
            ind += 1
            With DGV.Columns("spldis2")
                .Visible = True
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Width = 80
                .DisplayIndex = ind
                .DefaultCellStyle.Format = Format(0, "0.00")
            End With
            myItemCodeList = 0
            For i As Integer = 0 To DGV.Rows.Count - 1
                If IsDBNull(DGV.Item("splrates", i).Value) = False Then DGV.Item("splrate", i).Value = Format(Val(DGV.Item("splrates", i).Value), "0." & New String("0", Setting.Deci))
                If IsDBNull(DGV.Item("spldisc1", i).Value) = False Then DGV.Item("spldis1", i).Value = Format(Val(DGV.Item("spldisc1", i).Value), "0.00")
                If IsDBNull(DGV.Item("spldisc2", i).Value) = False Then DGV.Item("spldis2", i).Value = Format(Val(DGV.Item("spldisc2", i).Value), "0.00")
                myItemCodeList = myItemCodeList & "," & DGV.Item("code", i).Value
            Next
            DGV.Refresh() : DGV.Focus()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces this party's optical matrix rates with a copy of party CopyLedgerId's rows. The
    ''' delete runs first, then one INSERT ... SELECT copies every optRate row of the source under
    ''' MyPartyCode. The connection closes in Finally, so errors reach the caller.
    ''' </summary>
    Public Sub CopyRates_OpticalMatrixWise(ByVal CopyLedgerId As String)
        Dim connection = New OleDb.OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()
        Try

        Dim command As New OleDb.OleDbCommand
        command.Connection = connection

        'Delete Existing Rows
        command.CommandText = "delete from optRate where pcode=? "
        command.Parameters.AddWithValue("@pcode", MyPartyCode & String.Empty)
        command.ExecuteNonQuery()

        Dim dataadapter As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable

        command = New OleDb.OleDbCommand
        command.Connection = connection
        ' The first ? is the new party code written into each copied row and the second selects
        ' the source party, so the order of the two AddWithValue calls matters.
        command.CommandText = "insert into optRate(pcode,code,ratea,disc1,disc2,sph,cyl,axis,addd,batchno,syncs) select ? as pcode,code,ratea,disc1,disc2,sph,cyl,axis,addd,batchno,syncs from optrate where pcode=? "
        command.Parameters.AddWithValue("@newpcode", MyPartyCode & String.Empty)
        command.Parameters.AddWithValue("@pcode", CopyLedgerId & String.Empty)
        command.ExecuteNonQuery()

        Finally
            connection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Only "save" is handled. The grid is disabled so keys go to the save panel, panelShadow is
    ''' sized to the panel and offset 10 px down and right, and the save button takes focus.
    ''' </summary>
    Public Sub shado(ByRef frm As String)
        Select Case frm
            Case "save"
                DGV.Enabled = False
                panelShadow.Visible = True : panelShadow.Width = panelSave.Width : panelShadow.Height = panelSave.Height
                panelShadow.Left = panelSave.Left + 10 : panelShadow.Top = panelSave.Top + 10
                panelSave.Visible = True : panelSave.BringToFront()
                btnSaveBill.Focus()
        End Select
    End Sub
#End Region

#Region "GRAID EVENTS"
    ''' <summary>
    ''' The selection is highlighted in dark green only while the grid has focus; on leaving, it
    ''' blends into the form colour.
    ''' </summary>
    Private Sub DGV_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionForeColor = Color.White
        DGV.DefaultCellStyle.SelectionBackColor = Color.DarkGreen
    End Sub
    Private Sub DGV_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
    End Sub
    ''' <summary>
    ''' Character 19 (Ctrl+S) closes the form or prompts to save, as Escape does. Character 22
    ''' (Ctrl+V) opens a ledger list in PartyPriceListCopy mode. Other printable keys build an
    ''' incremental search on billname.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Select Case Asc(e.KeyChar)
            Case 19
                If meChange = False Then
                    Me.Close() : loadframe() : mainform.Enabled = True : mainform.Buttons.Button0.Focus()
                Else
                    shado("save")
                End If
            Case 22
                Me.Enabled = False
                ledIndex += 1
                ' The new ledgerform is stored in the shared array at the next ledIndex, and this
                ' form stays disabled while it is shown.
                newLedgerForm(ledIndex) = New ledgerform()
                newLedgerForm(ledIndex).meLoadAs = "PartyPriceListCopy"
                ShadowForm.Close() : ShadowForm.Show() : ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload("All")
                newLedgerForm(ledIndex).DGV.Focus() : e.Handled = False

        End Select

        ' Backspace (8) drops the last search character; other keys are appended in upper case.
        ' Rows whose billname starts with the search text turn magenta and the rest turn blue.
        If Asc(e.KeyChar) <> 13 And Asc(e.KeyChar) <> 27 And Asc(e.KeyChar) <> 19 And Asc(e.KeyChar) <> 22 Then
            If Asc(e.KeyChar) = 8 Then
                Dim l As Integer
                l = Len(lblSearch.Text)
                If l > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, l - 1)
            ElseIf Asc(e.KeyChar) <> 27 And Asc(e.KeyChar) <> 13 And Asc(e.KeyChar) <> 18 Then
                lblSearch.Text = UCase(lblSearch.Text + Chr(Asc(e.KeyChar)))
            End If
            For r As Integer = 0 To DGV.Rows.Count - 1
                X = Len(Trim(lblSearch.Text))
                If Not (Strings.Left(DGV.Item("billname", r).Value, X) = Trim(lblSearch.Text) And X > 0) Then DGV.Rows(r).DefaultCellStyle.ForeColor = Color.Blue
            Next
            If Asc(e.KeyChar) <> 27 And Asc(e.KeyChar) <> 13 And Asc(e.KeyChar) <> 18 Then
                X = Len(Trim(lblSearch.Text))
                Dim f As Integer
                For r As Integer = 0 To DGV.Rows.Count - 1
                    ' The first match is selected and scrolled so it sits seven rows below the top
                    ' where possible; a match at row 20 makes row 13 the first one shown. f stops
                    ' later matches from moving the selection.
                    If Strings.Left(DGV.Item("billname", r).Value, X) = Trim(lblSearch.Text) And f = 0 Then
                        DGV.Rows(r).Selected = True : DGV.CurrentCell = DGV.Rows(r).Cells("billname")
                        DGV.FirstDisplayedScrollingRowIndex = IIf(r > 7, r - 7, 0)
                        If X > 0 Then DGV.Rows(r).DefaultCellStyle.ForeColor = Color.Magenta
                        f = 1
                    End If
                    If Strings.Left(DGV.Item("billname", r).Value, X) = Trim(lblSearch.Text) And X > 0 Then DGV.Rows(r).DefaultCellStyle.ForeColor = Color.Magenta
                Next
                ' When nothing matches, the last character is removed, so the search text always
                ' names a prefix that exists.
                If f <> 1 And X > 0 Then
                    MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                    Dim ln As Integer
                    ln = Len(lblSearch.Text)
                    If ln > 0 Then lblSearch.Text = Strings.Left(lblSearch.Text, ln - 1)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Navigation keys pass through to the grid, and every other key is marked handled so the grid
    ''' does not act on it. Enter opens the row editor, Escape closes or prompts to save, End and
    ''' Home jump to the last and first rows, and F9 and Insert start group-wise work.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        Dim KeyCode = CType(e.KeyCode, Integer)
        Dim curRow As Integer
        ' curRow stays 0 on an empty grid; it is captured before the key is handled, for the
        ' BeginInvoke below.
        If DGV.Rows.Count > 0 Then curRow = DGV.CurrentRow.Index
        If e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down And e.KeyCode <> Keys.PageDown And e.KeyCode <> Keys.PageUp Then
            If KeyCode = Keys.Escape Then
                If meChange = False Then
                    Me.Close() : loadframe() : mainform.Enabled = True : mainform.Buttons.Button0.Focus()
                Else
                    shado("save")
                End If
            End If

            If KeyCode = Keys.Return Then
                ' Mono's grid still moves to the next row after an Enter marked handled (.NET stays), and the
                ' rate keyed then lands on that row's item: the row is put back once it has moved.
                BeginInvoke(Sub() DGV.CurrentCell = DGV("billname", curRow))
                myTAsk = "item" : change_Rates()
            End If
            If KeyCode = Keys.End Then
                DGV.Rows(DGV.Rows.Count - 1).Selected = True : DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("billname")
            End If
            If KeyCode = Keys.Home Then
                DGV.Rows(0).Selected = True : DGV.CurrentCell = DGV.Rows(0).Cells("billname")
            End If
            KeyCode = 0
            If KeyCode = 0 Then e.Handled = True
        End If
        ' Without pending changes the group picker opens over this form, and if it lists no groups
        ' it is closed at once and focus returns here. With pending changes the save panel comes
        ' first, and btnSaveBill_Click opens the picker after saving.
        If e.KeyCode = Keys.F9 Then 'Group wise Change
            If meChange = False Then
                Me.Enabled = False
                ShadowForm2.Close() : ShadowForm2.Show() : ItemGroupListForm.loadFor = "selectgroup" : ItemGroupListForm.meCallFrom = Me.Name
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
                If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                    ShadowForm2.Close() : ItemGroupListForm.Close() : Me.Enabled = True : DGV.Focus()

                End If
            Else
                saveToGroup = True
                shado("save")
            End If
        End If
        ' After confirmation, the rate keyed next is applied by ChangeRates_GroupWise to every row
        ' sharing the current row's gcode.
        If e.KeyCode = Keys.Insert Then
            reply = MsgBox("You are going to change Group Wise Rates, Are you Sure?", MsgBoxStyle.YesNo)
            If reply = vbYes Then
                myTAsk = "group"
                myGroup = DGV.Item("gcode", DGV.CurrentRow.Index).Value & String.Empty
                change_Rates()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves to the billname cell of the current row and places the three edit boxes over it. It
    ''' loads them with the row's special values, or zero with the configured decimals when unset,
    ''' then focuses the rate box and disables the grid so keys go to the boxes.
    ''' </summary>
    Private Sub change_Rates()
        Dim pre, cur As Int32
        cur = DGV.CurrentRow.Index
        pre = DGV.CurrentRow.Index
        DGV.CurrentCell = DGV.Rows(cur).Cells("billname")
        ' Each box top is the grid top plus 28 px for each row between the first displayed row and
        ' the current one. With the grid at 6, first shown row 10 and current row 15, the boxes go
        ' to 6 + 5*28 = 146.
        If DGV.FirstDisplayedScrollingRowIndex > 0 Then
            If pre >= DGV.CurrentRow.Index Then
                txtRate.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28
                txtDis.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28
                txtDis1.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28
            End If
        Else
            If pre >= DGV.CurrentRow.Index Then
                txtRate.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28
                txtDis.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28
                txtDis1.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28
            Else
                If DGV.CurrentRow.Index < 1 Then
                    txtRate.Top = DGV.Top : txtDis.Top = DGV.Top : txtDis.Top = DGV.Top
                ElseIf DGV.CurrentRow.Index >= 1 Then
                    txtRate.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28
                    txtDis.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28
                    txtDis1.Top = DGV.Top + Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28
                End If

            End If
        End If
        pre = DGV.CurrentRow.Index
        txtRate.Visible = True : txtDis.Visible = True : txtDis1.Visible = True
        ' Unset cells hold Nothing rather than DBNull, so they also take the first branch, where
        ' Val turns them into zero.
        If IsDBNull(DGV.Item("splrate", DGV.CurrentRow.Index).Value) = False Then
            txtRate.Text = Format(Val(DGV.Item("splrate", DGV.CurrentRow.Index).Value), "0." & New String("0", Setting.Deci))
        Else
            txtRate.Text = "0." & New String("0", Setting.Deci)
        End If
        If IsDBNull(DGV.Item("spldis1", DGV.CurrentRow.Index).Value) = False Then
            txtDis.Text = Format(Val(DGV.Item("spldis1", DGV.CurrentRow.Index).Value), "0.00")
        Else
            txtDis.Text = "0." & New String("0", Setting.Deci)
        End If
        If IsDBNull(DGV.Item("splrate", DGV.CurrentRow.Index).Value) = False Then
            txtDis1.Text = Format(Val(DGV.Item("spldis2", DGV.CurrentRow.Index).Value), "0.00")
        Else
            txtDis1.Text = "0." & New String("0", Setting.Deci)
        End If
        txtRate.Focus()
        DGV.Enabled = False
    End Sub
#End Region

#Region "RATES PANEL KEHYBOARD EVENTS"
    ''' <summary>
    ''' One handler highlights all three boxes; sender is late-bound.
    ''' </summary>
    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.Enter, txtDis.Enter, txtDis1.Enter
        sender.BackColor = Color.DarkGreen : sender.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Leaving a box normalises its text: the rate to Setting.Deci decimals and the discounts to
    ''' two. Non-numeric text becomes zero through Val.
    ''' </summary>
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.Leave, txtDis.Leave, txtDis1.Leave
        sender.BackColor = Me.BackColor : sender.ForeColor = Color.Blue
        If sender.Name = "txtRate" Then
            sender.text = Format(Val(sender.text), "0." & New String("0", Setting.Deci))
        Else
            sender.text = Format(Val(sender.text), "0.00")
        End If
    End Sub
    ''' <summary>
    ''' Escape discards the edit and returns to the grid, Enter moves to the first discount box, and
    ''' Insert opens the optical matrix for the current item.
    ''' </summary>
    Private Sub txtRate_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRate.KeyDown
        Dim KeyCode = CType(e.KeyCode, Integer)
        If KeyCode = Keys.Escape Then
            txtRate.Visible = False : txtDis.Visible = False : txtDis1.Visible = False
            txtRate.Text = "0." & New String("0", Setting.Deci) : txtDis.Text = "0.00" : txtDis1.Text = "0.00"
            DGV.Enabled = True
            DGV.Focus()
        End If
        If KeyCode = Keys.Return Then
            txtDis.Focus()
        End If
        If e.KeyCode = Keys.Insert Then
            Get_SecondryDetail()
            ' This handler only serves txtRate, so the rate name passed is "ratea" and the rate is
            ' the value typed.
            CreatePower("rateChangePartyWise", (Val(sender.Text)), IIf(sender.Name = "txtRate", "ratea", IIf(sender.Name = txtDis.Name, "disc1", IIf(sender.Name = txtDis1.Name, "disc2", ""))))
        End If
    End Sub
    ''' <summary>
    ''' Escape discards the edit; Enter moves on to the second discount box.
    ''' </summary>
    Private Sub txtDis_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDis.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                txtRate.Visible = False : txtDis.Visible = False : txtDis1.Visible = False
                txtRate.Text = "0." & New String("0", Setting.Deci) : txtDis.Text = "0.00" : txtDis1.Text = "0.00"
                DGV.Enabled = True
                DGV.Focus()
            Case Keys.Return
                txtDis1.Focus()
        End Select

    End Sub
    Private Sub txtDis1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDis1.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                txtRate.Visible = False : txtDis.Visible = False : txtDis1.Visible = False
                txtRate.Text = "0." & New String("0", Setting.Deci) : txtDis.Text = "0.00" : txtDis1.Text = "0.00"
                DGV.Enabled = True
                DGV.Focus()
            ' Enter here commits the three boxes. If all three are zero, the special cells are
            ' cleared to String.Empty, which SAVE_PriceList skips, so saving removes the party's
            ' rate for that item.
            Case Keys.Return
                meChange = True
                If myTAsk = "group" Then
                    ChangeRates_GroupWise()
                Else
                    If Val(txtRate.Text) > 0 Or Val(txtDis.Text) > 0 Or Val(txtDis1.Text) > 0 Then
                        DGV.Rows(DGV.CurrentRow.Index).Cells("splrate").Value = Format(Val(txtRate.Text), "0." & New String("0", Setting.Deci))
                        DGV.Rows(DGV.CurrentRow.Index).Cells("spldis1").Value = Format(Val(txtDis.Text), "0.00")
                        DGV.Rows(DGV.CurrentRow.Index).Cells("spldis2").Value = Format(Val(txtDis1.Text), "0.00")
                    Else
                        DGV.Rows(DGV.CurrentRow.Index).Cells("splrate").Value = String.Empty
                        DGV.Rows(DGV.CurrentRow.Index).Cells("spldis1").Value = String.Empty
                        DGV.Rows(DGV.CurrentRow.Index).Cells("spldis2").Value = String.Empty
                    End If
                End If
                txtRate.Visible = False : txtDis.Visible = False : txtDis1.Visible = False
                txtRate.Text = "0." & New String("0", Setting.Deci) : txtDis.Text = "0.00" : txtDis1.Text = "0.00"
                DGV.Enabled = True
                ' After a commit the cursor moves to the next row, unless it is on the last one,
                ' so rates can be keyed row after row.
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("billname")
                DGV.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Applies the edit boxes to every row whose gcode equals myGroup, with the same
    ''' clear-on-all-zero rule as a single row. Only the grid changes until the list is saved.
    ''' </summary>
    Private Sub ChangeRates_GroupWise()
        For Each row As DataGridViewRow In DGV.Rows
            If row.Cells("gcode").Value = myGroup Then
                If Val(txtRate.Text) > 0 Or Val(txtDis.Text) > 0 Or Val(txtDis1.Text) > 0 Then
                    row.Cells("splrate").Value = Format(Val(txtRate.Text), "0." & New String("0", Setting.Deci))
                    row.Cells("spldis1").Value = Format(Val(txtDis.Text), "0.00")
                    row.Cells("spldis2").Value = Format(Val(txtDis1.Text), "0.00")
                Else
                    row.Cells("splrate").Value = String.Empty
                    row.Cells("spldis1").Value = String.Empty
                    row.Cells("spldis2").Value = String.Empty
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Looks the current item up in itemDt by code. The code goes unquoted into the filter, so it
    ''' must be numeric. Each matching row overwrites the fields, so the last match wins, and any
    ''' error is swallowed, leaving the earlier values in place.
    ''' </summary>
    Public Sub Get_SecondryDetail()
        Try
            Dim a As DataRow() = itemDt.Select("code=" & DGV.Item("code", DGV.CurrentRow.Index).Value)
            Dim ro As DataRow
            For Each ro In a
                txtPowerReq = ro.Item("secondType") & String.Empty
                txtPowerType = ro.Item("secondName") & String.Empty
                txtSphFrom = ro.Item("sec1") & String.Empty
                txtSphTo = ro.Item("sec2") & String.Empty
                txtCylFrom = ro.Item("sec3") & String.Empty
                txtCylTo = ro.Item("sec4") & String.Empty
                txtAxisFrom = ro.Item("sec5") & String.Empty
                txtAxisTo = ro.Item("sec6") & String.Empty
                txtAddFrom = ro.Item("sec7") & String.Empty
                txtAddTo = ro.Item("sec8") & String.Empty
                txtEye = ro.Item("sec9") & String.Empty
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the optical matrix only when the item needs power and its ranges are set. Single
    ''' vision needs Cyl and Sph upper bounds; bi-focal, progressive, contact lens and blank need an
    ''' Add upper bound. Other types do nothing. Because And binds tighter than Or, the test groups
    ''' as the single-vision check Or the add check.
    ''' </summary>
    Public Sub CreatePower(ByVal task As String, ByVal rate As Double, ByVal ratename As String)
        If txtPowerReq = "YES" Then
            If (txtCylTo.Length > 0 And txtSphTo.Length > 0) And (txtPowerType = "SINGLE VISION" Or txtPowerType = "SINGLE VISION GLASS") Or (txtAddTo.Length > 0) And (txtPowerType = "BI-FOCAL" Or txtPowerType = "PROGRESSIVE" Or txtPowerType = "CONTACT LENSE" Or txtPowerType = "BLANK") Then
                ' A please-wait form is shown while the matrix is built and closed after FillRates
                ' returns; this form is disabled here.
                Me.Enabled = False : WaitShadow.Close() : WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.lblMsg1.Text = "Creating " & txtPowerType : pleasewaitform.lblMsg2.Text = "into Grid" : pleasewaitform.Refresh() : WaitShadow.Refresh()
                If txtPowerType = "SINGLE VISION" Or txtPowerType = "SINGLE VISION GLASS" Then
                    ' Single vision lays Cyl across and Sph down, converting the string ranges
                    ' through Val.
                    OpticalMatirxForm.meLoadFrom = Me : OpticalMatirxForm.meLoadAs = task : OpticalMatirxForm.meFocusTo = txtRate : OpticalMatirxForm.myReportStyle = txtPowerType
                    OpticalMatirxForm.myPartyCode = MyPartyCode
                    OpticalMatirxForm.lblHoriHead.Text = "Cyl." : OpticalMatirxForm.lblV1.Text = "Sph." : OpticalMatirxForm.lblV2.Text = ""
                    OpticalMatirxForm.horizS = Val(txtCylFrom) : OpticalMatirxForm.horizE = Val(txtCylTo)
                    OpticalMatirxForm.vertS = Val(txtSphFrom) : OpticalMatirxForm.vertE = Val(txtSphTo)
                    OpticalMatirxForm.myEye = txtEye
                    OpticalMatirxForm.myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value : OpticalMatirxForm.myItemRate = rate : OpticalMatirxForm.myItemRateName = ratename
                    OpticalMatirxForm.myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                    OpticalMatirxForm.Show() : OpticalMatirxForm.Matrix_SingleVision() : OpticalMatirxForm.FillRates()
                ElseIf txtPowerType = "BI-FOCAL" Or txtPowerType = "PROGRESSIVE" Or txtPowerType = "CONTACT LENSE" Or txtPowerType = "BLANK" Then
                    OpticalMatirxForm.meLoadFrom = Me : OpticalMatirxForm.meLoadAs = task : OpticalMatirxForm.meFocusTo = txtRate
                    OpticalMatirxForm.myPartyCode = MyPartyCode
                    ' These types add an Add range and take the axis from its lower bound. For
                    ' BLANK, the axes are relabelled Thick and Base after Matrix_BLANK builds
                    ' them.
                    OpticalMatirxForm.lblHoriHead.Text = "Add." : OpticalMatirxForm.lblV1.Text = "Sph." : OpticalMatirxForm.lblV2.Text = "Cyl."
                    OpticalMatirxForm.addS = Val(txtAddFrom) : OpticalMatirxForm.addE = Val(txtAddTo)
                    OpticalMatirxForm.horizS = Val(txtCylFrom) : OpticalMatirxForm.horizE = Val(txtCylTo)
                    OpticalMatirxForm.vertS = Val(txtSphFrom) : OpticalMatirxForm.vertE = Val(txtSphTo)
                    OpticalMatirxForm.axis = Val(txtAxisFrom) : OpticalMatirxForm.myEye = txtEye : OpticalMatirxForm.myReportStyle = txtPowerType
                    OpticalMatirxForm.myItemName = DGV.Item("billname", DGV.CurrentRow.Index).Value : OpticalMatirxForm.myItemRate = rate : OpticalMatirxForm.myItemRateName = ratename
                    OpticalMatirxForm.myItemCode = DGV.Item("code", DGV.CurrentRow.Index).Value
                    OpticalMatirxForm.Show()
                    If txtPowerType = "BLANK" Then
                        OpticalMatirxForm.Matrix_BLANK() : OpticalMatirxForm.lblV1.Text = "Thick" : OpticalMatirxForm.lblV2.Text = "Base"
                    Else
                        OpticalMatirxForm.Matrix_BiFocal()
                    End If
                    OpticalMatirxForm.FillRates()
                End If
                pleasewaitform.Close() : WaitShadow.Close()
            End If
        End If
    End Sub
#End Region

#Region "PARTY PRICE LIST SAVE"
    ''' <summary>
    ''' Works in two steps on one connection: it deletes the party's rate rows for the listed codes,
    ''' then inserts one row for each grid line that has all three special values. There is no
    ''' Catch, so errors propagate to the caller after Finally closes the connection.
    ''' </summary>
    Public Sub SAVE_PriceList()
        Dim Str As String = String.Empty
        'Start with old rates delete
        Dim connection = New OleDb.OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()
        Try
        ' myItemCodeList goes into the SQL text unquoted, so codes must be numeric. Only codes
        ' shown by the last load_RateList or load_RateListCopy are deleted; special rates for
        ' items outside the group filter are kept. The list has a leading "0", so IN() is never
        ' empty.
        Str = "delete from rate where pcode=? and code in(" & myItemCodeList & ") "
        Dim command1 = New OleDb.OleDbCommand(Str, connection)
        command1.Parameters.AddWithValue("@pcode", MyPartyCode & String.Empty)
        command1.ExecuteNonQuery()

        For i As Integer = 0 To DGV.Rows.Count - 1
            ' Under VB comparison, an unset cell and one cleared to String.Empty both equal
            ' Nothing, so only rows with values in all three cells are written.
            If DGV.Item("splrate", i).Value <> Nothing And DGV.Item("spldis1", i).Value <> Nothing And DGV.Item("spldis2", i).Value <> Nothing Then
                command1 = New OleDb.OleDbCommand
                command1.Connection = connection
                command1.CommandText = "insert into rate(pcode,code,ratea,disc1,disc2,syncs,billname) values(?,?,?,?,?,?,?)"
                command1.Parameters.AddWithValue("@pcode", MyPartyCode)
                command1.Parameters.AddWithValue("@code", DGV.Item("code", i).Value)
                command1.Parameters.AddWithValue("@ratea", DGV.Item("splrate", i).Value)
                command1.Parameters.AddWithValue("@disc1", DGV.Item("spldis1", i).Value)
                command1.Parameters.AddWithValue("@disc2", DGV.Item("spldis2", i).Value)
                ' New rows are marked "N" in syncs. billname carries the batch number in batch
                ' mode and empty text otherwise, matching how load_RateList matches rate.billname.
                command1.Parameters.AddWithValue("@syncs", "N")
                If Setting.RatesFrom = "B" And InStr(comptype, "OPTICAL") = 0 Then
                    command1.Parameters.AddWithValue("@billname", DGV.Item("batchno", i).Value)
                Else
                    command1.Parameters.AddWithValue("@billname", "")
                End If

                command1.ExecuteNonQuery()
            End If
        Next
        Finally
            connection.Close()
        End Try
    End Sub
#End Region

#Region "SAVE BUTTONS DO NOT EVENTS"
    ''' <summary>
    ''' The three save-panel buttons share these focus colours.
    ''' </summary>
    Private Sub btnSaveBill_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveBill.Enter, btnNotSaveBill.Enter, btnSaveQuit.Enter
        sender.BackColor = Color.Blue : sender.ForeColor = Color.White
    End Sub
    Private Sub btnSaveBill_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveBill.Leave, btnNotSaveBill.Leave, btnSaveQuit.Leave
        sender.BackColor = Color.White : sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape on any save-panel button acts as "don't save" and returns to the grid with the edits
    ''' kept.
    ''' </summary>
    Private Sub btnSaveBill_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSaveBill.KeyDown, btnNotSaveBill.KeyDown, btnSaveQuit.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnNotSaveBill_Click(btnNotSaveBill, New EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Saves the list, then either reopens the group picker and hides the save panel (after F9 with
    ''' unsaved changes) or closes the form and hands focus back to mainform.
    ''' </summary>
    Private Sub btnSaveBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveBill.Click
        SAVE_PriceList()
        If saveToGroup = True Then
            saveToGroup = False
            Me.Enabled = False
            ShadowForm2.Close() : ShadowForm2.Show() : ItemGroupListForm.loadFor = "selectgroup" : ItemGroupListForm.meCallFrom = Me.Name
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ShadowForm2.Close() : ItemGroupListForm.Close() : Me.Enabled = True : DGV.Focus()

            End If
            panelSave.Visible = False : panelShadow.Visible = False
        Else
            Me.Close() : loadframe() : mainform.Enabled = True : mainform.Buttons.Button0.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Grid edits and meChange are kept, so the next Escape prompts to save again.
    ''' </summary>
    Private Sub btnNotSaveBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotSaveBill.Click
        saveToGroup = False
        DGV.Enabled = True : DGV.Focus() : panelSave.Visible = False : panelShadow.Visible = False
    End Sub
    ''' <summary>
    ''' Closes the form without calling SAVE_PriceList, so grid edits are lost.
    ''' </summary>
    Private Sub btnSaveQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveQuit.Click
        Me.Close() : loadframe() : mainform.Enabled = True : mainform.Buttons.Button0.Focus()
    End Sub
#End Region

End Class
