Imports System.Windows.Forms
Imports WelsaVel

' Group F: sale, purchase and inventory entry (transactionform and its neighbours), run from
' mainform's menu behind the licence check (ProgramHost).
<Collection("program")>
Public Class JobsTransactionTests

    ' F1: Transaction > Sale > New Bill opens the entry on today's date with the next bill number.
    ' Closes an entry the test opened and gives the desktop back, as Escape on its date does but
    ' without reloading the desktop (mainform.loginload), which the host has loaded once.
    Private Shared Sub CloseEntry(f As transactionform)
        f.Close()
        TFindex -= 1
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    <Fact>
    Public Sub NewSaleBill_OpensFromTheMenuOnTodayWithTheNextNumber()
        ProgramHost.Run(Sub()
                            ProgramHost.Dialogs.Clear()
                            ProgramHost.ClickMenu("newsalesmenu")
                            Dim f = newTranForm(TFindex)
                            Try
                                Assert.True(f.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                Assert.Equal("S", mdistype(TFindex))
                                Assert.Equal(Format(Today, "dd-MM-yyyy"), f.txtBillDate.Text)
                                Assert.Equal("000001", f.txtBillNo.Text)
                                Assert.DoesNotContain(ProgramHost.Dialogs, Function(d) d.Contains("DateTime"))
                            Finally
                                CloseEntry(f)
                            End Try
                        End Sub)
    End Sub

End Class
