' Builds a trading and profit-and-loss statement on the form from in-memory tables: group rows in
' myDtGroup, ledger rows in myDtLedger and monthly ledger rows in myDTGlMonth. It first recomputes
' the closing-stock balance into the C5 group row. Each group row is then routed by its ordno code
' and balance side into one of four grids: DGV_GP and DGV_GL hold the debit and credit sides of
' the trading section, and DGV_EX and DGV_IN hold the debit and credit sides of the indirect
' section with ledger detail. Amounts gathered along the way produce the gross figure, which is
' carried into the net figure, and both drive the total, heading and amount labels. The form-level
' expdirtype, incomedirtype, expindirtype and incomeindirtype fields are written during the
' routing pass and read back later in the same call.
Imports System.Data.OleDb
Partial Friend Class ProfitLossForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Every line is appended with Rows.Add and no grid is cleared here, so the grids are expected
    ''' to be empty when this runs; a second call would add a second copy of every line.
    ''' </summary>
    Sub load_accountGroupList()
        ' With On Error Resume Next any failing statement is skipped and execution continues with
        ' the next one, so a total whose assignment fails keeps its earlier value, which is 0 for
        ' the accumulators declared below.
        On Error Resume Next
        ' OPSTK and OPSTK1 hold opening and closing stock, Purchase and SALES the J5 and J6
        ' balances; EXPENCES and INCOME take the direct (J11, J3) balances and the variants ending
        ' in 1 take the indirect (J12, J4) balances.
        Dim OPSTK As Double = 0, OPSTK1 As Double = 0, Purchase As Double
        Dim SALES As Double = 0
        Dim EXPENCES As Double = 0, EXPENCES1 As Double = 0
        Dim INCOME As Double = 0, INCOME1 As Double = 0, penu As String
        Dim mCon As OleDbConnection = New OleDbConnection
        penu = String.Empty
        mCon.ConnectionString = connectionString
        mCon.Open()

        'OPENING STOCK CALCULATION
        For Each dRow As DataRow In myDtGroup.Select("ordno='C5'")
            ' The C5 balance is rebuilt from zero. For each C5 ledger only the myDTGlMonth row
            ' with the highest rough1 is used, and its debit plus credit is added. Example: two C5
            ' ledgers whose top rows are debit 500/credit 0 and debit 0/credit 200 give a balance
            ' of 700. This step must run before the routing loop, which reads this balance as
            ' closing stock.
            dRow("balance") = 0
            For Each dRow1 As DataRow In myDtLedger.Select("ordno='C5'")
                For Each dRowM As DataRow In myDTGlMonth.Select("code='" & dRow1("id") & "'", "rough1 desc")
                    dRow("balance") = Val(dRow("balance")) + Val(dRowM("debit")) + Val(dRowM("credit"))
                    ' Exit For leaves only the month loop, so the next ledger is still processed;
                    ' a ledger with no month rows adds nothing.
                    Exit For
                Next
            Next
        Next

        ' Sets the text of the status strip on the MDI parent; this line does nothing beyond
        ' setting that text.
        MainMdi.ssCommand.Text = " F3 - Balance Sheet" & ",   " & "F10 - Upto & Stock Update "
        'CLOSING STOCK BALANCE
        Dim vPer As Double, vPBalance As Double
        Dim vSbalance As Double, vSPER As Double
        Dim vGPBalance As Double, vGPPer As Double
        ' The ElseIf chain matches on the trimmed ordno, so each group row enters at most one
        ' branch. Unlisted codes add no line, and neither do J11, J3, J12 or J4 rows whose balance
        ' is zero. The ind cell written on every row is the key the grids are sorted on after the
        ' loop, so display order does not depend on table order.
        For Each dr1 As DataRow In myDtGroup.Rows
            If Trim(dr1("ordno")) = "C5" Then
                DGV_GP.Rows.Add()
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = "OPENING STOCK"
                ' An amount cell shows "-" for zero and otherwise the value formatted with
                ' setupmodule.currencyFormat; every amount cell below follows the same pattern.
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("opning")) = 0, "-", Format(Val(dr1("opning")), setupmodule.currencyFormat))
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "1"
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")
                ' Opening stock is read from the opning column, while closing stock below uses the
                ' balance recomputed at the start.
                OPSTK = dr1("opning")

                DGV_GL.Rows.Add()
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = "CLOSING STOCK"
                ' Closing stock goes on the credit grid with ind 2, so after sorting it sits below
                ' sales, which use ind 1.
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "2"
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")
                OPSTK1 = dr1("balance")

            ElseIf Trim(dr1("ordno")) = "J5" Then 'PURCHASE
                ' Purchases always go on the debit grid with ind 2, below opening stock at ind 1.
                DGV_GP.Rows.Add()
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = "PURCHASE A/c."
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")
                Purchase = dr1("balance")
            ElseIf Trim(dr1("ordno")) = "J6" Then 'SALES
                ' Sales head the credit grid with ind 1.
                DGV_GL.Rows.Add()
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = "SALES A/c."
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "1"
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")
                SALES = dr1("balance")
            ElseIf Trim(dr1("ordno")) = "J11" And Val(dr1("balance")) <> 0 Then 'EXPENCES (Direct)
                ' Direct expenses follow their balance side: a Dr balance goes on the debit grid
                ' and any other value on the credit grid. Either way, ind 3 places them after the
                ' stock, purchase and sales lines. The Val test in the ElseIf already excludes
                ' zero, so the "-" case cannot occur here.
                If Trim(dr1("baltype")) = "Dr" Then
                    DGV_GP.Rows.Add()
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = "EXPENCES (Direct)"
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "3"
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")

                Else
                    DGV_GL.Rows.Add()
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = "EXPENCES (Direct)"
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "3"
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")

                End If

                ' The side is kept in expdirtype so that the gross calculation after the loop puts
                ' EXPENCES on the same side the line was drawn on.
                EXPENCES = dr1("balance")
                expdirtype = dr1("baltype")
            ElseIf Trim(dr1("ordno")) = "J3" And Val(dr1("balance")) <> 0 Then 'INCOME (Direct)
                ' Direct income uses the same Dr routing, and ind 4 keeps it last on whichever
                ' trading grid it lands in.
                If Trim(dr1("baltype")) = "Dr" Then
                    DGV_GP.Rows.Add()
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = "INCOME (Direct)"
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "4"
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")
                Else
                    DGV_GL.Rows.Add()
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = "INCOME (Direct)"
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "4"
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")
                End If
                INCOME = dr1("balance")
                incomedirtype = dr1("baltype")

            ElseIf Trim(dr1("ordno")) = "J12" And Val(dr1("balance")) <> 0 Then 'EXPENCES (In-Direct)
                ' Indirect groups get a header row marked typ "Group", followed by one indented
                ' row per ledger marked typ "Led". For Led rows ledid holds the ledger id; for
                ' Group rows it holds the group code.
                If Trim(dr1("baltype")) = "Dr" Then
                    DGV_EX.Rows.Add()
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("name").Value = "EXPENCES (Indirect)"
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ind").Value = "1"
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("typ").Value = "Group"

                    ' Ledgers are taken from the same ordno. When TxtPrintBalanceOnly reads
                    ' exactly "YES", the filter also requires a nonzero balance. The rows come
                    ' back sorted by lname.
                    For Each dr2 As DataRow In myDtLedger.Select("ordno='" & dr1("ordno") & "'" & IIf(TxtPrintBalanceOnly.Text = "YES", " and balance<>0 ", ""), "lname")
                        DGV_EX.Rows.Add()
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("name").Value = Space(4) & dr2("lname")
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt2").Value = IIf(Val(dr2("balance")) = 0, "-", Format(Val(dr2("balance")), setupmodule.currencyFormat))
                        ' On the debit grid a Dr ledger has an empty sign cell and any other shows
                        ' "(-)". Cr ledgers also get red text and an italic sign, marking ledgers
                        ' that sit on the side opposite to the grid.
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt2sn").Value = IIf(dr2("baltype") = "Dr", "", "(-)")
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ordno").Value = dr2("ordno")
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ledid").Value = dr2("id")
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("typ").Value = "Led"
                        If dr2("baltype") = "Cr" Then
                            DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt2").Style.ForeColor = Color.Red
                            DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt2sn").Style.ForeColor = Color.Red
                            DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt2sn").Style.Font = New Font("Calibri", 10, FontStyle.Italic)
                        End If
                    Next
                Else
                    DGV_IN.Rows.Add()
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("name").Value = "EXPENCES (Indirect)"
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ind").Value = "1"
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("typ").Value = "Group"
                    For Each dr2 As DataRow In myDtLedger.Select("ordno='" & dr1("ordno") & "'" & IIf(TxtPrintBalanceOnly.Text = "YES", " and balance<>0 ", ""), "lname")
                        DGV_IN.Rows.Add()
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("name").Value = Space(4) & dr2("lname")
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt2").Value = IIf(Val(dr2("balance")) = 0, "-", Format(Val(dr2("balance")), setupmodule.currencyFormat))
                        ' The credit grid mirrors the rule: Cr ledgers are unsigned, and Dr
                        ' ledgers get "(-)" with the red styling.
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt2sn").Value = IIf(dr2("baltype") = "Cr", "", "(-)")
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ordno").Value = dr2("ordno")
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ledid").Value = dr2("id")
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("typ").Value = "Led"
                        If dr2("baltype") = "Dr" Then
                            DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt2").Style.ForeColor = Color.Red
                            DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt2sn").Style.ForeColor = Color.Red
                            DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt2sn").Style.Font = New Font("Calibri", 10, FontStyle.Italic)
                        End If
                    Next
                End If
                ' The balance and side are kept for the net section, which places EXPENCES1 by the
                ' untrimmed expindirtype.
                EXPENCES1 = dr1("balance")
                expindirtype = dr1("baltype")
            ElseIf Trim(dr1("ordno")) = "J4" And Val(dr1("balance")) <> 0 Then 'INCOME (InDirect)
                ' The layout matches the indirect expenses, but this header uses ind 2, as do all
                ' ledger rows of both groups. Sorting therefore only guarantees that the ind 1
                ' rows (the J12 header and OTHER EXPENCES) come first.
                If Trim(dr1("baltype")) = "Dr" Then
                    DGV_EX.Rows.Add()
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("name").Value = "INCOME (Indirect)"
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ind").Value = "2"
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")
                    DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("typ").Value = "Group"
                    For Each dr2 As DataRow In myDtLedger.Select("ordno='" & dr1("ordno") & "'" & IIf(TxtPrintBalanceOnly.Text = "YES", " and balance<>0 ", ""), "lname")
                        DGV_EX.Rows.Add()
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("name").Value = Space(4) & dr2("lname")
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt2").Value = IIf(Val(dr2("balance")) = 0, "-", Format(Val(dr2("balance")), setupmodule.currencyFormat))
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt2sn").Value = IIf(dr2("baltype") = "Dr", "", "(-)")
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ordno").Value = dr2("ordno")
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ledid").Value = dr2("id")
                        DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("typ").Value = "Led"
                        If dr2("baltype") = "Cr" Then
                            DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt2").Style.ForeColor = Color.Red
                            DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt2sn").Style.ForeColor = Color.Red
                            DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt2sn").Style.Font = New Font("Calibri", 10, FontStyle.Italic)
                        End If
                    Next
                Else
                    DGV_IN.Rows.Add()
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("name").Value = "INCOME (Indirect)"
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr1("balance")) = 0, "-", Format(Val(dr1("balance")), setupmodule.currencyFormat))
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ind").Value = "2"
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ordno").Value = dr1("ordno")
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ledid").Value = dr1("ordno")
                    DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("typ").Value = "Group"
                    For Each dr2 As DataRow In myDtLedger.Select("ordno='" & dr1("ordno") & "'" & IIf(TxtPrintBalanceOnly.Text = "YES", " and balance<>0 ", ""), "lname")
                        DGV_IN.Rows.Add()
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("name").Value = Space(4) & dr2("lname")
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt2").Value = IIf(Val(dr2("balance")) = 0, "-", Format(Val(dr2("balance")), setupmodule.currencyFormat))
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt2sn").Value = IIf(dr2("baltype") = "Cr", "", "(-)")
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ordno").Value = dr2("ordno")
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("ledid").Value = dr2("id")
                        DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("typ").Value = "Led"
                        If dr2("baltype") = "Dr" Then
                            DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt2").Style.ForeColor = Color.Red
                            DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt2sn").Style.ForeColor = Color.Red
                            DGV_IN.Rows(DGV_IN.Rows.Count - 1).Cells("amt2sn").Style.Font = New Font("Calibri", 10, FontStyle.Italic)
                        End If
                    Next
                End If
                INCOME1 = dr1("balance")
                incomeindirtype = dr1("baltype")
            End If
        Next

        ' P is the J1 group's balance minus the balances of every longer code starting with J1,
        ' such as J11 and J12. Example: J1 = 10000, J11 = 3000 and J12 = 5000 give P = 2000.
        ' Unlike the routing loop, ordno is not trimmed here, so Len counts any padding.
        Dim P As Double = 0
        For Each dr2 As DataRow In myDtGroup.Rows
            If Microsoft.VisualBasic.Left(dr2("ordno"), 2) = "J1" And Len(dr2("ordno")) = 2 Then
                P = P + Val(dr2("balance"))
            ElseIf Microsoft.VisualBasic.Left(dr2("ordno"), 2) = "J1" And Len(dr2("ordno")) > 2 Then
                P = P - Val(dr2("balance"))
            End If
        Next
        ' Rounding to two decimals turns floating-point residue such as 0.001 into 0. A line is
        ' drawn only when the remainder is positive, and the net section adds the same P to the
        ' debit side.
        P = Math.Round(P, 2)
        If P > 0 Then
            DGV_EX.Rows.Add()
            DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("name").Value = "OTHER EXPENCES"
            ' Unlike the other amount cells, this one holds the number itself rather than
            ' formatted text.
            DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("amt").Value = P
            DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ind").Value = "1"
            DGV_EX.Rows(DGV_EX.Rows.Count - 1).Cells("ordno").Value = "J1"

        End If
        ' Each grid is ordered by its ind cell. On the credit grid, for example, sales (1) come
        ' above closing stock (2), which comes above direct expenses (3) and direct income (4).
        DGV_GP.Sort(DGV_GP.Columns("ind"), System.ComponentModel.ListSortDirection.Ascending)
        DGV_GL.Sort(DGV_GL.Columns("ind"), System.ComponentModel.ListSortDirection.Ascending)
        DGV_EX.Sort(DGV_EX.Columns("ind"), System.ComponentModel.ListSortDirection.Ascending)
        DGV_IN.Sort(DGV_IN.Columns("ind"), System.ComponentModel.ListSortDirection.Ascending)

        'Calculate Direct Expences Ledger 
        If Trim(expdirtype) = "Dr" Then
            vPer = OPSTK + Purchase + EXPENCES
        Else
            vPer = OPSTK + Purchase
            vPBalance = EXPENCES
        End If

        ' If no J3 line was drawn, INCOME is 0 and only SALES and OPSTK1 change the credit total.
        If Trim(incomedirtype) = "Cr" Then
            vPBalance = vPBalance + SALES + OPSTK1 + INCOME
        Else
            vPBalance = vPBalance + SALES + OPSTK1
            vPer = vPer + INCOME
        End If
        ' vGPBalance is credit minus debit: a positive value is a gross profit and a negative one
        ' a gross loss. Example: 1000 opening + 5000 purchase + 500 Dr direct expenses = 6500
        ' debit; 8000 sales + 1500 closing = 9500 credit. That gives a profit of 3000, and 3000 /
        ' 8000 * 100 = 37.50%. With SALES at 0 the Double division gives Infinity or NaN instead
        ' of an error.
        vGPBalance = vPBalance - vPer
        vGPPer = (vGPBalance / SALES) * 100
        ' Both totals must match, so the gross amount is added to the smaller side. In the example
        ' the credit total is 9500 and the debit total is 6500 + 3000 = 9500.
        If vGPBalance < 0 Then
            lblGPtotal.Text = Format(vPer, setupmodule.currencyFormat)
            lblGLtotal.Text = Format(vPBalance + Math.Abs(vGPBalance), setupmodule.currencyFormat)
        Else
            lblGLtotal.Text = Format(vPBalance, setupmodule.currencyFormat)
            lblGPtotal.Text = Format(vPer + Math.Abs(vGPBalance), setupmodule.currencyFormat)
        End If

        ' On a loss, the percentage heading goes on the credit side and a "B/F" line on the debit
        ' side, both in red. On a profit the sides swap and the colour is green. Only the B/F
        ' labels are moved, to 28 pixels below the line panel of their side.
        If vGPBalance < 0 Then 'GROSS LOSS
            ' RGB builds an OLE colour integer, and ColorTranslator.FromOle turns it into a Color.
            lblGLhed.ForeColor = ColorTranslator.FromOle(RGB(200, 0, 0))
            lblGLhed.Text = "Gross Loss   " & Format(Math.Abs(vGPPer), "0.00") & "%"
            lblGLamt.ForeColor = ColorTranslator.FromOle(RGB(200, 0, 0))
            lblGLamt.Text = Format(Math.Abs(vGPBalance), setupmodule.currencyFormat)
            lblGPhed.ForeColor = ColorTranslator.FromOle(RGB(200, 0, 0))
            lblGPhed.Text = "Gross Loss B/F     "
            lblGPamt.ForeColor = ColorTranslator.FromOle(RGB(200, 0, 0))
            lblGPamt.Text = Format(Math.Abs(vGPBalance), setupmodule.currencyFormat)
            lblGPhed.Top = panelGPLine.Top + 28
            lblGPamt.Top = panelGPLine.Top + 28
        Else
            lblGPhed.ForeColor = ColorTranslator.FromOle(RGB(0, 150, 0))
            lblGPhed.Text = "Gross Profit " & Format(Math.Abs(vGPPer), "0.00") & "% "
            lblGPamt.ForeColor = ColorTranslator.FromOle(RGB(0, 150, 0))
            lblGPamt.Text = Format(Math.Abs(vGPBalance), setupmodule.currencyFormat)
            lblGLhed.ForeColor = ColorTranslator.FromOle(RGB(0, 150, 0))
            lblGLamt.ForeColor = ColorTranslator.FromOle(RGB(0, 150, 0))
            lblGLhed.Text = "Gross Profit B/F      "
            lblGLamt.Text = Format(Math.Abs(vGPBalance), setupmodule.currencyFormat)
            lblGLhed.Top = panelGLline.Top + 28
            lblGLamt.Top = panelGLline.Top + 28
        End If

        'Calculate Indirect Expences Ledger 
        vPBalance = 0 : vPer = 0
        ' The net section starts both sides again from zero. The indirect balances follow their
        ' side, P always goes on the debit side, and the gross result carries over: a loss to the
        ' debit side, a profit to the credit side.
        If expindirtype = "Dr" Then
            vPer = EXPENCES1
        Else
            vPBalance = EXPENCES1
        End If
        If P > 0 Then
            vPer = vPer + P
        End If

        If incomeindirtype = "Cr" Then
            vPBalance = vPBalance + INCOME1
        Else
            vPer = vPer + INCOME1
        End If
        If vGPBalance < 0 Then
            vPer = vPer + Math.Abs(vGPBalance)
        Else
            vPBalance = vPBalance + Math.Abs(vGPBalance)
        End If
        ' Continuing the example with a gross profit of 3000, Dr indirect expenses of 1200, P =
        ' 300 and Cr indirect income of 200: debit is 1500 and credit 3200. That is a net profit
        ' of 1700, and 1700 / 8000 * 100 = 21.25%, so the percentage is again relative to SALES.
        vSbalance = vPBalance - vPer
        vSPER = (vSbalance / SALES) * 100
        ' The totals are balanced the same way as the gross totals, by adding the net amount to
        ' the smaller side.
        If vSbalance < 0 Then
            lblDrTotal.Text = Format(vPer, setupmodule.currencyFormat)
            lblCrTotal.Text = Format(vPBalance + Math.Abs(vSbalance), setupmodule.currencyFormat)
        Else
            lblCrTotal.Text = Format(vPBalance, setupmodule.currencyFormat)
            lblDrTotal.Text = Format(vPer + Math.Abs(vSbalance), setupmodule.currencyFormat)
        End If

        If vSbalance < 0 Then 'NET LOSS
            ' The sign was already used to choose this branch, so the amount is shown without it.
            vSbalance = Math.Abs(vSbalance)
            lblNLhed.ForeColor = ColorTranslator.FromOle(RGB(200, 0, 0))
            lblNLamt.ForeColor = ColorTranslator.FromOle(RGB(200, 0, 0))
            lblNLhed.Text = "Net Loss " & Format(Math.Abs(vSPER), "0.00") & "%"
            lblNLamt.Text = Format(vSbalance, setupmodule.currencyFormat)
            ' Only the opposite pair of labels is hidden here; the pair being filled keeps
            ' whatever visibility it already had.
            lblNPhed.Visible = False
            lblNPamt.Visible = False
            lblNPhed.Text = String.Empty
        Else
            vSbalance = Math.Abs(vSbalance)
            lblNPhed.ForeColor = ColorTranslator.FromOle(RGB(0, 150, 0))
            lblNPamt.ForeColor = ColorTranslator.FromOle(RGB(0, 150, 0))
            lblNPhed.Text = "Net Profit " & Format(vSPER, "0.00") & "%"
            lblNPamt.Text = Format(vSbalance, setupmodule.currencyFormat)
            lblNLhed.Visible = False
            lblNLamt.Visible = False
            lblNLhed.Text = String.Empty

        End If

        'SELECT Grid On Form Load
        If DGV_GP.Rows.Count > 0 Then
            ' Focus goes to the first grid that has rows, checked in the order DGV_GP, DGV_GL,
            ' DGV_EX, DGV_IN. Each empty grid passed over is hidden, while empty grids after the
            ' chosen one stay visible.
            DGV_GP.CurrentCell = DGV_GP.Rows(0).Cells("name")
            DGV_GP.Focus()
        Else
            DGV_GP.Visible = False
            If DGV_GL.Rows.Count > 0 Then
                DGV_GL.CurrentCell = DGV_GL.Rows(0).Cells("name")
                DGV_GL.Focus()
            Else
                DGV_GL.Visible = False
                If DGV_EX.Rows.Count > 0 Then
                    DGV_EX.CurrentCell = DGV_EX.Rows(0).Cells("name")
                    DGV_EX.Focus()
                Else
                    DGV_EX.Visible = False
                    If DGV_IN.Rows.Count > 0 Then
                        ' For DGV_IN only focus is set; no current cell is chosen.
                        DGV_IN.Focus()
                    End If
                End If
            End If
        End If
        mCon.Close()
    End Sub
End Class
