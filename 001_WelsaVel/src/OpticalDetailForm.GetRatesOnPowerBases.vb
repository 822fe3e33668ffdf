Partial Class OpticalDetailForm
    ''' <summary>
    ''' Prices the lens of eye "R" or "L" by its total power |sph| + |cyl|: up to 1 RateA, up to 2
    ''' RateB ... up to 9 RateI, above that the M.R.P. (the bands of OpticalToolCalcForm), and
    ''' puts the rate and the amount on the form.
    ''' </summary>
    Private Sub GetRatesOnPowerBases(ByVal eye As String)
        If eye <> "R" And eye <> "L" Then Exit Sub
        Dim rates() As Double
        Dim TotalPower As Double
        If eye = "R" Then
            TotalPower = Math.Abs(Val(txtR_sph.Text)) + Math.Abs(Val(txtR_cyl.Text))
            rates = {myItemR_RateA, myItemR_RateB, myItemR_RateC, myItemR_RateD, myItemR_RateE, myItemR_RateF, myItemR_RateG, myItemR_RateH, myItemR_RateI, myItemR_Mrp}
        Else
            TotalPower = Math.Abs(Val(txtL_sph.Text)) + Math.Abs(Val(txtL_cyl.Text))
            rates = {myItemL_RateA, myItemL_RateB, myItemL_RateC, myItemL_RateD, myItemL_RateE, myItemL_RateF, myItemL_RateG, myItemL_RateH, myItemL_RateI, myItemL_Mrp}
        End If
        Dim band As Integer = Math.Min(9, Math.Max(0, CInt(Math.Ceiling(TotalPower)) - 1))
        If eye = "R" Then
            txtR_rate.Text = Format(rates(band), "0.00")
            lblR_amount.Text = Format(Val(txtR_qty.Text) * rates(band), "0.00")
        Else
            txtL_rate.Text = Format(rates(band), "0.00")
            lblL_amount.Text = Format(Val(txtL_qty.Text) * rates(band), "0.00")
        End If
    End Sub
End Class
