' Builds the fixed-width text lines of water bills for dot-matrix printing from the form's report
' table repDt. For every repDt row whose tp column is "row", report_MonthWisePrint_DMP appends 24
' lines to myViewMe. These are blank spacer lines around four text lines made of truncated, padded
' fields. Other values come from the financial year dates and the deposit, distribution and last
' text boxes on the form. Each line gets the next SERIALNO in sno, so lines are numbered in output
' order across all bills.
Imports System.Data.SqlClient
Imports MaterialSkin
Imports WavesControlsLib.CrystalReport

Partial Public Class WaterWorksBillGeneratorForm
    Inherits Form

    ''' <summary>
    ''' Needs repDt and curRow set beforehand. Rows whose tp is anything other than "row" add no
    ''' lines at all.
    ''' </summary>
    Public Sub report_MonthWisePrint_DMP()
        ' A new table is built on every call, so lines from an earlier run are dropped. Both
        ' columns are created without a type.
        myViewMe = New DataTable
        myViewMe.Columns.Add("sno")
        myViewMe.Columns.Add("field")

        ' Numbering restarts at 0 for each run and carries on from one bill to the next.
        SERIALNO = 0
        Dim text As String
        Dim kounter As Integer = 0
        ' curRow is 1-based, because the row fetched is kountermain - 1. If curRow is greater than
        ' the row count, the loop body never runs and myViewMe stays empty.
        For kountermain As Integer = curRow To repDt.Rows.Count

            Dim row = repDt.Rows(kountermain - 1)

            If row("tp") = "row" Then
                ' Five blank lines come before the first text line. Every blank line still uses up
                ' a serial number.
                myViewMe.Rows.Add()
                Dim newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1

                ' Mid cuts the value to at most 22 characters and Trim removes spaces. Space then
                ' pads it to exactly 22 columns. Padding after the value left-aligns it, and
                ' padding before it (as on the next lines) right-aligns it. & String.Empty turns a
                ' DBNull into an empty string. Example: a 9-character name becomes the name plus
                ' 13 spaces, then the one-space separator.
                text = Trim(Mid(row("lname") & String.Empty, 1, 22)) + Space(22 - Len(Trim(Mid(row("lname") & String.Empty, 1, 22)))) + " "
                ' cno is right-aligned in 6 columns, so "4521" becomes two spaces followed by
                ' "4521".
                text = text + Space(6 - Len(Trim(Mid(row("cno"), 1, 6)))) + Trim(Mid(row("cno"), 1, 6)) + " "
                text = text + Space(8 - Len(Trim(Mid(row("s_no") & String.Empty, 1, 8)))) + Trim(Mid(row("s_no") & String.Empty, 1, 8)) + " "
                text = text + Space(8 - Len(Trim(Mid(row("acno") & String.Empty, 1, 8)))) + Trim(Mid(row("acno") & String.Empty, 1, 8)) + " "
                text = text + Space(12 - Len(Trim(Mid(row("oldac") & String.Empty, 1, 12)))) + Trim(Mid(row("oldac") & String.Empty, 1, 12)) + "   "
                ' series is left-aligned in 5 columns and followed directly by the literal "1/2 "
                ' with no separator.
                text = text + Trim(Mid(row("series") & String.Empty, 1, 5)) + Space(5 - Len(Trim(Mid(row("series") & String.Empty, 1, 5)))) & ""
                text = text + "1/2 "
                text = text + Trim(Mid(row("type") & String.Empty, 1, 8)) + Space(8 - Len(Trim(Mid(row("type") & String.Empty, 1, 8)))) + " "
                ' Adds the three-letter month abbreviations of financialyearfrom and
                ' financialyearto joined by a hyphen. For example, April and March dates give
                ' "Apr-Mar".
                text = text + " " + Format(financialyearfrom, "MMM") + "-" + Format(financialyearto, "MMM") + " "
                ' cno, s_no, type and lname appear a second time on this line at widths 8, 8, 4
                ' and 20.
                text = text + Space(8 - Len(Trim(Mid(row("cno"), 1, 8)))) + Trim(Mid(row("cno"), 1, 8)) + " "
                text = text + Space(8 - Len(Trim(Mid(row("s_no") & String.Empty, 1, 8)))) + Trim(Mid(row("s_no") & String.Empty, 1, 8)) + " "
                text = text + Trim(Mid(row("type") & String.Empty, 1, 4)) + Space(4 - Len(Trim(Mid(row("type") & String.Empty, 1, 4)))) & ""
                text = text + Trim(Mid(row("lname") & String.Empty, 1, 20)) + Space(20 - Len(Trim(Mid(row("lname") & String.Empty, 1, 20)))) + " "
                ' The first text line, which is the sixth line of the bill block.
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = text
                SERIALNO = SERIALNO + 1

                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1

                ' Second text line. It starts with ladd1 padded to 25 columns and the month of
                ' financialyearto.
                text = Trim(Mid(row("ladd1"), 1, 25)) + Space(25 - Len(Trim(Mid(row("ladd1"), 1, 25)))) + " "
                text = text + " " + Format(financialyearto, "MMM") + " "
                text = text + Space(10 - Len(Trim(Mid(row("o_red") & String.Empty, 1, 10)))) + Trim(Mid(row("o_red") & String.Empty, 1, 10)) + " "
                text = text + Space(10 - Len(Trim(Mid(row("c_red") & String.Empty, 1, 10)))) + Trim(Mid(row("c_red") & String.Empty, 1, 10)) + " "
                ' Seven fixed spaces and the literal "UpTo" come before consm, which is
                ' right-aligned in 7 columns.
                text = text + Space(7) + "UpTo" + Space(7 - Len(Trim(Mid(row("consm") & String.Empty, 1, 7)))) + Trim(Mid(row("consm") & String.Empty, 1, 7)) + " "
                text = text + Space(10)
                text = text + Space(6 - Len(Trim(Mid(row("avg") & String.Empty, 1, 6)))) + Trim(Mid(row("avg") & String.Empty, 1, 6)) + " "
                text = text + Space(5)
                ' avg is written twice, each time right-aligned in 6 columns, with five spaces
                ' between the two.
                text = text + Space(6 - Len(Trim(Mid(row("avg") & String.Empty, 1, 6)))) + Trim(Mid(row("avg") & String.Empty, 1, 6)) + " "
                ' The text box values are added at their full length, so this line's length
                ' changes with what they hold.
                text = text + "  " + txtDistribution.Text + "  " + txtLast1.Text + "  " + txtLast2.Text & ""
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = text
                SERIALNO = SERIALNO + 1

                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1

                ' Empty strings are written back into repDt itself, because emCode and emCode2 are
                ' passed to Mid below without & String.Empty. The change stays in repDt after the
                ' method returns.
                If IsDBNull(row("emCode")) Then
                    row("emCode") = String.Empty
                End If

                If IsDBNull(row("emCode2")) Then
                    row("emCode2") = String.Empty
                End If
                ' Third text line: "KEY ", emCode left-aligned in 6, a hyphen, emCode2
                ' left-aligned in 2, a hyphen, then cno zero-padded to 5 digits. Val reads only
                ' the leading number, so "42" gives "00042" and "12A" gives "00012".
                text = "KEY " + Trim(Mid(row("emCode"), 1, 6)) + Space(6 - Len(Trim(Mid(row("emcode"), 1, 6)))) & "-" +
                    Trim(Mid(row("emCode2"), 1, 2)) + Space(2 - Len(Trim(Mid(row("emCode2"), 1, 2)))) & "-" +
                    Format(Val(row("cno")), "00000") + Space(7)
                text = text + Trim(Mid(row("m_no") & String.Empty, 1, 15)) + Space(15 - Len(Trim(Mid(row("m_no") & String.Empty, 1, 15)))) & ""
                ' Deposit, distribution and the two last values are placed with fixed gaps but no
                ' fixed widths.
                text = text + txtDeposite.Text + "    " + txtDistribution.Text + "     " + txtLast1.Text + "     " + txtLast2.Text + "   "
                text = text + Space(9 - Len(Trim(Mid(row("rashi"), 1, 9)))) + Trim(Mid(row("rashi"), 1, 9)) + " "
                ' A fixed literal "2" sits between rashi and fix.
                text = text + "   2  "
                text = text + Space(6 - Len(Trim(Mid(row("fix"), 1, 6)))) + Trim(Mid(row("fix"), 1, 6)) + " "
                text = text + Space(4 - Len(Trim(Mid(row("m_rent") & String.Empty, 1, 4)))) + Trim(Mid(row("m_rent") & String.Empty, 1, 4)) + " "
                text = text + Space(6 - Len(Trim(Mid(row("out") & String.Empty, 1, 6)))) + Trim(Mid(row("out") & String.Empty, 1, 6)) + " "
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = text
                SERIALNO = SERIALNO + 1

                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1

                ' Fourth text line. ladd2 is cut to 17 characters but padded to 18 columns, so
                ' with its separator this field takes 19 columns.
                text = Trim(Mid(row("Ladd2"), 1, 17)) + Space(18 - Len(Trim(Mid(row("ladd2"), 1, 17)))) + " "
                text = text + Space(6 - Len(Trim(Mid(row("rashi"), 1, 6)))) + Trim(Mid(row("rashi"), 1, 6)) + " "
                text = text + Space(8 - Len(Trim(Mid(row("m_rent") & String.Empty, 1, 8)))) + Trim(Mid(row("m_rent") & String.Empty, 1, 8)) + " "
                text = text + Space(8 - Len(Trim(Mid(row("fix"), 1, 8)))) + Trim(Mid(row("fix"), 1, 8)) + " "
                text = text + Space(8 - Len(Trim(Mid(row("out") & String.Empty, 1, 8)))) + Trim(Mid(row("out") & String.Empty, 1, 8)) + " "
                text = text + Space(8)
                text = text + Space(8 - Len(Trim(Mid(row("kool"), 1, 8)))) + Trim(Mid(row("kool"), 1, 8)) + " "
                text = text + Space(8 - Len(Trim(Mid(row("rebet"), 1, 8)))) + Trim(Mid(row("rebet"), 1, 8)) + " "
                text = text + Space(8 - Len(Trim(Mid(row("pamount"), 1, 8)))) + Trim(Mid(row("pamount"), 1, 8)) + " "
                text = text + Space(6)
                ' After six spaces, cno, kool, rebet and pamount are written again at widths 10,
                ' 8, 6 and 6.
                text = text + Space(10 - Len(Trim(Mid(row("cno"), 1, 10)))) + Trim(Mid(row("cno"), 1, 10)) + " "
                text = text + Space(8 - Len(Trim(Mid(row("kool"), 1, 8)))) + Trim(Mid(row("kool"), 1, 8)) + "  "
                text = text + Space(6 - Len(Trim(Mid(row("rebet"), 1, 6)))) + Trim(Mid(row("rebet"), 1, 6)) + " "
                text = text + Space(6 - Len(Trim(Mid(row("pamount"), 1, 6)))) + Trim(Mid(row("pamount"), 1, 6)) + " "

                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = text
                SERIALNO = SERIALNO + 1

                ' Six trailing blank lines end the block, giving 24 lines per bill. The nth
                ' printed bill, counting from 0, starts at sno 24 × n, so the third bill starts at
                ' 48.
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                myViewMe.Rows.Add()
                newRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                newRow("sno") = SERIALNO : newRow("field") = ""
                SERIALNO = SERIALNO + 1
                ' Counts the bills emitted in this run.
                kounter = kounter + 1
            End If
        Next
    End Sub

End Class
