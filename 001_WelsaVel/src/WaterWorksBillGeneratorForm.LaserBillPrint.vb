' Draws printed bill receipts as a PrintPage handler. Each row of repDt becomes one receipt with
' two parts: an upper frame of ruled rows holding labelled fields, and a lower boxed counterfoil
' grid below it. Each receipt goes in one of two columns on the page. Each call starts at the form
' field curRow, draws up to RowPerPage receipts and stores the next row in curRow before asking
' for another page. The curPage and totalPage counters decide whether another page follows; the
' last page may get a print-date stamp and resets both counters to 1. Field values come from the
' row's columns and from the form's month, deposit, distribution and last-payment text boxes.
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports CaldaTro

Imports TaxProEWB.API
Imports TaxProEInvoice.API

Partial Public Class WaterWorksBillGeneratorForm
    Inherits Form

    ''' <summary>
    ''' Runs once per printed page and keeps no position of its own between calls. Before printing
    ''' starts, curRow, curPage and totalPage must hold their starting values. curRow must be at
    ''' least 1, because row crow is read at index crow - 1.
    ''' </summary>
    Sub BillPrint_Laser(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strAddr As String = String.Empty
        ' VTop is a Double running y position, and many rows land on half units. Passing it to New
        ' Point converts it to Integer with round-half-to-even, so 73.5 draws at 74 and 120.5
        ' draws at 120.
        Dim VTop As Double
        ' NewPosX is the left edge of the receipt being drawn. Every x coordinate below is an
        ' offset from it within a 350-wide receipt.
        Dim NewPosX As Single
        Dim Pn As Pen
        Dim BR As SolidBrush
        Dim P1, P2 As Point
        Dim BkSize As SizeF
        Dim myFont, cnameFont As Font
        Dim rectMain As Rectangle
        Dim stringAdd As String
        stringAdd = String.Empty

        ' RowCount counts the receipts drawn so far on this page and restarts at 1 on each call.
        ' It picks the column for the receipt and tells the loop when the page is full.
        Dim RowCount As Integer = 1
        ' Walks the rows from curRow through the last one, with crow 1-based. If curRow is already
        ' past the row count, the loop body never runs and control falls to the paging test with
        ' VTop still at its default of 0.
        For crow As Integer = curRow To repDt.Rows.Count
            Dim dr As DataRow = repDt.Rows(crow - 1)

            ' The second receipt on a page starts at x 430 and any other count starts at x 30.
            ' With the 350 width, the two columns span 30 to 380 and 430 to 780.
            If RowCount = 2 Then
                NewPosX = 430
            Else
                NewPosX = 30
            End If
            Try
                Dim WaterImg As Bitmap = My.Resources.PRIDEREX_Logo
            Catch ex As Exception

            End Try

            Pn = New Pen(Color.Black, 1.5)

            VTop = 50
            ' Val(225) is just 225, so RGB packs a light grey that FromOle turns back into a
            ' Color. All fills are drawn before the frame, rules and text, so those are painted
            ' over the shading instead of being hidden under it.
            BR = New SolidBrush(ColorTranslator.FromOle(RGB(Val(225), Val(225), Val(225))))
            ' Shading for the upper part: a 100-wide strip from y 50 to 334 sits behind the first
            ' label column. A 180-wide strip from 331 to 708 sits behind the lower, longer labels.
            rectMain = New Rectangle(NewPosX, VTop, 100, 284)
            e.Graphics.FillRectangle(BR, rectMain)
            rectMain = New Rectangle(NewPosX, 331, 180, 377)
            e.Graphics.FillRectangle(BR, rectMain)

            ' Two 65-wide patches on the right: one at x 240, y 50 to 74, behind the series label
            ' at x 245. The other at x 200, y 168 to 286, behind the right-hand labels drawn from
            ' y 170.
            rectMain = New Rectangle(NewPosX + 180 + 60, VTop, 65, 24)
            e.Graphics.FillRectangle(BR, rectMain)
            rectMain = New Rectangle(NewPosX + 180 + 20, 168, 65, 118)
            e.Graphics.FillRectangle(BR, rectMain)

            ' Outer frame of the upper part, 350 wide, running from y 50 down to 707.
            rectMain = New Rectangle(NewPosX, VTop, 350, 657)
            e.Graphics.DrawRectangle(Pn, rectMain)

            ' Inner rules use a 1-unit pen; the frame above used 1.5.
            Pn = New Pen(Color.Black, 1)

            ' Draws 27 rules 23.5 apart (48 - 24.5): the first at 73.5, the last at 50 + 27 × 23.5
            ' = 684.5. That leaves 28 bands inside the frame. Text rows below step by the same
            ' 23.5, so each line falls inside one band. Changing the step here means changing
            ' every `VTop += 48 - (24.5)` below to keep text and rules aligned.
            For i = 1 To 27
                VTop = VTop + ((48 - 24.5))
                P1 = New Point(NewPosX + 0, VTop)
                P2 = New Point(NewPosX + 350, VTop)
                e.Graphics.DrawLine(Pn, P1, P2)
            Next

            ' The counterfoil box spans y 820 to 1085 (820 + 265). Its top two rows hold the name
            ' and father rows drawn from y 822.
            VTop = 820
            rectMain = New Rectangle(NewPosX + 0, VTop, 350, 265)
            e.Graphics.DrawRectangle(Pn, rectMain)

            ' Shades the 116-wide label cells of the name and father rows. Its width matches the
            ' vertical rule at x 116 drawn further down.
            rectMain = New Rectangle(NewPosX + 0, VTop, 116, 40)
            e.Graphics.FillRectangle(BR, rectMain)

            ' Rules at 840 and 860 split the box's first 40 units into the name row and the father
            ' row.
            VTop = VTop + 20
            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)

            ' From 860 the box holds five label bands at 860, 905, 950, 995 and 1040. Each band is
            ' shaded, 20 high and ruled above and below. Below each band lies a plain 25-high
            ' value row, since (45 - 20), (93 - 68), (141 - 116) and (117 - 92) all equal 25. The
            ' grid text later steps 45 per row to match this 20 + 25 spacing.
            VTop = VTop + 20
            rectMain = New Rectangle(NewPosX + 0, VTop, 350, 20)
            e.Graphics.FillRectangle(BR, rectMain)

            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)
            VTop = VTop + 20
            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)

            VTop = VTop + ((45 - 20))
            rectMain = New Rectangle(NewPosX + 0, VTop, 350, 20)
            e.Graphics.FillRectangle(BR, rectMain)

            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)

            VTop = VTop + 20
            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)

            VTop = VTop + ((93 - 68))
            rectMain = New Rectangle(NewPosX + 0, VTop, 350, 20)
            e.Graphics.FillRectangle(BR, rectMain)

            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)

            VTop = VTop + 20
            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)

            VTop = VTop + ((141 - 116))
            rectMain = New Rectangle(NewPosX + 0, VTop, 350, 20)
            e.Graphics.FillRectangle(BR, rectMain)

            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)

            VTop = VTop + 20
            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)

            VTop = VTop + ((117 - 92))
            rectMain = New Rectangle(NewPosX + 0, VTop, 350, 20)
            e.Graphics.FillRectangle(BR, rectMain)

            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)

            VTop = VTop + 20
            P1 = New Point(NewPosX + 0, VTop)
            P2 = New Point(NewPosX + 350, VTop)
            e.Graphics.DrawLine(Pn, P1, P2)

            ' The x 116 rule runs the full box height, from 820 to 1085. It splits the name and
            ' father labels from their values, which are drawn at x 118.
            VTop = 820
            P1 = New Point(NewPosX + 116, VTop)
            P2 = New Point(NewPosX + 116, VTop + 265)
            e.Graphics.DrawLine(Pn, P1, P2)

            ' The x 233 rule starts at 860, below the name and father rows. Those two rows keep
            ' two cells, while every grid row below has three.
            VTop = VTop + 40
            P1 = New Point(NewPosX + 233, VTop)
            P2 = New Point(NewPosX + 233, VTop + 225)
            e.Graphics.DrawLine(Pn, P1, P2)

            ' Starts at 860 + 135 = 995 and runs 90 down to the box bottom. In the last two band
            ' pairs it splits the right-hand cell at x 290, to match the 55- and 50-wide centred
            ' slots at offsets 236 and 295.
            VTop = VTop + 135
            P1 = New Point(NewPosX + 290, VTop)
            P2 = New Point(NewPosX + 290, VTop + 90)
            e.Graphics.DrawLine(Pn, P1, P2)

            Pn = New Pen(Color.Black, 1.5)

            ' The upper part's three header lines are drawn at y 5, 20 and 35, above the frame top
            ' at 50. The first title is blue and placed at a fixed offset of 50.
            VTop = 5
            myFont = New Font("Kruti Dev 021", 14, FontStyle.Bold)
            stringAdd = "jktLFkku ty iznk; ,oa lhojst fuxe t;iqj"

            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            BR = New SolidBrush(Color.Blue)

            P1 = New Point(NewPosX + 50, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            VTop += 15
            myFont = New Font("Kruti Dev 021", 12, FontStyle.Bold)
            ' InStr returns 0 when the text is absent. The longer subtitle is used only when
            ' CompanyModule.compname contains the tested text, and the counterfoil header repeats
            ' the same test.
            If InStr(CompanyModule.compname, "PRATAPGARH") <> 0 Then
                stringAdd = "¼jktLFkku ljdkj dk miØe  ftyk& izrkix<½"
            Else
                stringAdd = "¼jktLFkku ljdkj dk miØe½"
            End If
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            BR = New SolidBrush(Color.Blue)

            ' Centres the string in the 350-wide receipt: a 200-wide string starts at NewPosX +
            ' (350 - 200) / 2 = NewPosX + 75.
            P1 = New Point(NewPosX + (350 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            VTop += 15
            BR = New SolidBrush(Color.Black)
            stringAdd = "izkfIr jlhn miHkksDrk"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))

            P1 = New Point(NewPosX + (350 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            ' The -3 followed by +23.5 puts the first data row at 35 - 3 + 23.5 = 55.5. That lies
            ' inside the first band, 50 to 73.5, and each later row keeps the same 5.5 offset into
            ' its band.
            VTop += -3
            myFont = New Font("Kruti Dev 021", 12, FontStyle.Regular)
            cnameFont = New Font("Kruti Dev 021", 12, FontStyle.Bold)
            ' Labels use myFont and row values use dataFont. cnameFont is for values taken from
            ' the h-prefixed columns.
            Dim dataFont As Font = New Font("Arial Narrow", 12, FontStyle.Bold)

            BR = New SolidBrush(Color.Black)

            VTop += 48 - (24.5)
            stringAdd = "ds uEcj"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            ' Joins emCode, emCode2 and cno, with cno padded to five digits: a cno of 42 gives
            ' "…-00042". Val reads only leading digits, so "12A" gives 00012, and text with no
            ' leading number gives 00000.
            stringAdd = dr("emCode") & "-" & dr("emCode2") & "-" & Format(Val(dr("cno")), "00000")
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 100, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            stringAdd = "{ks= Js.kh"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 130 + 115, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            ' Appending String.Empty turns a DBNull column into an empty string through the &
            ' operator, so a missing value prints blank. Most columns below use the same idiom.
            stringAdd = dr("series") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 130 + 115 + 70, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "miHkksDrk dk uke"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            ' A non-blank hCname, after trimming, switches the receipt to the h-prefixed columns
            ' hCname, hFname and hAdd1 in the label-style fonts. Otherwise it uses name, Fname and
            ' add in dataFont. The name, father and address rows each repeat this test.
            If Trim(dr("hCname") & String.Empty).Length > 0 Then
                stringAdd = dr("hCname")
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, cnameFont))
                P1 = New Point(NewPosX + 100, VTop)
                e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            Else
                stringAdd = dr("name")
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
                P1 = New Point(NewPosX + 100, VTop)
                e.Graphics.DrawString(stringAdd, dataFont, BR, P1)
            End If

            VTop += 48 - (24.5)
            stringAdd = "firk@ifr dk uke"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            If Trim(dr("hCname") & String.Empty).Length > 0 Then
                stringAdd = dr("hFname") & String.Empty
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, cnameFont))
                P1 = New Point(NewPosX + 100, VTop)
                e.Graphics.DrawString(stringAdd, cnameFont, BR, P1)
            Else
                stringAdd = dr("Fname") & String.Empty
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
                P1 = New Point(NewPosX + 100, VTop)
                e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            End If

            VTop += 48 - (24.5)
            stringAdd = "irk %&"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            ' From the address row on, both value fonts drop to size 10. cnameFont keeps this size
            ' for the rest of the receipt.
            cnameFont = New Font("Kruti Dev 021", 10, FontStyle.Bold)
            dataFont = New Font("Arial Narrow", 10, FontStyle.Bold)

            If Trim(dr("hCname") & String.Empty).Length > 0 Then

                stringAdd = dr("hAdd1") & String.Empty
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, cnameFont))
                P1 = New Point(NewPosX + 100, VTop)
                e.Graphics.DrawString(stringAdd, cnameFont, BR, P1)
            Else
                stringAdd = dr("add") & String.Empty
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
                P1 = New Point(NewPosX + 100, VTop)
                e.Graphics.DrawString(stringAdd, dataFont, BR, P1)
            End If


            VTop += 48 - (24.5)
            stringAdd = "eksckbZy ua"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = (dr("mobile") & String.Empty)
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 100, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "[kkrk la[;k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = (dr("acno") & String.Empty)
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 100, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "fcy Øekad"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)


            VTop += 48 - (24.5)

            stringAdd = "ehVj dk Øekad"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            stringAdd = (dr("m_no") & String.Empty)
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 100, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "miHkksDrk dh Js.kh"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = (dr("type") & String.Empty)
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 100, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "ikbZi dk O;kl"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = (dr("size") & String.Empty)
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 100, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            myFont = New Font("Kruti Dev 021", 10, FontStyle.Regular)

            ' The right-hand column restarts at y 170 instead of continuing down. Its rows at 170,
            ' 193.5, 217, 240.5 and 264 sit in the same bands as the left rows 173 to 267, and
            ' their values are drawn at x 270.
            VTop = 170
            stringAdd = "mi[k.M la[;k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = (dr("emCode2") & String.Empty)
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200 + 70, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "lsok Øekad"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = (dr("s_no") & String.Empty)
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200 + 70, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)


            VTop += 48 - (24.5)
            stringAdd = "ehVj dh fLFkfr"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = ""
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            myFont = New Font("Kruti Dev 021", 12, FontStyle.Bold)
            VTop += 48 - (24.5)
            stringAdd = "fcy ekg"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            ' The billing month comes from the form's two month text boxes, not from the row.
            ' Every receipt in the job shows the same period, and the same holds for the deposit,
            ' distribution and last-payment dates below.
            stringAdd = TxtMonthFrom.Text & " - " & TxtMonthTo.Text
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200 + 70, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            myFont = New Font("Kruti Dev 021", 15, FontStyle.Bold)
            myFont = New Font("Kruti Dev 021", 12, FontStyle.Regular)
            ' A +24 step from 264 gives 288. From there the lower rows step 23.5 through 311.5,
            ' 335 and so on, down to the right-aligned label at 288 + 18 × 23.5 = 711, just under
            ' the frame's bottom edge at 707.
            VTop += 24
            stringAdd = "xr iBu"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = (dr("o_red") & String.Empty)
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 100, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "orZeku iBu"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "dqy ty miHkksx ¼yhVj½"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            ' From consumption down, values are drawn at x 200 instead of the x 100 used for the
            ' upper rows.
            stringAdd = dr("consm") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "ehVj fdjk;k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)


            VTop += 48 - (24.5)
            stringAdd = "lfoZl pktZ"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            stringAdd = (dr("m_rent") & String.Empty)
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "LFkkbZ 'kqYd"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("fix") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "vk/kkjHkwr fodkl ljpktZ ¼:½"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "lek;ksftr miHkksx jkf'k ¼:½"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("rashi") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "dqy jkf'k ¼:½"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("kool") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "C;kt@vU; ¼:½"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "fiNyk cdk;k jkf'k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("out") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "fu;fr frfFk i'pkr dqy ns; jkf'k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            ' dataFont is reassigned in place, so each value uses whatever font was set last. Here
            ' the amount after the due-date label is drawn in regular size 12. The next value
            ' returns to the narrow bold size 10.
            dataFont = New Font("Arial", 12, FontStyle.Regular)

            stringAdd = dr("kool") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "NwV"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            dataFont = New Font("Arial Narrow", 10, FontStyle.Bold)

            stringAdd = dr("rebet") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)


            VTop += 48 - (24.5)
            stringAdd = "fu;r frfFk rd dqy ns; jkf'k ¼:½"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            dataFont = New Font("Arial", 12, FontStyle.Bold)

            stringAdd = dr("pamount") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            dataFont = New Font("Arial Narrow", 10, FontStyle.Bold)

            stringAdd = "fcy tek izkajHk frfFk"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = txtDeposite.Text
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "fcy tkjh djus dh frfFk"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = txtDistribution.Text
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "vfUre Hkqxrku frfFk ¼pSd }kjk½"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = txtLast1.Text
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "vfUre Hkqxrku frfFk ¼udn }kjk½"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = txtLast2.Text
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 200, VTop)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 48 - (24.5)
            stringAdd = "lgk;d vfHk;ark"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            ' Right-aligns the label: x = NewPosX + 350 - width, so the text's right edge meets
            ' the frame's right side.
            P1 = New Point(NewPosX + (350 - BkSize.Width), VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)


            ' The counterfoil header lines are drawn at 761, 781 and 802, all above the box top at
            ' 820. The name and father rows that follow, at 822 and 842, fall inside the box's
            ' first two rows.
            VTop += 50
            myFont = New Font("Kruti Dev 021", 14, FontStyle.Bold)
            stringAdd = "jktLFkku ty iznk; ,oa lhojst fuxe t;iqj"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            BR = New SolidBrush(Color.Blue)
            P1 = New Point(NewPosX + 50, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            BR = New SolidBrush(Color.Black)
            myFont = New Font("Kruti Dev 021", 12, FontStyle.Regular)
            VTop += 20
            If InStr(CompanyModule.compname, "PRATAPGARH") <> 0 Then
                stringAdd = "¼jktLFkku ljdkj dk miØe  ftyk& izrkix<½"
            Else
                stringAdd = "¼jktLFkku ljdkj dk miØe½"
            End If
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))

            P1 = New Point(NewPosX + (350 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            VTop += 21
            stringAdd = "izkfIr jlhn foHkkx"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))

            P1 = New Point(NewPosX + (350 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            VTop += 20
            stringAdd = "miHkksDrk dk uke"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            If Trim(dr("hCname") & String.Empty).Length > 0 Then
                stringAdd = dr("hCname")
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, cnameFont))
                P1 = New Point(NewPosX + 118, VTop)
                e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            Else
                stringAdd = dr("name")
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
                P1 = New Point(NewPosX + 118, VTop)
                e.Graphics.DrawString(stringAdd, dataFont, BR, P1)
            End If

            VTop += 20
            stringAdd = "firk@ifr dk uke"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            If Trim(dr("hCname") & String.Empty).Length > 0 Then
                stringAdd = dr("hFname") & String.Empty
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, cnameFont))
                P1 = New Point(NewPosX + 118, VTop)
                e.Graphics.DrawString(stringAdd, cnameFont, BR, P1)
            Else
                stringAdd = dr("Fname") & String.Empty
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
                P1 = New Point(NewPosX + 118, VTop)
                e.Graphics.DrawString(stringAdd, dataFont, BR, P1)
            End If
            ' Each grid row holds three cells. A label is centred in a 110-wide slot at offset 0,
            ' 120 or 236, and its value goes 22 lower. For example, the label sits at 862 in the
            ' shaded band from 860 to 880, and the value at 884 in the plain row beneath it. A
            ' 60-wide label in the middle slot starts at NewPosX + 120 + 25.
            VTop += 20
            stringAdd = "ds uEcj"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            stringAdd = dr("emCode") & "-" & dr("emCode2") & "-" & Format(Val(dr("cno")), "00000")
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            stringAdd = "[kkrk la[;k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 120 + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("acno") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 120 + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            stringAdd = "fcy forj.k frfFk"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 236 + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = txtDistribution.Text
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 236 + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            myFont = New Font("Kruti Dev 021", 10, FontStyle.Regular)

            ' Each further grid row sits 45 lower (907, 952, 997, 1042), in step with the 20 + 25
            ' band spacing drawn earlier.
            VTop += 45
            stringAdd = "vfUre Hkqxrku frfFk ¼pSd½"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = txtLast1.Text
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            stringAdd = "vfUre Hkqxrku frfFk ¼udn½"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 120 + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = txtLast2.Text
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 120 + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            stringAdd = "ehVj fdjk;k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 236 + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 236 + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 45
            stringAdd = "fu;r frfFk rd dqy jkf'k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            ' Within this row the total until the due date uses bold size 12 and the amount after
            ' it uses regular size 12. dataFont goes back to narrow size 10 before the month
            ' value.
            dataFont = New Font("Arial", 12, FontStyle.Bold)
            stringAdd = dr("pamount") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            stringAdd = "fu;fr frfFk i'pkr jkf'k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 120 + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            dataFont = New Font("Arial", 12, FontStyle.Regular)
            stringAdd = dr("kool") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 120 + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)
            stringAdd = "fcy ekg"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 236 + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            dataFont = New Font("Arial Narrow", 10, FontStyle.Bold)
            stringAdd = TxtMonthFrom.Text & " - " & TxtMonthTo.Text
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 236 + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            VTop += 45
            stringAdd = "fiNyk cdk;k jkf'k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            stringAdd = dr("out") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)
            stringAdd = "ty miHkksx"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 120 + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("rashi") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 120 + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            ' In this row and the next, the right-hand cell is split into a 55-wide slot at offset
            ' 236 and a 50-wide slot at 295. These sit either side of the x 290 rule, which runs
            ' from 995.
            stringAdd = "LFkkbZ 'kqYd"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 236 + (55 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("fix") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 236 + (55 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            stringAdd = "lfoZl pktZ"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 295 + (50 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("m_rent") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 295 + (50 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)


            VTop += 45
            stringAdd = "lsok Øekad"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("s_no") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            stringAdd = "mi[k.M la[;k"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 120 + (110 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("emCode2") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 120 + (110 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            stringAdd = "NwV"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 236 + (55 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("rebet") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 236 + (55 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            stringAdd = "{ks= Js.kh"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 295 + (50 - BkSize.Width) / 2, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            stringAdd = dr("series") & String.Empty
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, dataFont))
            P1 = New Point(NewPosX + 295 + (50 - BkSize.Width) / 2, VTop + 22)
            e.Graphics.DrawString(stringAdd, dataFont, BR, P1)

            ' 1042 + 20 + 30 puts the first note line at 1092, just below the box's lower edge at
            ' 1085, in size 8. The second note line follows at 1107, indented by 25.
            VTop += 20
            myFont = New Font("Kruti Dev 021", 8, FontStyle.Regular)

            VTop += 30
            stringAdd = "uksV %& bZ&fe=@dkWeu lfoZl lsUVj }kjk dEI;wVj ls tek dh xbZ jlhn gh ekU; gS"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 0, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            VTop += 15
            stringAdd = "bZ& fe= iksVZy ,oa bZ&fe= eksckbZy ,si ds ek/;e ls vkWu ykbZu tek djok;s tk ldrs gSA"
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            P1 = New Point(NewPosX + 25, VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)

            ' The page ends once RowCount reaches RowPerPage. curRow is then set to crow + 1 so
            ' the next call resumes at the following row. If the rows run out first, the loop ends
            ' normally and curRow is left as it was.
            If (RowCount >= RowPerPage) Then
                curRow = crow + 1
                Exit For
            End If
            RowCount = RowCount + 1
        Next

        ' Whether another page follows depends only on curPage against totalPage, not on rows
        ' remaining. The caller's totalPage therefore sets the page count: with 5 rows, RowPerPage
        ' 2 and totalPage 3, the pages draw rows 1–2, 3–4 and 5.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            ' After a full page VTop ends at 1107, so the continuation note lands at 1117. Its x
            ' of 50 + 750 - width puts the right edge at 800, the same spot the print-date stamp
            ' uses.
            VTop += 10
            myFont = New Font("Arial", 10, FontStyle.Regular)
            stringAdd = "Continue on Page " & curPage
            BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
            BR = New SolidBrush(Color.Black)
            P1 = New Point(50 + (750 - BkSize.Width), VTop)
            e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            ' Leaves at once so the reset below does not run. curPage already holds the number
            ' just printed in the note.
            Exit Sub
        Else
            ' "D" gives the date as dd-MMM-yyyy and "T" adds HH:mm:ss. "N" turns the stamp off, and
            ' like any other value it draws nothing and leaves stringAdd as it was.
            If setupmodule.Setting.PrintReportDateTime = "D" OrElse setupmodule.Setting.PrintReportDateTime = "T" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    stringAdd = "Print On : " & Format(Date.Today.Date, "dd-MMM-yyyy")
                Else
                    stringAdd = "Print On : " & Format(Date.Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                VTop += 10
                myFont = New Font("Arial", 10, FontStyle.Regular)
                BkSize = New SizeF(e.Graphics.MeasureString(stringAdd, myFont))
                BR = New SolidBrush(Color.Black)
                P1 = New Point(50 + (750 - BkSize.Width), VTop)
                e.Graphics.DrawString(stringAdd, myFont, BR, P1)
            End If
            ' Resetting both counters and clearing HasMorePages ends the job and lets a later
            ' print run start again from row 1 on page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
            Exit Sub
        End If
    End Sub

End Class
