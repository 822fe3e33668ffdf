' Lays out the grids on the profit and loss form and loads the account data that feeds them.
' DGV_profit_Column_Create gives the four grids DGV_GP, DGV_GL, DGV_EX and DGV_IN the same eight
' columns. Four of them are shown: a name and three amount columns. The other four are hidden and
' carry row data. DGV_Group_Column_Create builds the fifteen-column DGV_Detail grid, and only its
' name, debit and credit columns are shown. myProfitLoss reads groups, ledgers and month rows into
' the form-level tables myDtGroup, myDtLedger and myDTGlMonth, and it picks its SQL wording from
' DataFrom.
Imports System.Data.OleDb
Partial Class ProfitLossForm
    Inherits System.Windows.Forms.Form

    Public Sub DGV_profit_Column_Create()
        ' Each grid is cleared first, so a repeated call starts from an empty column set instead
        ' of adding a second set of eight columns.
        DGV_GP.Columns.Clear()
        DGV_GL.Columns.Clear()
        DGV_EX.Columns.Clear()
        DGV_IN.Columns.Clear()
        ' Columns are added in this order and are later looked up by these names, so any code that
        ' fills rows must use the same keys.
        DGV_GP.Columns.Add("name", "name")
        DGV_GP.Columns.Add("amt2", "amt2")
        DGV_GP.Columns.Add("amt2sn", "amt2sn")
        DGV_GP.Columns.Add("amt", "amt")


        DGV_GP.Columns.Add("ordno", "ordno")
        DGV_GP.Columns.Add("ind", "ind")
        DGV_GP.Columns.Add("typ", "typ")
        DGV_GP.Columns.Add("ledid", "ledid")


        ' The name column takes whatever width the three amount columns (150 + 20 + 150 = 320)
        ' leave. For example, a 900-pixel DGV_GP gives a 580-pixel name column.
        DGV_GP.Columns("name").Width = DGV_GP.Width - 320
        DGV_GP.Columns("name").Visible = True
        DGV_GP.Columns("name").DisplayIndex = 0
        DGV_GP.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV_GP.Columns("amt2").Width = 150
        DGV_GP.Columns("amt2").Visible = True
        DGV_GP.Columns("amt2").DisplayIndex = 1
        DGV_GP.Columns("amt2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' amt2sn is a narrow 20-pixel column placed between the two amount columns, right-aligned
        ' like them.
        DGV_GP.Columns("amt2sn").Width = 20
        DGV_GP.Columns("amt2sn").Visible = True
        DGV_GP.Columns("amt2sn").DisplayIndex = 2
        DGV_GP.Columns("amt2sn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_GP.Columns("amt").Width = 150
        DGV_GP.Columns("amt").Visible = True
        DGV_GP.Columns("amt").DisplayIndex = 3
        DGV_GP.Columns("amt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Hidden columns still hold their cell values, so code can read ordno, ind, typ and ledid
        ' from a row even though the user never sees them.
        DGV_GP.Columns("ordno").Visible = False
        DGV_GP.Columns("ind").Visible = False
        DGV_GP.Columns("typ").Visible = False
        DGV_GP.Columns("ledid").Visible = False
        DGV_GP.RowTemplate.Height = 20

        ' Styling is applied after the columns exist. The alternating-row colour is then set 10
        ' units darker per channel than the base colour, so a base of (240, 240, 240) gives
        ' alternate rows of (230, 230, 230).
        SharedFunctions.FormatDataGridView(DGV_GP, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Arial", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 1)
        DGV_GP.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))


        DGV_GL.Columns.Add("name", "name")
        DGV_GL.Columns.Add("amt2", "amt2")
        DGV_GL.Columns.Add("amt2sn", "amt2sn")
        DGV_GL.Columns.Add("amt", "amt")
        DGV_GL.Columns.Add("ordno", "ordno")
        DGV_GL.Columns.Add("ind", "ind")
        DGV_GL.Columns.Add("typ", "typ")
        DGV_GL.Columns.Add("ledid", "ledid")
        ' The name width is computed from DGV_GP's width, not DGV_GL's own width, so this column
        ' matches DGV_GP's name column. The same holds for DGV_EX and DGV_IN below.
        DGV_GL.Columns("name").Width = DGV_GP.Width - 320
        DGV_GL.Columns("name").Visible = True
        DGV_GL.Columns("name").DisplayIndex = 0
        DGV_GL.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV_GL.Columns("amt2").Width = 150
        DGV_GL.Columns("amt2").Visible = True
        DGV_GL.Columns("amt2").DisplayIndex = 1
        DGV_GL.Columns("amt2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_GL.Columns("amt2sn").Width = 20
        DGV_GL.Columns("amt2sn").Visible = True
        DGV_GL.Columns("amt2sn").DisplayIndex = 2
        DGV_GL.Columns("amt2sn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_GL.Columns("amt").Width = 150
        DGV_GL.Columns("amt").Visible = True
        DGV_GL.Columns("amt").DisplayIndex = 3
        DGV_GL.Columns("amt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_GL.Columns("ordno").Visible = False
        DGV_GL.Columns("ind").Visible = False
        DGV_GL.Columns("typ").Visible = False
        DGV_GL.Columns("ledid").Visible = False
        DGV_GL.RowTemplate.Height = 20
        ' Unlike DGV_GP, this call passes the base background as the selected-background argument,
        ' so a selected row keeps the normal background colour.
        SharedFunctions.FormatDataGridView(DGV_GL, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Arial", colorMybaseTextFore, colorMybaseBack, colorMybaseSelectedFore, 1)
        DGV_GL.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGV_EX.Columns.Add("name", "name")
        DGV_EX.Columns.Add("amt2", "amt2")
        DGV_EX.Columns.Add("amt2sn", "amt2sn")
        DGV_EX.Columns.Add("amt", "amt")
        DGV_EX.Columns.Add("ordno", "ordno")
        DGV_EX.Columns.Add("ind", "ind")
        DGV_EX.Columns.Add("typ", "typ")
        DGV_EX.Columns.Add("ledid", "ledid")

        DGV_EX.Columns("name").Width = DGV_GP.Width - 320
        DGV_EX.Columns("name").Visible = True
        DGV_EX.Columns("name").DisplayIndex = 0
        DGV_EX.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV_EX.Columns("amt2").Width = 150
        DGV_EX.Columns("amt2").Visible = True
        DGV_EX.Columns("amt2").DisplayIndex = 1
        DGV_EX.Columns("amt2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_EX.Columns("amt2sn").Width = 20
        DGV_EX.Columns("amt2sn").Visible = True
        DGV_EX.Columns("amt2sn").DisplayIndex = 2
        DGV_EX.Columns("amt2sn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_EX.Columns("amt").Width = 150
        DGV_EX.Columns("amt").Visible = True
        DGV_EX.Columns("amt").DisplayIndex = 3
        DGV_EX.Columns("amt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_EX.Columns("ordno").Visible = False
        DGV_EX.Columns("ind").Visible = False
        DGV_EX.Columns("typ").Visible = False
        DGV_EX.Columns("ledid").Visible = False
        DGV_EX.RowTemplate.Height = 20
        SharedFunctions.FormatDataGridView(DGV_EX, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Arial", colorMybaseTextFore, colorMybaseBack, colorMybaseSelectedFore, 1)
        DGV_EX.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGV_IN.Columns.Add("name", "name")
        DGV_IN.Columns.Add("amt2", "amt2")
        DGV_IN.Columns.Add("amt2sn", "amt2sn")
        DGV_IN.Columns.Add("amt", "amt")
        DGV_IN.Columns.Add("ordno", "ordno")
        DGV_IN.Columns.Add("ind", "ind")
        DGV_IN.Columns.Add("typ", "typ")
        DGV_IN.Columns.Add("ledid", "ledid")

        DGV_IN.Columns("name").Width = DGV_GP.Width - 320
        DGV_IN.Columns("name").Visible = True
        DGV_IN.Columns("name").DisplayIndex = 0
        DGV_IN.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        DGV_IN.Columns("amt2").Width = 150
        DGV_IN.Columns("amt2").Visible = True
        DGV_IN.Columns("amt2").DisplayIndex = 1
        DGV_IN.Columns("amt2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_IN.Columns("amt2sn").Width = 20
        DGV_IN.Columns("amt2sn").Visible = True
        DGV_IN.Columns("amt2sn").DisplayIndex = 2
        DGV_IN.Columns("amt2sn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV_IN.Columns("amt").Width = 150
        DGV_IN.Columns("amt").Visible = True
        DGV_IN.Columns("amt").DisplayIndex = 3
        DGV_IN.Columns("amt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        DGV_IN.Columns("ordno").Visible = False
        DGV_IN.Columns("ind").Visible = False
        DGV_IN.Columns("typ").Visible = False
        DGV_IN.Columns("ledid").Visible = False
        DGV_IN.RowTemplate.Height = 20
        SharedFunctions.FormatDataGridView(DGV_IN, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Arial", colorMybaseTextFore, colorMybaseBack, colorMybaseSelectedFore, 1)
        DGV_IN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

    End Sub
    ''' <summary>
    ''' Rebuilds DGV_Detail from scratch on each call. Any exception during the rebuild is shown in
    ''' a message box and is not passed to the caller, so the grid may be left partly built.
    ''' </summary>
    Public Sub DGV_Group_Column_Create()
        ''group
        Try
            DGV_Detail.Columns.Clear()
            ' The grid is sized from the form's width, and the name column then gets the grid
            ' width minus 400. For example, a 1000-pixel form gives a 975-pixel grid and a
            ' 575-pixel name column, while dr and cr take 200 and 205.
            DGV_Detail.Width = Me.Width - 25

            DGV_Detail.Columns.Add("name", "name")
            DGV_Detail.Columns.Add("dr", "dr")
            DGV_Detail.Columns.Add("cr", "cr")
            DGV_Detail.Columns.Add("ordno", "ordno")
            DGV_Detail.Columns.Add("grp", "grp")
            DGV_Detail.Columns.Add("op", "op")
            DGV_Detail.Columns.Add("db", "db")
            DGV_Detail.Columns.Add("cd", "cd")
            DGV_Detail.Columns.Add("bl", "bl")
            DGV_Detail.Columns.Add("optp", "optp")
            DGV_Detail.Columns.Add("bltp", "bltp")
            DGV_Detail.Columns.Add("id", "id")
            DGV_Detail.Columns.Add("ind", "ind")
            ' The column is keyed as "TYPE" with the header "type", and the hiding step later in
            ' this method refers to it as "TYPE".
            DGV_Detail.Columns.Add("TYPE", "type")
            DGV_Detail.Columns.Add("parnam", "parnam")

            DGV_Detail.Columns("name").Width = DGV_Detail.Width - 400
            DGV_Detail.Columns("name").Visible = True
            DGV_Detail.Columns("name").DisplayIndex = 0
            DGV_Detail.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            DGV_Detail.Columns("dr").Width = 200
            DGV_Detail.Columns("dr").Visible = True
            DGV_Detail.Columns("dr").DisplayIndex = 1
            DGV_Detail.Columns("dr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The display format is "0." followed by Setting.Deci zeros. With Deci = 2 the format
            ' is "0.00", so 1234.5 shows as 1234.50. CInt rounds a fractional Deci to a whole
            ' number of places.
            DGV_Detail.Columns("dr").DefaultCellStyle.Format = "0." & New String("0"c, CInt(Setting.Deci))

            DGV_Detail.Columns("cr").Width = 205
            DGV_Detail.Columns("cr").Visible = True
            DGV_Detail.Columns("cr").DisplayIndex = 2
            DGV_Detail.Columns("cr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' cr uses the same decimal-place format as dr, so debit and credit values line up to
            ' the same precision.
            DGV_Detail.Columns("cr").DefaultCellStyle.Format = "0." & New String("0"c, CInt(Setting.Deci))

            DGV_Detail.Columns("op").Visible = False
            DGV_Detail.Columns("db").Visible = False
            DGV_Detail.Columns("cd").Visible = False
            DGV_Detail.Columns("bl").Visible = False
            DGV_Detail.Columns("optp").Visible = False
            DGV_Detail.Columns("bltp").Visible = False
            DGV_Detail.Columns("ordno").Visible = False
            DGV_Detail.Columns("grp").Visible = False
            DGV_Detail.Columns("id").Visible = False
            DGV_Detail.Columns("ind").Visible = False
            DGV_Detail.Columns("TYPE").Visible = False
            DGV_Detail.Columns("parnam").Visible = False
            DGV_Detail.RowTemplate.Height = 28


            SharedFunctions.FormatDataGridView(DGV_Detail, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Arial", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 1)
            DGV_Detail.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))


        Catch ex As Exception
            ' ex.ToString includes the exception type and stack trace, not just the message, so
            ' the user sees the full detail.
            Dim strMsg As String = ex.ToString
            MsgBox(strMsg)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------------------
    Public Sub myProfitLoss()
        ' Loads three tables into form-level fields for later use by the form. It does not touch
        ' the grids.
        Dim strsql As String = String.Empty
        Dim cn As New OleDbConnection
        cn.ConnectionString = CompanyModule.connectionString
        ' The connection is opened before the Try block. If Open throws, the Finally block never
        ' runs, and the exception goes straight to the caller with no connection to close.
        cn.Open()
        Try
        ' Sets the main window's status text to show the keys available while this report is open.
        MainMdi.ssCommand.Text = " F3 - Balance Sheet,   F10 - Upto & Stock Update "

        ' Both query forms pick the groups whose ordno starts with "J" or with "C5"; "server"
        ' selects the SUBSTRING wording and any other value the LEFT wording. For example, "J12"
        ' and "C51" match, while "C4" and "C6" do not.
        If DataFrom = "server" Then
            strsql = "select * from acgroup where (substring(ordno,1,1) = 'J' OR substring(ordno,1,2) = 'C5') order by parnam "
        Else
            strsql = "select * from acgroup where (left(ordno,1) = 'J' OR left(ordno,2) = 'C5') order by parnam "

        End If

        Dim da As New OleDbDataAdapter(strsql, cn)
        ' A new DataTable is created on each call, so the previous results are replaced rather
        ' than added to. Fill uses the connection that is already open and leaves it open for the
        ' next two queries.
        myDtGroup = New DataTable
        da.Fill(myDtGroup)

        If DataFrom = "server" Then
            ' The ledger query applies the same "J" / "C5" prefix filter to ledgername, sorted by
            ' lname.
            strsql = "select * from ledgername where (substring(ordno,1,1) = 'J' OR substring(ordno,1,2) = 'C5') order by lname "
        Else
            strsql = "select * from ledgername where (left(ordno,1) = 'J' OR left(ordno,2) = 'C5') order by lname "
        End If

        Dim da1 As New OleDbDataAdapter(strsql, cn)
        myDtLedger = New DataTable
        da1.Fill(myDtLedger)

        ' The month table is read in full with no filter, ordered by rough1.
        strsql = "select * from glmonth order by rough1 "
        Dim da2 As New OleDbDataAdapter(strsql, cn)
        myDTGlMonth = New DataTable
        da2.Fill(myDTGlMonth)

        Finally
            ' Runs whether or not the three fills succeed.
            cn.Close()
        End Try
    End Sub

End Class
