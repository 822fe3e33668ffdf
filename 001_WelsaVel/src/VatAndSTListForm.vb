' Builds a keyboard-driven menu of tax returns and registers, and launches the chosen report
' together with a period picker. On Load, AlignMe sizes the form and copies the shared colours,
' then DGV_Menu fills one or two grids whose rows pair a shortcut letter with a heading. The key
' handlers turn Enter or a letter into a row index for DGv_Keydown13 or DGVN_Keydown13, which
' match the heading text and open the matching form. Launches share global counters, form arrays
' and default form instances with the rest of the program. Escape pops one shadow entry before
' handing control back to mainform.
Imports System.Data.OleDb
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports System.Web
''' <summary>
''' Task menu for tax returns and registers. meLoadAs picks one of three menus: "gstanx", "gst", or,
''' for any other value, the VAT menu, whose extra rows depend on myState.
''' </summary>
Public Class VatAndSTListForm
    ''' <summary>
    ''' Unset fields hold Nothing, which VB's = treats as an empty string. A caller that sets
    ''' neither therefore gets the narrow layout and the plain VAT menu with no state rows.
    ''' </summary>
    Public meLoadAs, myState As String
    ''' <summary>
    ''' These copies are taken once in AlignMe from the Window1 colour set, and every later colour
    ''' choice on this form reads them.
    ''' </summary>
    Dim colorMybaseBack, colorMybaseLabelFore, colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As Color

    ''' <summary>
    ''' Construction does not build the menu. The grids are filled only when Show raises Load, so
    ''' the fields read there can still be set between New and Show.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The form becomes an MDI child of MainMdi at construction, before Load runs.
        Me.MdiParent = MainMdi
        ' The Escape handlers of both grids later enable and activate this same mainform when the
        ' menu closes.
        mainform.Show()
    End Sub

    Private Sub VatAndSTListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' AlignMe must run before DGV_Menu. It loads the colours DGV_Menu formats with, and it
        ' sets DGV.Width to 450, which the heading column width is taken from.
        AlignMe()
        ' DGV_Menu rebuilds DGV's columns from meLoadAs and myState as they stand when Load fires.
        ' Changing either field after the form has loaded leaves the menu as it was built.
        DGV_Menu()
    End Sub

    Sub AlignMe()
        ' This call loads the Window1 colours into shared values, so the copies below must be
        ' taken right after it.
        Load_Color_From_ColorMenu(ColorMenu.Window1)
        ' Color is a structure, so each assignment copies the value. A later reload of the shared
        ' colours elsewhere does not recolour this menu.
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        ' The height is fixed before Top is computed further down, because that centring reads
        ' Me.Height.
        Me.Height = 500
        ' meLoadAs is read here and in DGV_Menu, and myState in DGV_Menu, so the caller has to set
        ' both before the form loads. "gst" gets the wide two-grid layout; "gstanx" and every
        ' other value get the narrow single-grid layout.
        If meLoadAs = "gst" Then
            ' gst is the only mode that fills DGVN, so it alone gets the wider form and is centred
            ' on mainwidth.
            Me.Width = 860
            ' The / operator yields a Double, and assigning it to Left rounds half to even. With
            ' mainwidth 1365 the result 252.5 becomes 252.
            Me.Left = (mainwidth - Me.Width) / 2
        Else
            Me.Width = 560
            ' The narrow layout is pinned near the left edge instead of being centred.
            Me.Left = 20
            ' The Down and Up wraps in DGV_KeyDown test DGVN.Visible, so hiding it keeps both
            ' wraps inside DGV.
            DGVN.Visible = False
        End If

        ' With mainheight2 at 700, the 500-high form gets Top 100.
        Me.Top = (mainheight2 - Me.Height) / 2
        ' The form background uses the copied base colour. The grids and the even-row leave colour
        ' use the same value, so the grids blend into the form.
        Me.BackColor = colorMybaseBack

        DGV.Width = 450
        ' DGVN sits 210 below DGV's top and 20 to the right of its edge. With DGV at Left 7 and
        ' Width 450, DGVN starts at Left 477 and ends at 827, inside the 860 width of gst mode.
        DGVN.Top = 210 + DGV.Top
        ' DGVN is sized and placed in every mode, even while hidden, so its geometry does not
        ' depend on which menu was built.
        DGVN.Height = 340
        DGVN.Width = 350
        DGVN.Left = DGV.Left + DGV.Width + 20


    End Sub

    ''' <summary>
    ''' Builds the columns and rows of both grids. The ind value of each row is what the letter keys
    ''' search, and the heading value is what the Keydown13 dispatchers compare. Those two columns
    ''' are the contract between this method and the handlers below.
    ''' </summary>
    Sub DGV_Menu()
        ' Rows added later copy the template, so the height is set before any Rows.Add. Rows
        ' already present keep their height.
        DGV.RowTemplate.Height = 30
        ' DGVN's template is set in every mode, even though only gst mode adds rows to it.
        DGVN.RowTemplate.Height = 30
        ' The shared formatter sets the grid's base look from the copied colours. The alternating
        ' colour and the ind column font set after it override parts of that style, so they have
        ' to come after this call.
        FormatDataGridView(DGV, StyleGrid.Regular, colorMybaseBack, "Calibri", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 5)
        ' RGB packs red into the low byte, as OLE colours do, so FromOle gives back the same
        ' shade. Each channel is lowered by 10: a base of (240, 255, 255) becomes (230, 245, 245).
        ' DGV_Leave repeats this exact shade for odd rows and must stay in step with it.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        ' Clearing the columns first keeps a repeated call from adding a second ind and heading
        ' pair.
        DGV.Columns.Clear()
        ' The ind column holds the single shortcut letter of each row and is 40 wide. The key
        ' loops find it by the name ind, so the name must not change.
        DGV.Columns.Add("ind", "ind")
        DGV.Columns("ind").Width = 40
        DGV.Columns("ind").Visible = True
        ' This font applies to the ind column only and overrides the grid font given by
        ' FormatDataGridView for the letters.
        DGV.Columns("ind").DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Underline)
        DGV.Columns("ind").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Both here and in the handlers, cells are reached by column name rather than index. The
        ' names ind and heading are therefore what tie the grids to the dispatch code.
        DGV.Columns.Add("heading", "heading")
        ' The heading column fills what the 40-wide ind column leaves, so DGV gets 450 - 40 = 410.
        DGV.Columns("heading").Width = DGV.Width - 40
        DGV.Columns("heading").Visible = True
        DGV.Columns("heading").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' gstanx builds sixteen rows in DGV: twelve lettered entries A to L and four separators.
        ' The last index, which the Down wrap tests, is therefore 15.
        If meLoadAs = "gstanx" Then
            ' Rows(Rows.Count - 1) names the row just added only while the grid has no new-row
            ' placeholder. With AllowUserToAddRows on, Rows.Add inserts above the placeholder, and
            ' these lines would write into the placeholder instead. The Down and Up wrap in the
            ' key handlers rely on the same last-row rule.
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "A"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-RET-1 (Normal)"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "B"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-RET-2 (Sahaj)"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "C"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-RET-3 (Sugam)"
            DGV.Rows.Add()
            ' Separator rows carry an empty ind, so no letter key selects them. No heading branch
            ' matches their dashes either, so Enter on them does nothing.
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = ""
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "-----------------------"

            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "D"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-R9  YEARLY"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = ""
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "-----------------------"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "E"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-SALES-HSN SUMMARY"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "F"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-PURCHASE-HSN SUMMARY"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = ""
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "-----------------------"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "G"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-SALES REGISTER"

            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "H"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-SALES RETURN REGISTER"

            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "I"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-PURCHASE REGISTER"


            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "J"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-PURCHASE RETURN REGISTER"

            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "K"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GSTR2-COMPARISON"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = ""
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "-----------------------"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "L"
            ' Enter on this row reaches the freeze check at the end of DGv_Keydown13, where
            ' UserPower.FreezeData decides between the date editor and StopForm.
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "FREEZE DATA"

            ' The row's own selection colours take precedence over the grid-wide ones set in
            ' DGV_Enter and DGV_Leave. The freeze row therefore keeps its red look whether or not
            ' the grid has focus.
            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.SelectionForeColor = Color.White
            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.SelectionBackColor = Color.Red
        ElseIf meLoadAs = "gst" Then
            ' gst builds fifteen rows in DGV: eleven lettered entries A to K, three separators and
            ' the M freeze row. Its last index, 14, is the row the Down wrap tests and the row Up
            ' from DGVN lands on.
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "A"
            ' In this mode GST-R1, GST-R2 and GST-R3-B open GstR1R2Form, each with its own design
            ' method. The remaining gst rows open SalePurchaseRegisterForm.
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-R1"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "B"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-R2"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "C"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-R3-B"

            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = ""
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "-----------------------"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "D"
            ' D and E open the HSN summaries with the codes gstr1HSN and gstr2HSN in the gst block
            ' of DGv_Keydown13.
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-R1-HSN SUMMARY"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "E"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-R2-HSN SUMMARY"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = ""
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "-----------------------"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "F"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-SALES REGISTER"

            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "G"
            ' G in gst mode is the sales credit/debit note register. Of the two GST blocks in
            ' DGv_Keydown13, only the gst block tests this heading.
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-SALES CREDIT/DEBIT NOTE REGISTER"

            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "H"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-PURCHASE REGISTER"


            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "I"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-PURCHASE DEBIT/CREDIT NOTE REGISTER"

            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "J"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GSTR2-COMPARISON"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "K"
            ' K opens the day-wise variant of the sales summary, which has its own layout method
            ' and myFormName.
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "GST-DAY WISE SALES REGISTER"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = ""
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "-----------------------"
            ' The gst menu skips from K to M. M is the freeze shortcut in this mode and still
            ' falls inside the A to M range routed to DGV.
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "M"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "FREEZE DATA"

            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.SelectionForeColor = Color.White
            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.SelectionBackColor = Color.Red


            ' DGVN is styled and filled only in gst mode. In the other modes it stays hidden with
            ' no columns or rows, so the N to U loops in the key handlers find nothing.
            FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Calibri", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 5)
            ' DGVN gets the same alternating shade as DGV. DGV_Leave serves both grids, so the
            ' shade it restores on odd rows matches here as well.
            DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            DGVN.Columns.Clear()
            DGVN.Columns.Add("ind", "ind")
            DGVN.Columns("ind").Width = 40
            DGVN.Columns("ind").Visible = True
            DGVN.Columns("ind").DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Underline)
            DGVN.Columns("ind").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            DGVN.Columns.Add("heading", "heading")
            ' DGVN.Width is 350 here because AlignMe set it earlier, so this heading column is 350
            ' - 40 = 310.
            DGVN.Columns("heading").Width = DGVN.Width - 40
            DGVN.Columns("heading").Visible = True
            DGVN.Columns("heading").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' DGVN holds four rows, N to Q, with no separators and no freeze row. The Up wrap from
            ' DGV lands on Q at index 3, and Down from Q goes back to DGV row 0.
            DGVN.Rows.Add()
            DGVN.Rows(DGVN.Rows.Count - 1).Cells("ind").Value = "N"
            DGVN.Rows(DGVN.Rows.Count - 1).Cells("heading").Value = "GST-INPUT BOOK"

            DGVN.Rows.Add()
            DGVN.Rows(DGVN.Rows.Count - 1).Cells("ind").Value = "O"
            DGVN.Rows(DGVN.Rows.Count - 1).Cells("heading").Value = "GST-OUTPUT BOOK"

            DGVN.Rows.Add()
            DGVN.Rows(DGVN.Rows.Count - 1).Cells("ind").Value = "P"
            DGVN.Rows(DGVN.Rows.Count - 1).Cells("heading").Value = "GST-REVERSE CHARGE BOOK"

            DGVN.Rows.Add()
            DGVN.Rows(DGVN.Rows.Count - 1).Cells("ind").Value = "Q"
            DGVN.Rows(DGVN.Rows.Count - 1).Cells("heading").Value = "GST-REVERSAL BOOK"

        Else
            ' The VAT menu is the fallback for any meLoadAs that is neither gstanx nor gst. Its
            ' six common rows A to F come first, then the state rows, a separator and the freeze
            ' row.
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "A"
            ' A is dispatched on the outer chain of DGv_Keydown13. It opens the period picker
            ' directly, without a report form, and gives the picker this menu's own grid as its
            ' focus target.
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "Input Output Clubing"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "B"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT Deposite Details"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = ""
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "-----------------------"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "C"
            ' C and D open the register submenu, which receives the heading text itself as myForm.
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT - SALE REGISTER"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "D"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT - PURCHASE REGISTER"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "E"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT - SALE SUMMARY"
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "F"
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT - PURCHASE SUMMARY"
            ' rowCount holds the letter for the freeze row, not a count. It starts at G, the next
            ' free letter after F, and each state branch moves it past its own rows: Rajasthan
            ' adds G to K and sets L, and Maharashtra adds G and H and sets I.
            Dim rowCount = "G"
            ' myState is compared as exact text. Any other value falls through to the plain VAT
            ' menu with no state rows.
            If myState = "Rajasthan" Then
                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "G"
                ' G to J are the four headings the Rajasthan branch of DGv_Keydown13 sends to
                ' RajVatPeriodForm.
                DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT Form 07 A"
                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "H"
                DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT Form 08 A"
                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "I"
                DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT Form 07 A NEW"

                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "J"
                DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT Form 08 A NEW"

                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "K"
                DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT Form 10"
                rowCount = "L"
            ElseIf myState = "Maharashtra" Then
                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "G"
                DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "VAT Form 231"
                DGV.Rows.Add()
                DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = "H"
                ' L.B.T. Detail is matched in DGv_Keydown13 and opens LBTReturnForm.
                DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "L.B.T. Detail"
                rowCount = "I"
            End If
            DGV.Rows.Add()
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = ""
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "-----------------------"
            DGV.Rows.Add()
            ' The freeze row's letter follows the rows above it. The plain menu has 9 rows with
            ' the freeze row on G, Maharashtra has 11 rows with it on I, and Rajasthan has 14 rows
            ' with it on L. All three letters fall in the A to M range the key handlers search in
            ' DGV.
            DGV.Rows(DGV.Rows.Count - 1).Cells("ind").Value = rowCount
            DGV.Rows(DGV.Rows.Count - 1).Cells("heading").Value = "FREEZE SALES PURCHASE"

            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.SelectionForeColor = Color.White
            DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.SelectionBackColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Routes keystrokes on the left grid. Escape closes the menu and Enter or a letter dispatches
    ''' a row. Down, Up and Right move between the grids when their conditions hold, and any other
    ''' key falls through to the grid's default behaviour.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape pops exactly one entry off the shared shadow stack before closing.
            ' IndexShadow therefore has to point at the shadow form that sits under this menu at
            ' that moment. Children opened from here push their own entries on top of it.
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
            Me.Close()
            ' Control returns to mainform only after this menu has closed. mainform is enabled
            ' before Activate, so the activation lands on a form that can take input.
            mainform.Enabled = True
            mainform.Activate()
            loadframe()
        ElseIf e.KeyCode = Keys.Return Then
            ' Enter passes the row the user is on. Letter shortcuts pass the matched row instead.
            DGv_Keydown13(DGV.CurrentRow.Index)

            ' Marking Enter as handled stops the grid from moving the current cell down a row
            ' after the report has opened.
            e.Handled = True
        ElseIf e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.M Then
            ' Keys.A to Keys.Z carry the codes of the capital letters, so Chr(e.KeyCode) gives "A"
            ' for Keys.A and compares straight against the ind column. Each ind letter must stay
            ' unique within its grid, because every matching row opens its own report and period
            ' picker.
            For Row = 0 To DGV.Rows.Count - 1
                ' Value is an Object, so this = is a late-bound comparison against the string from
                ' Chr. A cell whose Value is Nothing compares as an empty string and matches no
                ' letter.
                If DGV.Item("ind", Row).Value = Chr(e.KeyCode) Then
                    DGV.Rows(Row).Selected = True
                    DGV.CurrentCell = DGV.Rows(Row).Cells("ind")
                    ' The matched row is selected and made current before dispatch, so the menu
                    ' shows the chosen entry highlighted while the launched forms sit on top.
                    DGv_Keydown13(Row)
                End If
            Next
        ElseIf e.KeyCode >= Keys.N AndAlso e.KeyCode <= Keys.U Then
            ' N to U search DGVN even while focus is on DGV, so a DGVN shortcut works without
            ' first moving to that grid.
            For Row = 0 To DGVN.Rows.Count - 1
                If DGVN.Item("ind", Row).Value = Chr(e.KeyCode) Then
                    DGVN.Rows(Row).Selected = True
                    DGVN.CurrentCell = DGVN.Rows(Row).Cells("ind")
                    DGVN_Keydown13(Row)
                End If
            Next
        ElseIf e.KeyCode = Keys.Down AndAlso DGV.CurrentRow.Index = DGV.Rows.Count - 1 Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("ind")
            If DGVN.Visible Then
                DGVN.Rows(0).Selected = True
                DGVN.CurrentCell = DGVN.Rows(0).Cells("ind")
                DGVN.Focus()
            End If
        ElseIf e.KeyCode = Keys.Up AndAlso DGV.CurrentRow.Index = 0 Then
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("ind")
            If DGVN.Visible Then
                DGVN.Rows(DGVN.Rows.Count - 1).Selected = True
                DGVN.CurrentCell = DGVN.Rows(DGVN.Rows.Count - 1).Cells("ind")
                DGVN.Focus()
            End If
        ElseIf e.KeyCode = Keys.Right Then
            ' On DGV's last row, Right first returns DGV to row 0, so coming back to DGV later
            ' starts from the top.
            If DGV.CurrentRow.Index = DGV.Rows.Count - 1 Then
                DGV.Rows(0).Selected = True
                DGV.CurrentCell = DGV.Rows(0).Cells("ind")
            End If
            ' In the single-grid modes DGVN is hidden, and Focus on a hidden control does not take
            ' focus. Right then only wraps DGV when it is on its last row.
            DGVN.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens whatever DGV row ROWINDEX names. The outer chain picks the mode first and then matches
    ''' the row's heading text. The VAT headings sit directly on the outer chain, so they are
    ''' checked for any meLoadAs other than gstanx and gst. The freeze check at the end runs after
    ''' whichever branch matched, if any.
    ''' </summary>
    Private Sub DGv_Keydown13(ROWINDEX As Integer)
        If meLoadAs = "gstanx" Then
            ' Dispatch matches the heading text, not the row index or the ind letter. Any heading
            ' changed in DGV_Menu has to be changed here in the same words, or Enter on that row
            ' does nothing. "GST-R9  YEARLY" carries two spaces in both places.
            If DGV.Item("heading", ROWINDEX).Value = "GST-RET-1 (Normal)" Then
                ' The menu is disabled before the report and picker open, so keystrokes on it
                ' cannot launch a second report behind them. No code in this form enables it
                ' again.
                Me.Enabled = False
                ' Settings go in before Show, which raises Load the first time a default instance
                ' is shown, so they are already set by then. GstRET1_Design runs only once the
                ' form is visible.
                GstAnxWiseForms.meLoadAs = "gst"
                GstAnxWiseForms.myFormName = "gstret1"
                GstAnxWiseForms.meLoadFrom = Me.Name
                GstAnxWiseForms.LblTitle.Text = "GST RET-1 (Normal)"
                GstAnxWiseForms.Show()
                GstAnxWiseForms.GstRET1_Design()
                GstAnxWiseForms.Refresh()
                ' This launch leaves the report form enabled. The SalePurchaseRegisterForm and
                ' GstR1R2Form launches disable theirs after laying them out.
                GstAnxWiseForms.Enabled = True

                ' Each launch pushes one slot onto the shared picker array and one onto the shadow
                ' array. With spIndex at 0, the picker lands in newSelectPeriodForm(1). Nothing in
                ' this form lowers spIndex.
                spIndex = spIndex + 1
                ' A fresh picker is created for every launch rather than reused. meCallFrom holds
                ' this menu itself and meFocusTo holds the report's grid. myWork carries this
                ' form's Name, the same value written to the report's meLoadFrom.
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstret1"
                newSelectPeriodForm(spIndex).meFocusTo = GstAnxWiseForms.DGV

                ' ShadoAlign below is given the picker, so the shadow is created only once the
                ' picker exists.
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                ' The picker defaults to the whole financial year. Dates are written as two-digit
                ' day, two-digit month and four-digit year, separated by hyphens.
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                ' Focus goes to the start date last, after both date texts are filled and the
                ' shadow is aligned.
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()

            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R2" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr2"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2()
                SalePurchaseRegisterForm.Refresh()
                ' The report is shown and laid out first, then disabled. It stays visible behind
                ' the picker while only the picker takes input.
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr2"
                ' meFocusTo points at the report's DGVN here, whereas the GstAnxWiseForms launch
                ' above points at that form's DGV.
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R3-B" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                ' R3-B and R9 share Align_DGV_NewFormat. Only myFormName, r3b or r9, tells the
                ' report and the picker apart.
                SalePurchaseRegisterForm.myFormName = "r3b"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "r3b"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R9  YEARLY" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "r9"
                ' meLoadFrom receives this form's Name as a string, not a reference. Only
                ' meCallFrom on the picker holds the form object itself.
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "r9"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R1-HSN SUMMARY" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                ' Each HSN summary has its own layout method and myFormName, and the picker
                ' receives the same myFormName as the report.
                SalePurchaseRegisterForm.myFormName = "gstr1HSN"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR1_HSN()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr1HSN"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R2-HSN SUMMARY" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr2HSN"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2_HSN()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr2HSN"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-SALES REGISTER" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr1ss"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                ' Layout runs after Show and before Refresh, so the new columns are painted before
                ' the report is disabled.
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR1Sales_Summary()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr1ss"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-PURCHASE REGISTER" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                ' Like the GST-R2 branch above, this setup passes gstr2 and
                ' Align_DGV_NewFormat_GSTR2, and the picker also receives gstr2.
                SalePurchaseRegisterForm.myFormName = "gstr2"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr2"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GSTR2-COMPARISON" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                ' The comparison entry passes gstr2comparison to both the report and the picker,
                ' in the same way in the gstanx and gst blocks.
                SalePurchaseRegisterForm.myFormName = "gstr2comparison"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2_Compare()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr2comparison"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            End If
        ElseIf meLoadAs = "gst" Then
            ' gst mode routes R1, R2 and R3-B to GstR1R2Form, with the design methods
            ' GstR1_Design, GstR2_Design and GstR3B_Design and the codes gstr1, gstr2 and gstr3b.
            If DGV.Item("heading", ROWINDEX).Value = "GST-R1" Then
                Me.Enabled = False
                GstR1R2Form.meLoadAs = "gst"
                GstR1R2Form.myFormName = "gstr1"
                GstR1R2Form.meLoadFrom = Me.Name
                GstR1R2Form.Show()
                GstR1R2Form.GstR1_Design()
                GstR1R2Form.Refresh()
                GstR1R2Form.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr1"
                ' GstR1R2Form launches hand the picker that form's DGV, while
                ' SalePurchaseRegisterForm launches hand it DGVN.
                newSelectPeriodForm(spIndex).meFocusTo = GstR1R2Form.DGV

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                ' In the gst branches the date texts are filled before ShadoAlign runs. The gstanx
                ' branches align first and fill the dates afterwards.
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()

            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R2" Then
                Me.Enabled = False
                GstR1R2Form.meLoadAs = "gst"
                GstR1R2Form.myFormName = "gstr2"
                GstR1R2Form.meLoadFrom = Me.Name
                GstR1R2Form.Show()
                GstR1R2Form.GstR2_Design()
                GstR1R2Form.Refresh()
                GstR1R2Form.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr2"
                newSelectPeriodForm(spIndex).meFocusTo = GstR1R2Form.DGV

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R3-B" Then
                Me.Enabled = False
                GstR1R2Form.meLoadAs = "gst"
                GstR1R2Form.myFormName = "gstr3b"
                GstR1R2Form.meLoadFrom = Me.Name
                GstR1R2Form.Show()
                GstR1R2Form.GstR3B_Design()
                GstR1R2Form.Refresh()
                GstR1R2Form.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr3b"
                newSelectPeriodForm(spIndex).meFocusTo = GstR1R2Form.DGV

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R1" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr1"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR1_b2b()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr1"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R2" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr2"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr2"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R3-B" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "r3b"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "r3b"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R9  YEARLY" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "r9"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "r9"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R1-HSN SUMMARY" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr1HSN"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                ' The HSN setups in gst mode use the same layout methods and codes as the matching
                ' branches of the gstanx block.
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR1_HSN()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr1HSN"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-R2-HSN SUMMARY" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr2HSN"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2_HSN()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr2HSN"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-SALES REGISTER" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr1ss"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                ' The sales register in gst mode uses Align_DGV_NewFormat_GSTR1Sales_Summary, and
                ' both forms receive the code gstr1ss.
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR1Sales_Summary()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr1ss"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()

            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-SALES CREDIT/DEBIT NOTE REGISTER" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                ' Credit and debit notes on sales use the sales-return layout, and both forms
                ' receive the code gstr1sRs.
                SalePurchaseRegisterForm.myFormName = "gstr1sRs"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR1SalesReturn_Summary()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr1sRs"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()

            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-PURCHASE REGISTER" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr2"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                ' The picker gets gstr2Purch here while the report's myFormName is gstr2, so the
                ' two forms receive different codes for this entry.
                newSelectPeriodForm(spIndex).myFormName = "gstr2Purch"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-PURCHASE DEBIT/CREDIT NOTE REGISTER" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr2PR"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2_PurchaseReturn()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                ' The picker code gstr2PurchRet differs from gstr2PR set on the report above, so
                ' each form receives its own string.
                newSelectPeriodForm(spIndex).myFormName = "gstr2PurchRet"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            ElseIf DGV.Item("heading", ROWINDEX).Value = "GST-DAY WISE SALES REGISTER" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                ' The day-wise register has its own layout method and passes gstr1ssdaywise to
                ' both the report and the picker.
                SalePurchaseRegisterForm.myFormName = "gstr1ssdaywise"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR1Sales_DayWiseSummary()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr1ssdaywise"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()

            ElseIf DGV.Item("heading", ROWINDEX).Value = "GSTR2-COMPARISON" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                ' The gst comparison launch, on the row lettered J, repeats the setup of the
                ' gstanx comparison branch.
                SalePurchaseRegisterForm.myFormName = "gstr2comparison"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2_Compare()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "gstr2comparison"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()
            End If
        ElseIf DGV.Item("heading", ROWINDEX).Value = "Input Output Clubing" Then
            Me.Enabled = False
            ' The picker slot comes from the same spIndex counter the GST launches advance, so the
            ' two kinds of launch share one sequence of slots.
            spIndex = spIndex + 1
            newSelectPeriodForm(spIndex) = New Selectperiodform
            ' myWork is the fixed "taxClubing" here, whereas the GST launches pass Me.Name.
            newSelectPeriodForm(spIndex).myWork = "taxClubing"
            newSelectPeriodForm(spIndex).meCallFrom = Me
            newSelectPeriodForm(spIndex).meFocusTo = DGV

            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm()
            newShadowForm(IndexShadow).Show()
            ' The start date still defaults to the financial-year start.
            newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            ' This period ends at myLastTransactionDateAccounts rather than the financial-year
            ' end. Check_Dates runs instead of a focus call, with the menu grid itself as
            ' meFocusTo.
            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")

            newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
            newSelectPeriodForm(spIndex).Check_Dates()

        ElseIf DGV.Item("heading", ROWINDEX).Value = "VAT Form 07 A" Or DGV.Item("heading", ROWINDEX).Value = "VAT Form 08 A" Or
                    DGV.Item("heading", ROWINDEX).Value = "VAT Form 07 A NEW" Or DGV.Item("heading", ROWINDEX).Value = "VAT Form 08 A NEW" Then
            Me.Enabled = False
            ' ShadowForm1 is a default instance separate from the newShadowForm array, so these
            ' launches leave IndexShadow unchanged.
            ShadowForm1.Close()
            ShadowForm1.Show()
            ' The heading text itself is passed as myForm. The four form names in the condition
            ' above are therefore also the values RajVatPeriodForm receives, and renaming a row
            ' changes what it gets.
            RajVatPeriodForm.myForm = DGV.Item("heading", ROWINDEX).Value
            ShadowForm1.ShadoAlign(RajVatPeriodForm)
            RajVatPeriodForm.txtFromD.Focus()
            SendKeys.Send("{Home}")

        ElseIf DGV.Item("heading", ROWINDEX).Value = "VAT - SALE REGISTER" Or DGV.Item("heading", ROWINDEX).Value = "VAT - PURCHASE REGISTER" Then
            Me.Enabled = False
            ShadowForm1.Close()
            ShadowForm1.Show()
            SalePurchaseRegisterMenuForm.meLoadFrom = "vatform"
            ' As with the Rajasthan forms, myForm receives the full heading text, here alongside
            ' meLoadFrom "vatform".
            SalePurchaseRegisterMenuForm.myForm = DGV.Item("heading", ROWINDEX).Value
            ShadowForm1.ShadoAlign(SalePurchaseRegisterMenuForm)
            ' Focus goes to the submenu's grid, so the next keystrokes drive that menu.
            SalePurchaseRegisterMenuForm.DGV.Focus()

        ElseIf DGV.Item("heading", ROWINDEX).Value = "L.B.T. Detail" Then
            Me.Enabled = False
            ShadowForm1.Close()
            ShadowForm1.Show()
            LBTReturnForm.meLoadFrom = Me.Name
            ShadowForm1.ShadoAlign(LBTReturnForm)
            LBTReturnForm.txtDateFrom.Focus()
        End If

        ' This check stands apart from the If chain above, so it runs in every mode. It matches
        ' only the heading "FREEZE DATA", the wording used in the gst and gstanx menus.
        If DGV.Item("heading", ROWINDEX).Value = "FREEZE DATA" Then
            ' Only the exact value "Y" opens the freeze editor. Empty, "N" or any other value
            ' routes to StopForm instead. Under the default Option Compare Binary, lowercase "y"
            ' does not pass either.
            If UserPower.FreezeData = "Y" Then
                ' Both outcomes disable the menu first, so it is disabled whether the editor or
                ' StopForm opens.
                Me.Enabled = False
                ' Close on a default form instance disposes it, and the next access hands back a
                ' fresh one. Show therefore displays a new shadow rather than reshowing the
                ' previous one.
                ShadowForm.Close()
                ShadowForm.Show()
                ' The freeze editor receives this form's Name and the work code freezeDate.
                DateEditForm.meLoadFrom = Me.Name
                DateEditForm.myWork = "freezeDate"
                ShadowForm.ShadoAlign(DateEditForm)
                DateEditForm.txtDateFrom.Focus()
                ' SendKeys posts to whichever control has focus, so it must follow the Focus call.
                ' Here it puts the caret at the start of the date box.
                SendKeys.Send("{Home}")
            Else
                Me.Enabled = False
                ' StopForm is framed by WaitShadow rather than ShadowForm. WaitShadow is closed
                ' and reshown in the same way before it is aligned.
                WaitShadow.Close()
                WaitShadow.Show()
                ' StopForm receives the form itself and its DGV, whereas the freeze editor gets
                ' only the form's Name.
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            End If
        End If
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter, DGVN.Enter
        ' sender is late-bound, so one handler serves both grids. Entering a grid restores the
        ' visible highlight colours.
        sender.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        sender.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave, DGVN.Leave
        ' On leaving, the selection colours take the normal colour of the current row, so that row
        ' no longer stands out. Even indices, starting with row 0, use the base back colour; odd
        ' indices use the alternating shade built in DGV_Menu.
        If sender.CurrentRow.Index Mod 2 = 0 Then
            ' Leaving on row 4 gives the base colour, and leaving on row 5 gives the darker
            ' alternating shade. Either way, the current row reads as an ordinary row while the
            ' grid lacks focus.
            sender.DefaultCellStyle.SelectionBackColor = colorMybaseBack
            sender.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore

        Else

            ' This must match the alternating colour set in DGV_Menu. With a base of (240, 255,
            ' 255), an odd row gets (230, 245, 245).
            sender.DefaultCellStyle.SelectionBackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            sender.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore

        End If
    End Sub

    ''' <summary>
    ''' Mirror of DGV_KeyDown for the right-hand grid. Escape and letter routing work the same way;
    ''' Down, Up and Left return to DGV.
    ''' </summary>
    Private Sub DGVN_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVN.KeyDown
        ' Escape from DGVN does exactly what it does from DGV: one shadow pop, the close, and the
        ' return to mainform.
        If e.KeyCode = Keys.Escape Then
            newShadowForm(IndexShadow).Close()
            IndexShadow = IndexShadow - 1
            Me.Close()
            mainform.Enabled = True
            mainform.Activate()
            loadframe()
        ElseIf e.KeyCode = Keys.Return Then
            ' Enter here dispatches through DGVN_Keydown13, which compares DGVN headings only.
            DGVN_Keydown13(DGVN.CurrentRow.Index)

            e.Handled = True
        ElseIf e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.M Then
            ' Letter keys act the same from either grid. A to M always search DGV, so pressing a
            ' DGV letter while in DGVN opens the DGV entry.
            For Row = 0 To DGV.Rows.Count - 1
                If DGV.Item("ind", Row).Value = Chr(e.KeyCode) Then
                    DGV.Rows(Row).Selected = True
                    DGV.CurrentCell = DGV.Rows(Row).Cells("ind")
                    DGv_Keydown13(Row)
                End If
            Next
        ElseIf e.KeyCode >= Keys.N AndAlso e.KeyCode <= Keys.U Then
            For Row = 0 To DGVN.Rows.Count - 1
                If DGVN.Item("ind", Row).Value = Chr(e.KeyCode) Then
                    DGVN.Rows(Row).Selected = True
                    DGVN.CurrentCell = DGVN.Rows(Row).Cells("ind")
                    DGVN_Keydown13(Row)
                End If
            Next
        ElseIf e.KeyCode = Keys.Down AndAlso DGVN.CurrentRow.Index = DGVN.Rows.Count - 1 Then
            ' Down on the last DGVN row wraps to the first DGV row, and Up on the first DGVN row
            ' goes to the last DGV row.
            DGV.Rows(0).Selected = True
            DGV.CurrentCell = DGV.Rows(0).Cells("ind")
            ' Focus moves last, after DGV's current cell is set, so DGV takes focus on its first
            ' row.
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up AndAlso DGVN.CurrentRow.Index = 0 Then
            ' In gst mode DGV's last index is 14, the M freeze row, so Up from N lands on FREEZE
            ' DATA.
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("ind")
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Left Then
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only gst mode fills DGVN, so nothing runs here in the other modes.
    ''' </summary>
    Private Sub DGVN_Keydown13(ROWINDEX As Integer)
        If meLoadAs = "gst" Then
            ' These heading strings must match the DGVN rows added in DGV_Menu word for word.
            If DGVN.Item("heading", ROWINDEX).Value = "GST-INPUT BOOK" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                ' Each of the four DGVN books has its own layout method on
                ' SalePurchaseRegisterForm. The same code, GstInputBook here, goes to both the
                ' report and the picker.
                SalePurchaseRegisterForm.myFormName = "GstInputBook"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_GST_InputBook()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "GstInputBook"
                ' As with the DGV launches on this report form, the picker's meFocusTo is the
                ' report's DGVN.
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                ' In these DGVN launches the date texts are filled before ShadoAlign, as in the
                ' gst branches of DGv_Keydown13.
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()

            ElseIf DGVN.Item("heading", ROWINDEX).Value = "GST-OUTPUT BOOK" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "GstOutputBook"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_GST_OutputBook()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "GstOutputBook"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()


            ElseIf DGVN.Item("heading", ROWINDEX).Value = "GST-REVERSE CHARGE BOOK" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                ' The reverse-charge book passes the code GstRCMBook to both forms.
                SalePurchaseRegisterForm.myFormName = "GstRCMBook"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_GST_RCMBook()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "GstRCMBook"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()

            ElseIf DGVN.Item("heading", ROWINDEX).Value = "GST-REVERSAL BOOK" Then
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                ' The reversal book, the last DGVN entry Q, passes GstReversalBook to both forms.
                SalePurchaseRegisterForm.myFormName = "GstReversalBook"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_GST_ReversalBook()
                SalePurchaseRegisterForm.Refresh()
                SalePurchaseRegisterForm.Enabled = False

                spIndex = spIndex + 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = Me.Name
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).myFormName = "GstReversalBook"
                newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm()
                newShadowForm(IndexShadow).Show()
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()

            End If
        End If
    End Sub
End Class
