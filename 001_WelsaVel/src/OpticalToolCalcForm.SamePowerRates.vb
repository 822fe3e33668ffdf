' Flags a lens prescription that was already entered recently for the same party, and picks a
' per-eye selling rate from the lens power. FindSamePower builds its query from form fields and
' the right-eye power boxes. It leaves its result in myRemark3, myRemark4 and lblDuplicate.
' GetRatesOnPowerBases copies one of the preloaded rate fields into myItemR_SRate or
' myItemL_SRate, so those rate fields must be filled before it is called.
Imports System.Data.OleDb
Imports MaterialSkin
Imports CaldaTro

Partial Public Class OpticalToolCalcForm
    Inherits System.Windows.Forms.Form

    Public Delegate Sub TextChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub FindSamePower()
        Dim vConnection As New OleDbConnection
        vConnection.ConnectionString = connectionString
        vConnection.Open()
        Try

        Dim vCommand As OleDbCommand = New OleDbCommand

        ' The IN list holds 0 plus both eyes' item codes, so a record for either lens, or one with
        ' code 0, counts as a match.
        Dim myItemCodes As String = "0," & myItemR_Code & "," & myItemL_Code
        ' Start of the look-back window: the entry date minus the configured day count. For
        ' example, a setting of 30 gives 30 days before the entry. Val of non-numeric text gives
        ' 0, which leaves only the entry date onward.
        Dim myDate As DateTime = DateAdd(DateInterval.Day, Val(Setting.FindSamePowerWithinDays) * (-1), Convert.ToDateTime(txtEntryDate.Text))

        vCommand = New OleDbCommand
        vCommand.Connection = vConnection
        vCommand.CommandText = "select vcn,date from dis where codep=? and code in(" & myItemCodes & ") and sph=? and cyl=? and axis=? and addd=? and (misc1=1 or misc1=2) and date>=? and voucher<>" & Me.MyVoucherNo & " ORDER by date desc"
        ' OleDb binds ? placeholders by position, not by name, so these additions must stay in the
        ' order their ? marks appear in the SQL. Only the right-eye power is compared.
        vCommand.Parameters.AddWithValue("@codep", Me.myPartyCode)
        vCommand.Parameters.AddWithValue("@sph", Trim(Me.txtR_sph.Text))
        vCommand.Parameters.AddWithValue("@cyl", Trim(Me.txtR_cyl.Text))
        vCommand.Parameters.AddWithValue("@axis", Trim(Me.txtR_axis.Text))
        vCommand.Parameters.AddWithValue("@addd", Trim(Me.txtR_add.Text))
        vCommand.Parameters.AddWithValue("@date", myDate)

        Dim dt As New DataTable
        Dim da As New OleDbDataAdapter(vCommand)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            ' Rows come newest first, so only the most recent earlier record is reported.
            myRemark3 = "Date " & Format(Convert.ToDateTime(dt.Rows(0)("date")), "dd MMM, yyyy") & " and NO. " & dt.Rows(0)("vcn")
            myRemark4 = "Duplicate"

            lblDuplicate.Text = myRemark4 & " " & myRemark3
        Else
            ' Clearing on no match stops a previous call's result from lingering on the form.
            myRemark3 = String.Empty
            myRemark4 = String.Empty
            lblDuplicate.Text = String.Empty
        End If

        Finally
        ' Runs even when the query throws, so the connection is always closed.
        vConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only "R" and "L" are handled, case-sensitive; any other value does nothing. The band's
    ''' rate becomes the eye's rate, myItemR_SRate or myItemL_SRate.
    ''' </summary>
    Private Sub GetRatesOnPowerBases(ByVal eye As String)
        If eye = "R" Then
            ' Example: sph -2.50 and cyl -0.75 give 3.25, which falls in the band up to 4 and
            ' takes RateD. Each bound is inclusive, so exactly 2 takes RateB. Non-numeric text
            ' reads as 0, and any total above 9 takes the Mrp field.
            Dim TotalPower As Double = Math.Abs(Val(Me.txtR_sph.Text)) + Math.Abs(Val(Me.txtR_cyl.Text))
            If TotalPower <= 1 Then
                Me.myItemR_SRate = Me.myItemR_RateA
            ElseIf TotalPower <= 2 Then
                Me.myItemR_SRate = Me.myItemR_RateB
            ElseIf TotalPower <= 3 Then
                Me.myItemR_SRate = Me.myItemR_RateC
            ElseIf TotalPower <= 4 Then
                Me.myItemR_SRate = Me.myItemR_RateD
            ElseIf TotalPower <= 5 Then
                Me.myItemR_SRate = Me.myItemR_RateE
            ElseIf TotalPower <= 6 Then
                Me.myItemR_SRate = Me.myItemR_RateF
            ElseIf TotalPower <= 7 Then
                Me.myItemR_SRate = Me.myItemR_RateG
            ElseIf TotalPower <= 8 Then
                Me.myItemR_SRate = Me.myItemR_RateH
            ElseIf TotalPower <= 9 Then
                Me.myItemR_SRate = Me.myItemR_RateI
            Else
                Me.myItemR_SRate = Me.myItemR_Mrp
            End If

        ElseIf eye = "L" Then
            Dim TotalPower As Double = Math.Abs(Val(Me.txtL_sph.Text)) + Math.Abs(Val(Me.txtL_cyl.Text))
            If TotalPower <= 1 Then
                Me.myItemL_SRate = Me.myItemL_RateA
            ElseIf TotalPower <= 2 Then
                Me.myItemL_SRate = Me.myItemL_RateB
            ElseIf TotalPower <= 3 Then
                Me.myItemL_SRate = Me.myItemL_RateC
            ElseIf TotalPower <= 4 Then
                Me.myItemL_SRate = Me.myItemL_RateD
            ElseIf TotalPower <= 5 Then
                Me.myItemL_SRate = Me.myItemL_RateE
            ElseIf TotalPower <= 6 Then
                Me.myItemL_SRate = Me.myItemL_RateF
            ElseIf TotalPower <= 7 Then
                Me.myItemL_SRate = Me.myItemL_RateG
            ElseIf TotalPower <= 8 Then
                Me.myItemL_SRate = Me.myItemL_RateH
            ElseIf TotalPower <= 9 Then
                Me.myItemL_SRate = Me.myItemL_RateI
            Else
                Me.myItemL_SRate = Me.myItemL_Mrp
            End If
        End If
    End Sub

End Class
