' Prepares the transaction form for a fresh entry: it resets per-entry state and, for a new
' transaction, generates the voucher number, unique id, bill number and an entry or token number.
' It then sets the calculation mode and the bill date, where the date is kept inside the financial
' year. It chooses the GST or VAT labels from that date. Finally it may open the customer display
' with an empty item list.
Imports System.Data.OleDb
Imports Ionic.Zip
Imports Ionic.Zlib
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.SqlClient

Partial Class transactionform
    Inherits System.Windows.Forms.Form


    Public Sub myBaseLoad_Loop()


        myBaseLoadOrNot = True
        cleartempDIS()
        ModifyDirectType = String.Empty

        otheraddless = 0
        cb = 0
        textsOfItems = 0

        txtItemName.ReadOnly = True
        myCustCode = String.Empty
        myDoctCode = 0

        ' Numbering runs only when MyCheckTransaction is "new"; otherwise the number fields keep
        ' their current text.
        If MyCheckTransaction = "new" Then

            MyVoucherNo = GetVoucherNo()
            getUniqueId = New UniqueRandomString()
            myUniqueId = getUniqueId.Generate()

            ' For type "P" no bill number is generated, so txtBillNo receives whatever MyTransNo
            ' already holds.
            If mdistype(TFindex) <> "P" Then
                MyTransNo = GetNewBillNo(mdistype(TFindex), MeAsChallan, "no", MySeries.Series)
            End If


            txtBillNo.Text = MyTransNo

            ' The entry-number rule is tested first, and the token branch is reached only when it
            ' fails. For example, EntryNoinBill "R" with type "C" gives an entry number, while
            ' type "S" without challan and TokenBases not "N" gives a token number.
            If (Setting.EntryNoinBill = "P" And mdistype(TFindex) = "P") Or
            (Setting.EntryNoinBill = "R" And (mdistype(TFindex) = "P" Or
            mdistype(TFindex) = "B" Or
            mdistype(TFindex) = "Q" Or
            mdistype(TFindex) = "C")) Then
                txtBillEntryNo.Text = getnewEntryNo(mdistype(TFindex), MeAsChallan, "no", MySeries.Series)
            ElseIf Setting.TokenBases <> "N" And
            ((mdistype(TFindex) = "S" And Not MeAsChallan) Or
            (mdistype(TFindex) = "L" And MeAsChallan)) Then
                txtBillEntryNo.Text = getnewTokenNo("S", False, "no", String.Empty)
            End If

        End If
        ' Any non-empty series Calculation is used as is; Nothing or an empty string falls back to
        ' "P".
        If MySeries.Calculation IsNot Nothing Then
            If MySeries.Calculation.Length > 0 Then
                If MySeries.Calculation <> "P" Then
                    txtCalculation.Text = MySeries.Calculation
                Else
                    txtCalculation.Text = "P"
                End If
            Else
                txtCalculation.Text = "P"
            End If
        Else
            txtCalculation.Text = "P"
        End If

        ' In mode "M" the date comes from the eDates row whose efrom is 'entryDate'. A missing
        ' row, a non-date edt value or any exception falls back to Today.
        If Setting.BillEntryDateAutoManual = "M" Then
            Try
                Dim ocn As New OleDbConnection
                ocn.ConnectionString = connectionString
                ocn.Open()
                Dim ocm As New OleDbCommand
                ocm = New OleDbCommand
                ocm.Connection = ocn
                ocm.CommandText = "select * from eDates where efrom='entryDate' "

                Dim ada As New OleDbDataAdapter(ocm)
                Dim dta As New DataTable
                ada.Fill(dta)
                ocn.Close()
                If dta.Rows.Count > 0 Then
                    If IsDate(dta.Rows(0)("edt")) Then

                        Dim ent_date As Date

                        ent_date = (Convert.ToDateTime(dta.Rows(0)("edt")))
                        ' The nested IIf clamps the date to the financial year: a date on or after
                        ' financialyearto becomes financialyearto, and one on or before
                        ' financialyearfrom becomes financialyearfrom.
                        txtBillDate.Text = IIf(ent_date >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(ent_date <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(ent_date, "dd-MM-yyyy")))
                    Else
                        txtBillDate.Text = IIf(Today >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(Today <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(Today, "dd-MM-yyyy")))
                    End If
                Else
                    txtBillDate.Text = IIf(Today >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(Today <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(Today, "dd-MM-yyyy")))
                End If

            Catch ex As Exception
                txtBillDate.Text = IIf(Today >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(Today <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(Today, "dd-MM-yyyy")))
            End Try
        Else
            txtBillDate.Text = IIf(Today >= financialyearto, Format(financialyearto, "dd-MM-yyyy"), IIf(Today <= financialyearfrom, Format(financialyearfrom, "dd-MM-yyyy"), Format(Today, "dd-MM-yyyy")))
        End If

        ' The stock receipt date starts equal to the bill date just chosen.
        txtStockRecDate.Text = txtBillDate.Text
        txtChlno.Text = String.Empty
        txtGeneral1.Text = String.Empty
        txtGeneral2.Text = String.Empty
        txtGeneral3.Text = String.Empty

        ' This must follow the date assignment above, because GST mode depends on the bill date
        ' being on or after Setting.GstApplyFromDate.
        If Setting.GstApply = "Y" AndAlso Convert.ToDateTime(txtBillDate.Text) >= Convert.ToDateTime(Setting.GstApplyFromDate) Then
            meAsGst = "yes"
            lblItemTaxHead.Text = "GST%"
            lblVatTotalHed.Text = "TOTAL GST      :"
        Else
            meAsGst = "no"
            lblItemTaxHead.Text = "TAX%"
            lblVatTotalHed.Text = "TOTAL VAT      :"

        End If

        ' The display opens only for type "S" without challan, with the display enabled and a
        ' screen number above zero. It is sent a serialized empty list and 0, so it starts blank.
        If mdistype(TFindex) = "S" AndAlso MeAsChallan = False AndAlso CustomerDisplay AndAlso CustomerDisplayScreen > 0 Then
            MyCustomerDisplayForm.Show()
            CustomerDisplayItemList = New List(Of item_module.CustomerDisplayItemClass)
            Dim javaScript As New System.Web.Script.Serialization.JavaScriptSerializer()

            MyCustomerDisplayForm.UpdateItems(javaScript.Serialize(CustomerDisplayItemList), 0)
        End If
    End Sub

End Class
