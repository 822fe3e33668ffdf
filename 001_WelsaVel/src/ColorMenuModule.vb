''' <summary>
''' Turns a window kind and the saved theme code into six shared colours that forms read for their
''' back, labels, text boxes and selections. Load_Color_From_ColorMenu ties the pieces together: it
''' first fills the six module fields from its own per-window table, then passes the same ColorMenu
''' value to one of five theme routines, which assign the same fields again. The theme routines
''' return nothing and only write those fields, so each call's result lives in shared state until
''' the next call replaces it. The Colors class holds the same six colours as instance fields, and
''' GetColorList separately returns a fresh key-to-hex palette that touches none of the fields.
''' </summary>
Module ColorMenuModule
    ''' <summary>
    ''' Each member's integer value is written out, so adding or reordering members does not
    ''' silently renumber the others. The language accepts any integer converted to this type, e.g.
    ''' CType(20, ColorMenu). Such a value matches no branch in the routines below and, like
    ''' Special, changes none of the colour fields.
    ''' </summary>
    Enum ColorMenu
        ''' <summary>
        ''' Window1 to Window12 are numbered 0 to 11, one below the digit in each name; for example
        ''' Window7 = 6. Code that stores the integer, or turns a window number into a member with
        ''' CType, must subtract one, or it lands on the next window.
        ''' </summary>
        Window1 = 0
        Window2 = 1
        Window3 = 2
        Window4 = 3
        Window5 = 4
        Window6 = 5
        Window7 = 6
        Window8 = 7
        Window9 = 8
        Window10 = 9
        Window11 = 10
        Window12 = 11
        Special = 12
        ''' <summary>
        ''' LedgerDisplay to Register, values 13 to 18, are the six members that each theme routine
        ''' colours like Window1 rather than like Window2 to Window12. The one exception is
        ''' LedgerDisplay under the white scheme, which gets its own named colours.
        ''' </summary>
        LedgerDisplay = 13
        AllLedger = 14
        TrialBalance = 15
        ProfitLoss = 16
        BalanceSheet = 17
        Register = 18
        ''' <summary>
        ''' Simple (19) has no branch in Load_Color_From_ColorMenu or in any theme routine, just
        ''' like Special. A call with it therefore leaves all six fields as the previous call set
        ''' them.
        ''' </summary>
        Simple = 19
    End Enum
    ''' <summary>
    ''' These six fields are module-wide and shared by every form. Each call to
    ''' Load_Color_From_ColorMenu overwrites them for the member it was given. A form must read them
    ''' after its own call and before another form makes a call, because the last call wins. Until
    ''' the first call they hold Color.Empty, the default value of the Color structure.
    ''' </summary>
    Public ColorFormBack As Color
    ''' <summary>
    ''' Every branch of all six If chains assigns this field. It ends up as 50,100,50 for most
    ''' windows and 50,50,50 for Window9 under every code. For Window1 and the ledger members it is
    ''' 50,50,50 under code "05" and black under the other codes.
    ''' </summary>
    Public ColorLableFore As Color   '''@BL -ME => it will use label.forecolor and in Grouped Boxes
    ''' <summary>
    ''' Text colour after a call is 0,30,0 for Window2 to Window12 under every code. For Window1 and
    ''' the ledger members it is 0,0,255 under white, except black for ProfitLoss and BalanceSheet
    ''' and Color.Blue for LedgerDisplay. It is 0,0,255 under blue, 120,0,0 under red, 0,100,0 under
    ''' green and black under "05".
    ''' </summary>
    Public ColorTextFore As Color    '''@BAL => it will use textbox.forecolor and in DGV rows forecolor 
    ''' <summary>
    ''' ColorSelectedFore and ColorSelectedBack are always assigned together, and each branch
    ''' chooses them as a pair: black on 248,195,2, pale yellow or white on 0,30,0, or white on
    ''' 50,50,50.
    ''' </summary>
    Public ColorSelectedFore As Color
    ''' <summary>
    ''' After a call, the selection back under the white scheme is 248,195,2 for every member except
    ''' LedgerDisplay, which gets Color.Blue. Under the blue, red and green codes it is 0,30,0 for
    ''' every member. Under "05" it is 50,50,50 for Window1 and the ledger members and 0,30,0 for
    ''' the other windows.
    ''' </summary>
    Public ColorSelectedBack As Color
    ''' <summary>
    ''' Set separately from ColorSelectedFore, so grid cells and other selected controls can use
    ''' different selected text colours in the same scheme.
    ''' </summary>
    Public ColorSelectedForeDGV As Color

    ''' <summary>
    ''' Sets the six module colour fields for one kind of window. It first picks per-window values,
    ''' then applies the theme chosen in setupmodule.Setting.Theme. formtype is passed ByRef down to
    ''' the theme routine, but neither routine assigns it, so the caller's variable is unchanged.
    ''' Special has no branch here or in any theme routine. A call with Special therefore leaves all
    ''' six fields exactly as the previous call set them, or as Color.Empty if nothing has set them
    ''' yet.
    ''' </summary>
    Public Sub Load_Color_From_ColorMenu(ByRef formtype As ColorMenu)
        ' Each branch compares formtype with = in turn, so at most one branch runs, and Special,
        ' Simple or any other integer skips the whole block. Every member matched here is matched
        ' again by each theme routine called below, so the values a form finally reads come from
        ' the theme routine. A change meant to show on screen has to be made there.
        If formtype = ColorMenu.Window1 Then  'New Estimate
            ' RGB packs the channels low byte first: red + green*256 + blue*65536. FromOle unpacks
            ' that integer back into an opaque Color with the same red, green and blue. Example:
            ' RGB(248, 195, 2) = 248 + 49920 + 131072 = 181240, which comes back as R 248, G 195,
            ' B 2. Each channel must lie in 0 to 255.
            ColorFormBack = ColorTranslator.FromOle(RGB(180, 230, 200))
            ' Label 50,100,50 and text 0,30,0 are the pair this table gives nearly every member.
            ' The exceptions are Window9, whose label is 50,50,50, AllLedger and Register, whose
            ' text is 0,0,200, and LedgerDisplay, which uses named colours.
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))

            ' Window1 to Window4 select in black on 248,195,2 in this table. From Window5 onward
            ' the table switches to 250,250,80 on 0,30,0.
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ' The grid's selected text is 0,0,200, which is 200 * 65536 = 13107200 as an RGB
            ' integer. Every branch of this table uses it except LedgerDisplay, which takes
            ' Color.Blue.
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window2 Then  'Quotation
            ' Window2 repeats Window1's six values exactly in this table.
            ColorFormBack = ColorTranslator.FromOle(RGB(180, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window3 Then  'Actual
            ' The backs of Window1 to Window5 in this table rise only in red, 180, 200, 220, 240,
            ' while green stays 230 and blue stays 200. For example, RGB(200, 230, 200) = 200 +
            ' 58880 + 13107200 = 13166280.
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window4 Then  'Assets
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window5 Then  'Production
            ' In this table Window5 to Window8, Window10 to Window12, TrialBalance and ProfitLoss
            ' all share the same six values. These are a 240,230,200 back, 50,100,50 labels,
            ' 0,30,0 text, pale yellow 250,250,80 selected text on 0,30,0, and 0,0,200 for grids.
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window6 Then  'Inventory
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window7 Then  'Test Control Form
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window8 Then  'Options
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window9 Then  'MIS
            ' Window9 is the only member in this table with a rose back and a grey label. RGB(250,
            ' 200, 200) = 250 + 51200 + 13107200 = 13158650.
            ColorFormBack = ColorTranslator.FromOle(RGB(250, 200, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window10 Then  'Task
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window11 Then  'Tools
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))
        ElseIf formtype = ColorMenu.Window12 Then  'User Manual
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.AllLedger Then  'AllLedger
            ' AllLedger and Register share every value in this table. Each uses the Window5 back
            ' with text in 0,0,200, the same blue the grids use for selected text, and selects in
            ' black on 248,195,2.
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 200))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.LedgerDisplay Then  'Ledger Dispaly
            ' This is the only branch in this table that uses named colours and myGoldenColor.
            ' myGoldenColor is not declared in this module, so the selection back here takes
            ' whatever value it holds when the call runs.
            ColorFormBack = Color.White
            ColorLableFore = Color.Black
            ColorTextFore = Color.Blue
            ColorSelectedFore = Color.Black
            ColorSelectedBack = myGoldenColor
            ColorSelectedForeDGV = Color.Blue

        ElseIf formtype = ColorMenu.Register Then  'Register
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 200))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))
        ElseIf formtype = ColorMenu.TrialBalance Then  'Trial Balance
            ' TrialBalance and ProfitLoss match Window5 exactly in this table.
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.ProfitLoss Then  'Profit And Loss
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))


        ElseIf formtype = ColorMenu.BalanceSheet Then  'BalanceSheet
            ' BalanceSheet alone pairs the pale yellow 250,250,80 selected text with the 248,195,2
            ' back, and it takes a pure white back. RGB(255, 255, 255) = 16777215 is the largest
            ' value RGB can return.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))
        End If

        ' In a single-line If, every statement after Then, including the one after the colon,
        ' belongs to that If. So Exit Sub runs only when the code matches. Without it, theme "02"
        ' would run Theme_BLUE and then fall through to the Theme_WHITE call at the end, which
        ' would replace every blue value. The theme routine runs after the block above, so for any
        ' member that both handle, the theme's values are the ones left in the six fields.
        If setupmodule.Setting.Theme = "01" Then Theme_WHITE(formtype) : Exit Sub
        ' Matching is exact and whole-string. A stored "2", "2 " or "02 " fails this test and
        ' every other one, so it ends in the white scheme rather than the blue one.
        If setupmodule.Setting.Theme = "02" Then Theme_BLUE(formtype) : Exit Sub
        ' A Theme of Nothing raises no error in these tests, because VB's string = treats Nothing
        ' as the empty string. The empty string equals none of the five codes, so that value also
        ' reaches the fallback.
        If setupmodule.Setting.Theme = "03" Then Theme_RED(formtype) : Exit Sub
        ' All five routines list the same eighteen members in the same order, and every branch
        ' assigns all six fields. So every member except Special and Simple leaves a call with all
        ' six fields written by the theme routine.
        If setupmodule.Setting.Theme = "04" Then Theme_GREEN(formtype) : Exit Sub
        If setupmodule.Setting.Theme = "05" Then Theme_BLACK(formtype) : Exit Sub
        ' Any Theme code other than "01" to "05" ends here, so an unrecognised or unset code gets
        ' the white scheme. Only one theme routine ever runs per call.
        Theme_WHITE(formtype)

    End Sub

    ''' <summary>
    ''' A plain holder with six fields that mirror the module colour fields one for one. Each new
    ''' instance starts with all six at Color.Empty.
    ''' </summary>
    Class Colors
        ''' <summary>
        ''' This is a reference type, so assigning one Colors variable to another shares the same
        ''' six fields rather than copying them. Its field order differs from the module fields:
        ''' here SelectedBack comes before SelectedFore. Code that copies between the two sets
        ''' should pair the fields by name, not by position.
        ''' </summary>
        Public colorMybaseBack As Color
        Public colorMybaseLabelFore As Color
        Public colorMybaseTextFore As Color
        Public colorMybaseSelectedBack As Color
        Public colorMybaseSelectedFore As Color
        ''' <summary>
        ''' VB names are case-insensitive, so the capital C on this field alone changes nothing in
        ''' how callers reference it.
        ''' </summary>
        Public ColorMybaseSelectedForeDGV As Color
    End Class
    ''' <summary>
    ''' The white scheme, also used for every unrecognised Theme code. Window1, AllLedger and
    ''' Register get a pure white back with black labels and blue text. TrialBalance uses a slightly
    ''' grey back, and ProfitLoss and BalanceSheet use black text. Window2 to Window12 keep the
    ''' per-window back colours that all five themes share. Every branch here selects in black on
    ''' 248,195,2.
    ''' </summary>
    Public Sub Theme_WHITE(ByRef formtype As ColorMenu)
        ' This is the same kind of If/ElseIf chain as in Load_Color_From_ColorMenu: the first
        ' equal branch wins, and Special, Simple or an unlisted integer leaves the fields
        ' untouched. Because the routine is Public it can be called on its own, which skips the
        ' per-window table and gives exactly the values below.
        If formtype = ColorMenu.Window1 Then    'Invoice  @140

            ' Window1, AllLedger and Register carry identical values in this routine, and
            ' TrialBalance differs from them only in its back.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))


            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ' The grid's selected text is 0,0,250 while the text fore above is 0,0,255. As RGB
            ' integers these are 250 * 65536 = 16384000 and 255 * 65536 = 16711680. The two values
            ' therefore never compare equal, even though they look almost the same.
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.Window2 Then  'Purchase    @180
            ' The back, label and text colours of Window2 to Window12 are identical in all five
            ' theme routines; for example Window2 is always 250,240,250 on every theme. Changing
            ' one of these windows' look for every theme therefore means editing the same branch
            ' in all five routines. Only the selection colours differ between the white theme and
            ' the others.
            ColorFormBack = ColorTranslator.FromOle(RGB(250, 240, 250))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ' Under the white scheme Window2 to Window12 select in black on 248,195,2. The blue,
            ' red, green and black routines give these same windows 250,250,80 on 0,30,0, so this
            ' selection pair is what changes when a user switches themes.
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window3 Then  'Setup   @120
            ' Window3's back is 220,230,220 in all five routines, which replaces the 200,230,200
            ' set by the per-window table. RGB(220, 230, 220) = 220 + 58880 + 14417920 = 14477020.
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 230, 220))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window4 Then  'Assets   @130
            ' Window4's back, 220,210,200, falls by ten per channel from red to blue. RGB(220,
            ' 210, 200) = 220 + 53760 + 13107200 = 13161180.
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 210, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window5 Then  'Production   @110
            ' Window5's back becomes 210,230,230, a cooler colour than the table's 240,230,200.
            ' RGB(210, 230, 230) = 210 + 58880 + 15073280 = 15132370.
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 230, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window6 Then  'Inventory
            ' Window6 is the only member whose back, label and text here equal those of the
            ' per-window table. Under the other four codes all six of its values match that table,
            ' so for Window6 a theme changes at most its selection colours.
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window7 Then  'Test Cotrol   @100
            ' RGB(210, 250, 250) = 210 + 64000 + 16384000 = 16448210. This is Window7's back under
            ' every code.
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 250, 250))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))


        ElseIf formtype = ColorMenu.Window8 Then  'Option     @90
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window9 Then    'MIS  @170
            ' Window9 keeps the grey 50,50,50 label under every code. It is the only window from 2
            ' to 12 that does not use 50,100,50.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 230, 220))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window10 Then  'Task    
            ' RGB(200, 255, 255) = 200 + 65280 + 16711680 = 16777160, Window10's back under every
            ' code.
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window11 Then  'Tools  
            ' RGB(255, 255, 240) = 255 + 65280 + 15728640 = 15794175, Window11's back under every
            ' code.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 240))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window12 Then   'Earlier its Logistic @190
            ' RGB(255, 240, 255) = 255 + 61440 + 16711680 = 16773375, Window12's back under every
            ' code.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 240, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))   'Fore Color DGV Form 

        ElseIf formtype = ColorMenu.AllLedger Then
            ' AllLedger repeats Window1's white-theme values line for line, including the 0,0,250
            ' grid text.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.LedgerDisplay Then
            ' The only branch in the theme routines built from named colours and myGoldenColor
            ' rather than FromOle. Color equality also compares the known-colour name, so
            ' Color.White is not equal to an unnamed colour with the same channels. Code that
            ' compares these fields against other colours needs ToArgb values to match reliably.
            ColorFormBack = Color.White
            ColorLableFore = Color.Black
            ColorTextFore = Color.Blue
            ' Here the selection is white on blue and the grid selection uses myGoldenColor, while
            ' the other white-theme ledger branches select in black on 248,195,2.
            ColorSelectedFore = Color.White
            ColorSelectedBack = Color.Blue
            ColorSelectedForeDGV = myGoldenColor

        ElseIf formtype = ColorMenu.Register Then
            ' Register likewise repeats Window1's white-theme values exactly.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.TrialBalance Then
            ' TrialBalance alone takes 245,245,245 instead of pure white. RGB(245, 245, 245) = 245
            ' + 62720 + 16056320 = 16119285.
            ColorFormBack = ColorTranslator.FromOle(RGB(245, 245, 245))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.ProfitLoss Then
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ' ProfitLoss and BalanceSheet take black text here, while Window1, AllLedger, Register
            ' and TrialBalance take blue 0,0,255 text.
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.BalanceSheet Then
            ' BalanceSheet repeats ProfitLoss's six values exactly in this routine.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(248, 195, 2))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        End If
    End Sub

    ''' <summary>
    ''' The blue scheme. Window1 and the six ledger and report members (AllLedger, LedgerDisplay,
    ''' Register, TrialBalance, ProfitLoss, BalanceSheet) all get the same light blue back, black
    ''' labels and blue text. Window2 to Window12 keep their shared per-window backs. Every branch
    ''' selects in 250,250,80 on 0,30,0.
    ''' </summary>
    Public Sub Theme_BLUE(ByRef formtype As ColorMenu)
        ' Branch order matches Theme_WHITE. In this routine Window1 and the six ledger and report
        ' members share one identical set of six values. The other windows are the same as in the
        ' red, green and black routines.
        If formtype = ColorMenu.Window1 Then
            ' RGB(220, 220, 255) = 220 + 56320 + 16711680 = 16768220, a back with blue at full
            ' strength and red and green slightly lower.
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 220, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ' RGB(0, 30, 0) = 30*256 = 7680, a very dark green. Paired with the selected fore
            ' 250,250,80, it gives pale yellow text on a near-black selection.
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.Window2 Then
            ' From Window2 on, every branch here is identical to the matching branch in Theme_RED,
            ' Theme_GREEN and Theme_BLACK, selection colours included. A change to one window
            ' under the non-white codes must be copied to all four routines. RGB(250, 240, 250) =
            ' 16445690.
            ColorFormBack = ColorTranslator.FromOle(RGB(250, 240, 250))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window3 Then
            ' Window3 here matches its white-theme branch except for the selection pair, which
            ' becomes 250,250,80 on 0,30,0.
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 230, 220))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window4 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 210, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window5 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 230, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window6 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window7 Then
            ' The back here is the same 210,250,250 that every code gives Window7.
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 250, 250)) 'will be in theme
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))


        ElseIf formtype = ColorMenu.Window8 Then  ''@ Option Form
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window9 Then  'MIS
            ' RGB(255, 230, 220) = 255 + 58880 + 14417920 = 14477055, Window9's rose back under
            ' every code.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 230, 220))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window10 Then  'Task
            ' Window10 keeps its 200,255,255 back here, and only the selection pair differs from
            ' the white scheme.
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window11 Then  'Tools  
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 240))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window12 Then  '''Logistic
            ' Window12's values here equal those in the red, green and black routines.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 240, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.AllLedger Then
            ' AllLedger, Register, TrialBalance, ProfitLoss and BalanceSheet each repeat Window1's
            ' six values line for line in this routine. Changing the blue ledger look means
            ' editing all seven branches.
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 220, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.LedgerDisplay Then
            ' Unlike the white theme, LedgerDisplay here uses the same FromOle values as the other
            ' ledger and report members.
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 220, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.Register Then
            ' Register here is identical to AllLedger and Window1.
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 220, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.TrialBalance Then
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 220, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.ProfitLoss Then
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 220, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))


        ElseIf formtype = ColorMenu.BalanceSheet Then
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 220, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 255))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))


        End If
    End Sub
    ''' <summary>
    ''' The red scheme. Window1 and the six ledger and report members get a pink back, black labels,
    ''' dark red text and white-on-dark-green selection. Window2 to Window12 match their values in
    ''' the blue, green and black routines exactly.
    ''' </summary>
    Public Sub Theme_RED(ByRef formtype As ColorMenu)
        If formtype = ColorMenu.Window1 Then
            ' RGB(255, 205, 205) = 255 + 52480 + 13434880 = 13487615.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 205, 205))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ' Text 120,0,0 is a dark red. RGB(120, 0, 0) is just 120, because only the low, red
            ' byte is set.
            ColorTextFore = ColorTranslator.FromOle(RGB(120, 0, 0))
            ' This routine and Theme_GREEN select in white on 0,30,0 for Window1 and the ledger
            ' members. Theme_BLUE uses pale yellow 250,250,80 on the same back, and "05" uses
            ' white on 50,50,50.
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.Window2 Then
            ' As in the blue routine, Window2 to Window12 keep the shared per-window values with a
            ' 250,250,80 on 0,30,0 selection. The red colours therefore appear only on Window1 and
            ' the six ledger and report members.
            ColorFormBack = ColorTranslator.FromOle(RGB(250, 240, 250))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window3 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 230, 220))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window4 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 210, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window5 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 230, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window6 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window7 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 250, 250))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))


        ElseIf formtype = ColorMenu.Window8 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window9 Then
            ' Window9 again keeps the 50,50,50 label here, as it does under every code.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 230, 220))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window10 Then  'Task
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window11 Then  'Tools  
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 240))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window12 Then  '''Logistic 
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 240, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.AllLedger Then
            ' The six ledger and report branches repeat Window1 exactly. Keeping the red scheme
            ' uniform means editing all seven branches together.
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 205, 205))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(120, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.LedgerDisplay Then
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 205, 205))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(120, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.Register Then
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 205, 205))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(120, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.TrialBalance Then
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 205, 205))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(120, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.ProfitLoss Then
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 205, 205))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(120, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))


        ElseIf formtype = ColorMenu.BalanceSheet Then
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 205, 205))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(120, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        End If
    End Sub
    ''' <summary>
    ''' The green scheme, with the same layout as the red one. Window1 and the six ledger and report
    ''' members get a pale green back with 0,100,0 text. Window2 to Window12 keep the shared
    ''' per-window values.
    ''' </summary>
    Public Sub Theme_GREEN(ByRef formtype As ColorMenu)
        If formtype = ColorMenu.Window1 Then  'LightGreen & LightYellow
            ' RGB(230, 255, 230) = 230 + 65280 + 15073280 = 15138790, so green is at full
            ' strength.
            ColorFormBack = ColorTranslator.FromOle(RGB(230, 255, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ' Text 0,100,0 is 100 * 256 = 25600 as an RGB integer, a mid green. It is darker than
            ' the 230,255,230 back but lighter than the 0,30,0 selection back, which is 7680.
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 100, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ' ColorSelectedForeDGV is 0,0,250 for Window1 and the ledger and report members, and
            ' 0,0,200 for Window2 to Window12, in every theme. The one exception is white-theme
            ' LedgerDisplay.
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.Window2 Then
            ' Window2 to Window12 in this routine are copies of the same branches in the blue, red
            ' and black routines.
            ColorFormBack = ColorTranslator.FromOle(RGB(250, 240, 250))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window3 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 230, 220))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window4 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 210, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window5 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 230, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window6 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window7 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 250, 250))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))


        ElseIf formtype = ColorMenu.Window8 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window9 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 230, 220))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window10 Then  'Task
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window11 Then  'Tools  
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 240))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window12 Then  '''Logistic 
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 240, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.AllLedger Then
            ' AllLedger takes Window1's green values unchanged, and each ledger and report branch
            ' below does the same.
            ColorFormBack = ColorTranslator.FromOle(RGB(230, 255, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 100, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.LedgerDisplay Then
            ColorFormBack = ColorTranslator.FromOle(RGB(230, 255, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 100, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.Register Then
            ColorFormBack = ColorTranslator.FromOle(RGB(230, 255, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 100, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.TrialBalance Then
            ColorFormBack = ColorTranslator.FromOle(RGB(230, 255, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 100, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.ProfitLoss Then
            ColorFormBack = ColorTranslator.FromOle(RGB(230, 255, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 100, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))


        ElseIf formtype = ColorMenu.BalanceSheet Then 'LightGreen & LightYellow
            ColorFormBack = ColorTranslator.FromOle(RGB(230, 255, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 100, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        End If
    End Sub
    ''' <summary>
    ''' The grey scheme selected by code "05". Window1 and the six ledger and report members get a
    ''' 200,200,200 back with black text. The selection back 50,50,50 equals the label colour, so
    ''' selected cells read white on dark grey.
    ''' </summary>
    Public Sub Theme_BLACK(ByRef formtype As ColorMenu)
        If formtype = ColorMenu.Window1 Then
            ' RGB(200, 200, 200) = 200 + 51200 + 13107200 = 13158600.
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 200, 200))
            ' Label fore 50,50,50 = 50 + 12800 + 3276800 = 3289650, the same integer as the
            ' selection back set two lines below.
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ' Text is pure black, RGB 0, shown on the 200,200,200 back.
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.Window2 Then
            ' Window2 to Window12 here are the same branches as in the blue, red and green
            ' routines, so code "05" leaves these windows looking as they do under those codes.
            ColorFormBack = ColorTranslator.FromOle(RGB(250, 240, 250))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window3 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 230, 220))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window4 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(220, 210, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window5 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 230, 230))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window6 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(240, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window7 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 250, 250))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))


        ElseIf formtype = ColorMenu.Window8 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(210, 230, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window9 Then
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 230, 220))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window10 Then  'Task
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 255, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window11 Then  'Tools  
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 255, 240))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.Window12 Then  '''Logistic 
            ColorFormBack = ColorTranslator.FromOle(RGB(255, 240, 255))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 100, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(250, 250, 80))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(0, 30, 0))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 200))

        ElseIf formtype = ColorMenu.AllLedger Then
            ' The ledger and report branches copy Window1's grey values, with a 200,200,200 back,
            ' black text and white on 50,50,50 selection.
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 200, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.LedgerDisplay Then
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 200, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.Register Then
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 200, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        ElseIf formtype = ColorMenu.TrialBalance Then
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 200, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))


        ElseIf formtype = ColorMenu.ProfitLoss Then
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 200, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))


        ElseIf formtype = ColorMenu.BalanceSheet Then
            ' BalanceSheet, like every ledger member in this routine, repeats Window1's six
            ' values. The next routine in the module, GetColorList, reads none of these fields.
            ColorFormBack = ColorTranslator.FromOle(RGB(200, 200, 200))
            ColorLableFore = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorTextFore = ColorTranslator.FromOle(RGB(0, 0, 0))
            ColorSelectedFore = ColorTranslator.FromOle(RGB(255, 255, 255))
            ColorSelectedBack = ColorTranslator.FromOle(RGB(50, 50, 50))
            ColorSelectedForeDGV = ColorTranslator.FromOle(RGB(0, 0, 250))

        End If
    End Sub

    ''' <summary>
    ''' Builds a new dictionary on every call, so a caller may add to or remove from its copy
    ''' without affecting the list any other caller gets.
    ''' </summary>
    Public Function GetColorList() As Dictionary(Of String, String)

        ' Keys are the strings "1" to "20", not integers. Looking up "0" or "21" with the indexer
        ' throws KeyNotFoundException, while TryGetValue returns False. Each value is #rrggbb hex;
        ' for example "#ffcdd2" is R 0xff = 255, G 0xcd = 205, B 0xd2 = 210. The initializer adds
        ' each pair with Add, so a repeated key would throw ArgumentException on every call.
        Return New Dictionary(Of String, String) From {
            {"1", "#ffcdd2"},
            {"2", "#f8bbd0"},
            {"3", "#e1bee7"},
            {"4", "#d1c4e9"},
            {"5", "#c5cae9"},
            {"6", "#bbdefb"},
            {"7", "#b3e5fc"},
            {"8", "#b2ebf2"},
            {"9", "#b2dfdb"},
            {"10", "#c8e6c9"},
            {"11", "#dcedc8"},
            {"12", "#f0f4c3"},
            {"13", "#ffecb3"},
            {"14", "#ffe0b2"},
            {"15", "#ffccbc"},
            {"16", "#d7ccc8"},
            {"17", "#eeeeee"},
            {"18", "#cfd8dc"},
            {"19", "#b9f6ca"},
            {"20", "#80d8ff"}
            }
    End Function

End Module
