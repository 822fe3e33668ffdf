' Computes the bill for one optical job with a right lens (R), a left lens (L) and a frame (F). It
' also loads a doctor record into the form and deletes or cancels a saved voucher. Job_Calculation
' resets form-level fields, works out each line's discount, tax and final rate, and writes
' txtGrossTotal and txtTaxAmo. Timer1_Tick reads those boxes back on every tick to fill in net
' amount, round-off, advance and due, so totals shown lag the calculation by at most one tick.
' Delete_Job and Cancel_Job act on tables mdis and dis by voucher number; one removes the rows,
' the other only marks them.
Imports System.Data.OleDb
Imports System.Math

Partial Friend Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When auto is True the row with dID=1 is loaded; otherwise the row whose ID equals the
    ''' current myDoctCode. Any exception is swallowed, so a failed query or missing column leaves
    ''' the doctor fields as they were, and no matching row changes nothing.
    ''' </summary>
    Public Sub myDoctor_LoadinTransactio(auto As Boolean)
        Try
            Using con = New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            Dim cmd = New OleDbCommand
            cmd.Connection = con
            If auto Then
                cmd.CommandText = "select * from dname where dID=1"
            Else
                cmd.CommandText = "select * from dname where ID=?"
                ' OleDb parameters are positional, so the name "?" only fills the single
                ' placeholder in the query text.
                cmd.Parameters.AddWithValue("?", myDoctCode)
            End If
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim ds As DataTable = New DataTable
            da.Fill(ds)
            con.Close()
            If ds.Rows.Count > 0 Then
                ' Appending String.Empty turns a DBNull column into an empty string before Val, so
                ' a null id becomes 0 instead of throwing.
                myDoctCode = Val(ds.Rows(0)("id") & String.Empty)
                Me.txtDoctName.Text = ds.Rows(0)("dname") & String.Empty
                txtAddDoct.Text = ds.Rows(0)("city") & String.Empty
            End If
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each of the three lines goes through the same steps: back out tax from an inclusive rate,
    ''' take the discount, compute tax, derive a final rate, then add it to the taxable, taxpaid or
    ''' exempted sum. Because the discount and GST amounts live in shared fields, callers can read
    ''' them after this method returns.
    ''' </summary>
    Public Sub Job_Calculation()
        subTotalForDiscount = 0
        Dim itemUnitPriceR As Double = 0
        Dim itemUnitPriceL As Double = 0
        Dim itemFrampriceforTax As Double = 0
        Dim itemUnitPriceForTaxR As Double = 0
        Dim itemUnitPriceForTaxL As Double = 0
        Dim frameUnitPriceForTax As Double = 0
        Dim frameTax As Double = 0
        Dim TaxR As Double = 0
        Dim TaxL As Double = 0
        Dim itemfinalrateR As Double = 0
        Dim itemfinalrateL As Double = 0
        Dim frameTaxF As Double = 0
        itemDisAmoR = 0
        itemDisAmoL = 0
        frameDisAmo = 0
        txtGrossTotal.Text = "0.00"
        ' With no party name the address labels are blanked so details of an earlier party are not
        ' left on screen.
        If txtPartyName.Text.Length = 0 Then
            lblAddress.Text = ""
            lblAddress1.Text = ""
            lblCity.Text = ""
            lblMobile.Text = ""
        End If
        myTaxable = 0
        myTaxpaid = 0
        myExempted = 0
        ' Line amounts are qty × rate shown with two decimals regardless of Setting.Deci; the
        ' final rates later read these labels back with Val, so they carry at most two decimals.
        lblR_amount.Text = Format(Val(txtR_qty.Text) * Val(txtR_rate.Text), "0.00")
        lblL_amount.Text = Format(Val(txtL_qty.Text) * Val(txtL_rate.Text), "0.00")
        lblF_amount.Text = Format(Val(txtF_rate.Text) * Val(txtF_qty.Text), "0.00")
        itemUnitPriceR = Val(txtR_rate.Text)
        itemUnitPriceL = Val(txtL_rate.Text)
        ' The GST item settings are copied into the fields used below only from the GST start
        ' date onward, and only when GST is switched on. Before that, the values already in
        ' those fields are used. The dates are parsed only when GST is on; an entry date that
        ' does not parse then throws here and ends the calculation.
        If Setting.GstApply = "Y" AndAlso Convert.ToDateTime(txtEntryDate.Text) >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
            myItemR_TaxIE = gstInExR
            myItemL_TaxIE = gstInExL
            itemFrametaxie = gstInExF
            myItemR_Taxt = gstTypeR
            myItemL_Taxt = gstTypeL
            itemFrametaxt = gstTypeF
        End If
        ' An inclusive rate is reduced to its pre-tax price: rate 112 with myItemR_Tax 12 gives
        ' 112×12/112 = 12 of tax, so 100.
        If myItemR_TaxIE = "Inclusive S/R" Then
            itemUnitPriceForTaxR = Round(Val(txtR_rate.Text) - Round(Val(txtR_rate.Text) * myItemR_Tax / (100 + myItemR_Tax), Setting.Deci), Setting.Deci)
        Else
            itemUnitPriceForTaxR = Val(txtR_rate.Text)
        End If
        If myItemL_TaxIE = "Inclusive S/R" Then
            itemUnitPriceForTaxL = Round(Val(txtL_rate.Text) - Round(Val(txtL_rate.Text) * myItemL_Tax / (100 + myItemL_Tax), Setting.Deci), Setting.Deci)
        Else
            itemUnitPriceForTaxL = Val(txtL_rate.Text)
        End If

        If itemFrametaxie = "Inclusive S/R" Then
            frameUnitPriceForTax = Round(Val(txtF_rate.Text) - Round(Val(txtF_rate.Text) * CDbl(itemFrametax) / (100 + CDbl(itemFrametax)), Setting.Deci), Setting.Deci)
        Else
            frameUnitPriceForTax = Val(txtF_rate.Text)
        End If
        '''''''''''''''frameprice
        If itemFrametaxie = "Inclusive S/R" Then
            itemFrampriceforTax = Round(Val(txtF_rate.Text) - Round(Val(txtF_rate.Text) * CDbl(itemFrametax) / (100 + CDbl(itemFrametax)), Setting.Deci), Setting.Deci)
        Else
            itemFrampriceforTax = Val(txtF_rate.Text)
        End If
        ' With DiscAfter "B" the discount is taken on pre-tax prices; otherwise R and L use the
        ' entered rate while the frame still uses its pre-tax price. Example: rate 112, qty 1, 12%
        ' inclusive, 10% discount gives 10.00 under "B" and 11.20 otherwise.
        If Setting.DiscAfter = "B" Then
            ' A zero, blank or negative percentage sets every discount to zero; the subtotal is
            ' built the same way in both branches.
            If Val(txtDisPer.Text) > 0 Then
                itemDisAmoR = Round(itemUnitPriceForTaxR * Val(txtR_qty.Text) * Val(txtDisPer.Text) / 100, Setting.Deci)
                itemDisAmoL = Round(itemUnitPriceForTaxL * Val(txtL_qty.Text) * Val(txtDisPer.Text) / 100, Setting.Deci)
                frameDisAmo = Round(frameUnitPriceForTax * Val(txtF_qty.Text) * Val(txtDisPer.Text) / 100, Setting.Deci)
                subTotalForDiscount = Round((itemUnitPriceForTaxR * Val(txtR_qty.Text)) + (itemUnitPriceForTaxL * Val(txtL_qty.Text)) + (frameUnitPriceForTax * Val(txtF_qty.Text)), Setting.Deci)
            Else
                itemDisAmoR = 0
                itemDisAmoL = 0
                frameDisAmo = 0
                subTotalForDiscount = Round((itemUnitPriceForTaxR * Val(txtR_qty.Text)) + (itemUnitPriceForTaxL * Val(txtL_qty.Text)) + (frameUnitPriceForTax * Val(txtF_qty.Text)), Setting.Deci)
            End If
        Else
            If Val(txtDisPer.Text) > 0 Then
                itemDisAmoR = Round(itemUnitPriceR * Val(txtR_qty.Text) * Val(txtDisPer.Text) / 100, Setting.Deci)
                itemDisAmoL = Round(itemUnitPriceL * Val(txtL_qty.Text) * Val(txtDisPer.Text) / 100, Setting.Deci)
                frameDisAmo = Round(itemFrampriceforTax * Val(txtF_qty.Text) * Val(txtDisPer.Text) / 100, Setting.Deci)
                subTotalForDiscount = Round((itemUnitPriceR * Val(txtR_qty.Text)) + (itemUnitPriceL * Val(txtL_qty.Text)) + (itemFrampriceforTax * Val(txtF_qty.Text)), Setting.Deci)
            Else
                itemDisAmoR = 0
                itemDisAmoL = 0
                frameDisAmo = 0
                subTotalForDiscount = Round((itemUnitPriceR * Val(txtR_qty.Text)) + (itemUnitPriceL * Val(txtL_qty.Text)) + (itemFrampriceforTax * Val(txtF_qty.Text)), Setting.Deci)
            End If
        End If
        '----------------------------------comp-------------------
        If Setting.GstApply = "Y" AndAlso Convert.ToDateTime(txtEntryDate.Text) >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
            ' Under the composition setting no SGST or CGST is computed, and each final rate is
            ' just the displayed line amount.
            If Setting.GSTcompositionSystem = "Y" Then
                SgstAmoR = 0
                CgstAmoR = 0
                itemfinalrateR = Round(Val(lblR_amount.Text), Setting.Deci)
                TaxR = 0
                SgstAmoL = 0
                CgstAmoL = 0
                itemfinalrateL = Round(Val(lblL_amount.Text), Setting.Deci)
                TaxL = 0
                SgstAmoF = 0
                CgstAmoF = 0
                frameTaxF = Round(Val(lblF_amount.Text), Setting.Deci)
                frameTax = 0
            Else
                ' Inclusive lines under "B" apply each GST rate to the pre-tax price less
                ' discount. Otherwise the combined tax is first backed out of the discounted
                ' inclusive amount and each rate applied to the rest: 112 with SGST 6 and CGST 6
                ' gives 12 backed out, then 6 and 6.
                If myItemR_TaxIE = "Inclusive S/R" Then
                    If Setting.DiscAfter = "B" Then
                        ' GST parts round half away from zero, unlike the other Round calls here,
                        ' which use the default round-half-to-even.
                        SgstAmoR = Round((itemUnitPriceForTaxR * Val(txtR_qty.Text) - itemDisAmoR) * SgstR / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        CgstAmoR = Round((itemUnitPriceForTaxR * Val(txtR_qty.Text) - itemDisAmoR) * CgstR / 100, Setting.Deci, MidpointRounding.AwayFromZero)

                    Else
                        Dim IgstAmoR As Double = Round((itemUnitPriceR * Val(txtR_qty.Text) - itemDisAmoR) * (SgstR + CgstR) / (100 + (SgstR + CgstR)), Setting.Deci, MidpointRounding.AwayFromZero)
                        SgstAmoR = Round((itemUnitPriceR * Val(txtR_qty.Text) - itemDisAmoR - IgstAmoR) * SgstR / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        CgstAmoR = Round((itemUnitPriceR * Val(txtR_qty.Text) - itemDisAmoR - IgstAmoR) * CgstR / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    End If
                    ' For an inclusive line the final rate is the line amount less both GST parts,
                    ' so it is tax-exclusive; an exclusive line keeps its full amount and its tax
                    ' is added only through txtTaxAmo.
                    itemfinalrateR = Round(Val(lblR_amount.Text) - SgstAmoR - CgstAmoR, Setting.Deci)
                    TaxR = 0
                Else
                    SgstAmoR = Round((itemUnitPriceForTaxR * Val(txtR_qty.Text) - itemDisAmoR) * SgstR / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    CgstAmoR = Round((itemUnitPriceForTaxR * Val(txtR_qty.Text) - itemDisAmoR) * CgstR / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    itemfinalrateR = Round(Val(lblR_amount.Text), Setting.Deci)
                    TaxR = 0
                End If
                If myItemL_TaxIE = "Inclusive S/R" Then
                    If Setting.DiscAfter = "B" Then
                        SgstAmoL = Round((itemUnitPriceForTaxL * Val(txtL_qty.Text) - itemDisAmoL) * SgstL / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        CgstAmoL = Round((itemUnitPriceForTaxL * Val(txtL_qty.Text) - itemDisAmoL) * CgstL / 100, Setting.Deci, MidpointRounding.AwayFromZero)

                    Else
                        Dim IgstAmoL As Double = Round((itemUnitPriceL * Val(txtL_qty.Text) - itemDisAmoL) * (SgstL + CgstL) / (100 + (SgstL + CgstL)), Setting.Deci, MidpointRounding.AwayFromZero)
                        SgstAmoL = Round((itemUnitPriceL * Val(txtL_qty.Text) - itemDisAmoL - IgstAmoL) * SgstL / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        CgstAmoL = Round((itemUnitPriceL * Val(txtL_qty.Text) - itemDisAmoL - IgstAmoL) * CgstL / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    End If
                    itemfinalrateL = Round(Val(lblL_amount.Text) - SgstAmoL - CgstAmoL, Setting.Deci)

                Else
                    SgstAmoL = Round((itemUnitPriceForTaxL * Val(txtL_qty.Text) - itemDisAmoL) * SgstL / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    CgstAmoL = Round((itemUnitPriceForTaxL * Val(txtL_qty.Text) - itemDisAmoL) * CgstL / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    itemfinalrateL = Round(Val(lblL_amount.Text), Setting.Deci)
                    TaxL = 0
                End If
                If itemFrametaxie = "Inclusive S/R" Then
                    If Setting.DiscAfter = "B" Then
                        SgstAmoF = Round((frameUnitPriceForTax * Val(txtF_qty.Text) - frameDisAmo) * SgstF / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        CgstAmoF = Round((frameUnitPriceForTax * Val(txtF_qty.Text) - frameDisAmo) * CgstF / 100, Setting.Deci, MidpointRounding.AwayFromZero)

                    Else
                        Dim IgstAmoF As Double = Round((itemFrampriceforTax * Val(txtF_qty.Text) - frameDisAmo) * (SgstF + CgstF) / (100 + (SgstF + CgstF)), Setting.Deci, MidpointRounding.AwayFromZero)
                        SgstAmoF = Round((itemFrampriceforTax * Val(txtF_qty.Text) - frameDisAmo - IgstAmoF) * SgstF / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                        CgstAmoF = Round((itemFrampriceforTax * Val(txtF_qty.Text) - frameDisAmo - IgstAmoF) * CgstF / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    End If
                    frameTax = 0
                    frameTaxF = Round(Val(lblF_amount.Text) - SgstAmoF - CgstAmoF, Setting.Deci)


                Else
                    SgstAmoF = Round((frameUnitPriceForTax * Val(txtF_qty.Text) - frameDisAmo) * SgstF / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    CgstAmoF = Round((frameUnitPriceForTax * Val(txtF_qty.Text) - frameDisAmo) * CgstF / 100, Setting.Deci, MidpointRounding.AwayFromZero)
                    frameTax = 0
                    frameTaxF = Round(Val(lblF_amount.Text), Setting.Deci)
                End If
            End If
            ' The R line assigns while L and F add, so R must be handled first for the sums to
            ' start from this call's values. A type matching none of the three strings leaves that
            ' line out of every sum.
            If gstTypeR = "Taxable" Then
                myTaxable = itemfinalrateR - itemDisAmoR
            ElseIf gstTypeR = "Taxpaid" Then
                myTaxpaid = itemfinalrateR - itemDisAmoR
            ElseIf gstTypeR = "Exempted" Then
                myExempted = itemfinalrateR - itemDisAmoR
            End If
            If gstTypeL = "Taxable" Then
                myTaxable = (myTaxable) + itemfinalrateL - itemDisAmoL
            ElseIf gstTypeL = "Taxpaid" Then
                myTaxpaid = (myTaxpaid) + itemfinalrateL - itemDisAmoL
            ElseIf gstTypeL = "Exempted" Then
                myExempted = (myExempted) + itemfinalrateL - itemDisAmoL
            End If
            If gstTypeF = "Taxable" Then
                myTaxable = myTaxable + frameTaxF - frameDisAmo
            ElseIf gstTypeF = "Taxpaid" Then
                myTaxpaid = myTaxpaid + frameTaxF - frameDisAmo
            ElseIf gstTypeF = "Exempted" Then
                myExempted = myExempted + frameTaxF - frameDisAmo
            End If
            ' For inclusive lines the gross already excludes tax, so adding txtTaxAmo in
            ' Timer1_Tick rebuilds roughly the entered amount; for exclusive lines tax lands on
            ' top.
            txtGrossTotal.Text = Format(itemfinalrateR + itemfinalrateL + frameTaxF, "0." & New String("0"c, Setting.Deci))
            ' The tax total is always shown with two decimals, whatever Setting.Deci is.
            txtTaxAmo.Text = Format(SgstAmoR + CgstAmoR + SgstAmoL + CgstAmoL + SgstAmoF + CgstAmoF, "0.00")
        Else
            ' Without GST a single rate per line is used. The inclusive formulas mirror the GST
            ' path, but as one tax amount instead of two parts.
            If myItemR_TaxIE = "Inclusive S/R" Then
                If Setting.DiscAfter = "B" Then
                    TaxR = Round((itemUnitPriceForTaxR * Val(txtR_qty.Text) - itemDisAmoR) * myItemR_Tax / 100, Setting.Deci)
                Else
                    ' Example: rate 112, qty 1, rate 12, no discount gives TaxR = 112×12/112 = 12
                    ' and final rate 100.
                    TaxR = Round((itemUnitPriceR * Val(txtR_qty.Text) - itemDisAmoR) * myItemR_Tax / (100 + myItemR_Tax), Setting.Deci)
                End If
                itemfinalrateR = Round(Val(lblR_amount.Text) - TaxR, Setting.Deci)

            Else
                TaxR = Round((itemUnitPriceForTaxR * Val(txtR_qty.Text) - itemDisAmoR) * myItemR_Tax / 100, Setting.Deci)
                itemfinalrateR = Round(Val(lblR_amount.Text), Setting.Deci)
            End If
            If myItemL_TaxIE = "Inclusive S/R" Then
                If Setting.DiscAfter = "B" Then
                    TaxL = Round((itemUnitPriceForTaxL * Val(txtL_qty.Text) - itemDisAmoL) * myItemL_Tax / 100, Setting.Deci)
                Else
                    TaxL = Round((itemUnitPriceL * Val(txtL_qty.Text) - itemDisAmoL) * myItemL_Tax / (100 + myItemL_Tax), Setting.Deci)
                End If
                itemfinalrateL = Round(Val(lblL_amount.Text) - TaxL, Setting.Deci)
            Else
                TaxL = Round((itemUnitPriceForTaxL * Val(txtL_qty.Text) - itemDisAmoL) * myItemL_Tax / 100, Setting.Deci)
                itemfinalrateL = Round(Val(lblL_amount.Text), Setting.Deci)
            End If
            If itemFrametaxie = "Inclusive S/R" Then
                If Setting.DiscAfter = "B" Then
                    frameTax = Round((frameUnitPriceForTax * Val(txtF_qty.Text) - frameDisAmo) * CDbl(itemFrametax) / 100, Setting.Deci)
                Else
                    frameTax = Round((itemFrampriceforTax * Val(txtF_qty.Text) - frameDisAmo) * CDbl(itemFrametax) / (100 + CDbl(itemFrametax)), Setting.Deci)
                End If
                frameTaxF = Round(Val(lblF_amount.Text) - frameTax, Setting.Deci)
            Else
                frameTax = Round((frameUnitPriceForTax * Val(txtF_qty.Text) - frameDisAmo) * CDbl(itemFrametax) / 100, Setting.Deci)
                frameTaxF = Round(Val(lblF_amount.Text), Setting.Deci)
            End If
            ' These sums use myItemR_Taxt and its siblings, which are copied from the GST types
            ' only on the GST path, so here they keep whatever values those fields already held.
            If myItemR_Taxt = "Taxable" Then
                myTaxable = itemfinalrateR - itemDisAmoR
            ElseIf myItemR_Taxt = "Taxpaid" Then
                myTaxpaid = itemfinalrateR - itemDisAmoR
            ElseIf myItemR_Taxt = "Exempted" Then
                myExempted = itemfinalrateR - itemDisAmoR
            End If
            If myItemL_Taxt = "Taxable" Then
                myTaxable = (myTaxable) + itemfinalrateL - itemDisAmoL
            ElseIf myItemL_Taxt = "Taxpaid" Then
                myTaxpaid = (myTaxpaid) + itemfinalrateL - itemDisAmoL
            ElseIf myItemL_Taxt = "Exempted" Then
                myExempted = (myExempted) + itemfinalrateL - itemDisAmoL
            End If
            If itemFrametaxt = "Taxable" Then
                myTaxable = myTaxable + frameTaxF - frameDisAmo
            ElseIf itemFrametaxt = "Taxpaid" Then
                myTaxpaid = myTaxpaid + frameTaxF - frameDisAmo
            ElseIf itemFrametaxt = "Exempted" Then
                myExempted = myExempted + frameTaxF - frameDisAmo
            End If
            txtGrossTotal.Text = Format(itemfinalrateR + itemfinalrateL + frameTaxF, "0." & New String("0"c, Setting.Deci))
            txtTaxAmo.Text = Format(frameTax + TaxR + TaxL, "0.00")
        End If

    End Sub

    ''' <summary>
    ''' On Error Resume Next skips any failing statement and carries on, so one bad box does not
    ''' stop the rest from updating.
    ''' </summary>
    Public Sub Timer1_Tick(eventSender As Object, eventArgs As EventArgs) Handles Timer1.Tick
        On Error Resume Next
        ' Net is gross less txtDisAmo plus tax, then rounded to a whole number. Gross 100,
        ' discount 10, tax 10.8 gives 100.8, net 101 and round-off 0.20. Round uses half-to-even,
        ' so 100.5 becomes 100 and 101.5 becomes 102.
        Dim anFloat As Double = Round(Val(txtGrossTotal.Text) - Val(txtDisAmo.Text) + Val(txtTaxAmo.Text), Setting.Deci)
        txtNetAmo.Text = Format(Round(anFloat, 0), "0." & New String("0"c, Setting.Deci))
        lblRound.Text = Format(Round(anFloat, 0) - anFloat, "0.00")
        ''''''''''''''' payment
        If txtStatus.Text = "CASH" Then
            txtAdvance.Text = Format(Val(txtNetAmo.Text), "0.00")
        ElseIf txtStatus.Text = "CREDIT" Then
            txtAdvance.Text = "0.00"
        End If
        txtDueAmount.Text = Format(Val(txtNetAmo.Text) - Val(txtAdvance.Text), "0.00")
    End Sub

    ''' <summary>
    ''' Rows in mdis and then dis that share the voucher number are removed, each by its own
    ''' statement on one connection. Exceptions are not caught here, so if the second delete throws,
    ''' the first has already taken effect and the error reaches the caller.
    ''' </summary>
    Public Sub Delete_Job(vch As Double, chl As String)
        Using cn As OleDbConnection = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "delete from mdis where voucher=?"
        cmd.Parameters.AddWithValue("?", vch)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "delete from dis where voucher=?"
        cmd.Parameters.AddWithValue("?", vch)
        cmd.ExecuteNonQuery()
        cn.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The rows are kept but marked: mdis gets canc='Y' and every dis row for the voucher gets
    ''' mfritem='CANCEL'. As with Delete_Job, the two updates are separate statements and exceptions
    ''' reach the caller.
    ''' </summary>
    Public Sub Cancel_Job(vch As Double, chl As String)
        Using cn As OleDbConnection = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "update mdis set canc='Y' where voucher=?"
        cmd.Parameters.AddWithValue("?", vch)
        cmd.ExecuteNonQuery()
        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "update dis SET mfritem='CANCEL' where voucher=?"
        cmd.Parameters.AddWithValue("?", vch)
        cmd.ExecuteNonQuery()
        cn.Close()
        End Using
    End Sub

End Class
