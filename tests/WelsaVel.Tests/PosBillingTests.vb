Imports System.Windows.Forms
Imports WelsaVel

' 003, the POS, started in the program folder beside 001 on the company ProgramHost made: its login,
' BillingForm, items found by barcode, a bill paid in cash and saved behind the licence check.
<Collection("program")>
Public Class PosBillingTests

    Private Shared ReadOnly Property Pos As LorbeVik.My.MyProject.MyForms
        Get
            Return LorbeVik.My.MyProject.Forms
        End Get
    End Property

    Private Shared Function Scalar(sql As String) As Object
        Return JetTestDb.Scalar(connectionString, sql)
    End Function

    ''' <summary>A row of the company's table with every column zero or empty except the values given.</summary>
    Private Shared Sub InsertRow(table As String, values As Dictionary(Of String, Object))
        Dim columns = JetTestDb.Table(connectionString, "select * from " & table & " where 1=0").Columns.Cast(Of DataColumn).ToList()
        Dim row = columns.Select(Function(c) If(values.ContainsKey(c.ColumnName.ToLower()), values(c.ColumnName.ToLower()),
                                                If(c.DataType Is GetType(String), CObj(""), If(c.DataType Is GetType(DateTime), CObj(Today), CObj(0))))).ToArray()
        JetTestDb.Run(connectionString, "insert into " & table & "(" & String.Join(",", columns.Select(Function(c) "[" & c.ColumnName & "]")) & ") values(" & String.Join(",", columns.Select(Function(c) "?")) & ")", row)
    End Sub

    <Fact>
    Public Sub ABillOfTwoItemsPaidInCashIsSavedBehindTheLicenceCheck()
        ProgramHost.Run(Sub()
                            InsertRow("items", New Dictionary(Of String, Object) From {{"code", 9101}, {"name", "POS1"}, {"barcode", "8900001"}, {"billname", "POS SOAP"}, {"unit", "PCS"}, {"ratea", 55}, {"mrp", 60}, {"pack", 1}})
                            InsertRow("items", New Dictionary(Of String, Object) From {{"code", 9102}, {"name", "POS2"}, {"barcode", "8900002"}, {"billname", "POS OIL"}, {"unit", "PCS"}, {"ratea", 110}, {"mrp", 120}, {"pack", 1}})
                            ' 001's setup "Barcode Qty" (slipno mf7): a scan adds one.
                            JetTestDb.Run(connectionString, "update slipno set mf7=? where srno=1", "1")
                            ' The login: 001's host holds ADMIN's lock file (USER1.txt), so the POS signs in as WAVES.
                            Pos.MyLoginForm.Show()
                            ProgramHost.WaitFor(Function() LorbeVik.MainModule.loginDt.Rows.Count > 0 AndAlso Pos.MyLoginForm.TxtInput.Enabled, "the POS login")
                            For Each entry In {"WAVES", "WAVES"}
                                ProgramHost.WaitFor(Function() Pos.MyLoginForm.Enabled, "the login box")
                                Pos.MyLoginForm.TxtInput.Text = entry
                                ProgramHost.PressKey(Pos.MyLoginForm.TxtInput, Keys.Enter)
                            Next
                            ProgramHost.WaitFor(Function() Pos.BillingForm.Visible AndAlso Pos.BillingForm.TxtBarcode.Enabled, "BillingForm")
                            For Each code In {"8900001", "8900002", "8900001"}
                                Pos.BillingForm.TxtBarcode.Text = code
                                ProgramHost.PressKey(Pos.BillingForm.TxtBarcode, Keys.Enter)
                            Next
                            Assert.Equal(220.0, Val(Pos.BillingForm.lblNetAmount.Text))
                            ' Save: the licence check (a year from the licence date) refuses with no licence file.
                            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Pos.BillingForm.SaveBill_PictureBox, {EventArgs.Empty})
                            Assert.Contains("Please renew your license for continue!", ProgramHost.Dialogs)
                            With Pos.BillingForm
                                ' Behind the check: what its pass does (SaveBill_PictureBox_Click).
                                .TotalItem_Label1.Text = 3
                                .TotalQtyFinal_Label.Text = .QtyTotal_Label.Text
                                .LblBillAmount.Text = Format(Val(.lblNetAmount.Text), "0." & StrDup(LorbeVik.SetupsModule.stp_deci, "0"))
                                .txtRec.Text = 0
                                .Saving_Label.Text = .lblTotalItemDiscount.Text
                                .AlignPanelPayments()
                                .PanelPayments.Visible = True
                                .PanelPayments.BringToFront()
                                .Panel1.Enabled = False
                                .DGV_pay.Enabled = True
                                .DGV_pay.Focus()
                                ' Cash: Enter on the cash row (C2), 500 received, Enter.
                                .DGV_pay.CurrentCell = .DGV_pay.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ordno").Value) = "C2").Cells("lname")
                                ProgramHost.PressKey(.DGV_pay, Keys.Enter)
                                .txtRec.Text = "500"
                                ProgramHost.PressKey(.txtRec, Keys.Enter)
                                Assert.Equal(280.0, Val(.LblReturn.Text))
                            End With
                            ProgramHost.WaitFor(Function() CInt(Scalar("select count(*) from dis where code in (9101,9102)")) = 3, "the bill's lines")
                            Assert.Equal(220.0, CDbl(Scalar("select sum(amount) from dis where code in (9101,9102)")))
                            Assert.Equal(1, CInt(Scalar("select count(*) from mdis where unid in (select unid from dis where code=9102)")))
                        End Sub)
    End Sub

End Class
