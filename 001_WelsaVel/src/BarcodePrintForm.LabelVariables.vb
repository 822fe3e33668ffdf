' Turns one label variable, named in modBillFormating.Vari_Name, into the text for grid row rown,
' and puts the result in modBillFormating.Print_Text. It first reads the item and its batch
' through OleDb. The settings decide which table supplies barcodes and rates, and which batch
' filters apply. It then picks r (item and batch fields) and r1 (row fields such as dates, optical
' values and remarks), and maps the variable name to text in one Select Case. The caller and this
' method share state only through the modBillFormating fields (Vari_Name, Vari_Length, Vari_Deci,
' sn, Print_Text), so those must be set before the call and Print_Text read after it. Unknown
' names clear Print_Text, and a failing lookup leaves it as it was.
Partial Public Class BarcodePrintForm
    ''' <summary>
    ''' itemcode is written into the SQL text as a number. batch is used only outside the
    ''' optical/shoe branch. rown indexes both DGV and myDt, so the two must hold rows in the same
    ''' order.
    ''' </summary>
    Private Sub get_Variables_value_LABEL(ByVal itemcode As Double, ByVal batch As String, ByVal rown As Integer)


        ' The connection lives only for this call: it is opened here and closed right after Fill,
        ' before any field is formatted.
        Dim connection As New System.Data.OleDb.OleDbConnection()
        connection.ConnectionString = connectionstring
        connection.Open()


        Dim cmd1 As New System.Data.OleDb.OleDbCommand()
        cmd1.Connection = connection
        ' The joined items/probat query is used when barcodes or rates come from the batch table
        ' ("B"). Otherwise only the item master row is read.
        If Setting.Barcode = "B" Or Setting.RatesFrom = "B" Then
            cmd1.CommandText = "select i.billname,i.name,i.packing,i.unit,i.unit2,i.rackno,i.smscode,i.pack,i.gcode,p.batchno,p.exp,p.mfd,p.packing as usrd"
            ' Both branches use the same column names, barcode and barcode2, so the BI_BARCODE
            ' cases below read r("barcode") whatever the source.
            If Setting.Barcode = "B" Then
                cmd1.CommandText = cmd1.CommandText & " ,p.barcode,p.barcode2 "
            Else
                cmd1.CommandText = cmd1.CommandText & " ,i.barcode,i.barcode2 "
            End If

            ' Inside this branch, any RatesFrom other than "M" takes rates and mrp from probat.
            ' For example, Barcode "B" with RatesFrom "B" reads the batch rates.
            If Setting.RatesFrom = "M" Then
                cmd1.CommandText = cmd1.CommandText & " ,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.mrp,i.prate "
            Else
                cmd1.CommandText = cmd1.CommandText & " ,p.ratea,p.rateb,p.ratec,p.rated,p.ratee,p.ratef,p.rateg,p.rateh,p.ratei,p.mrp,p.prate "
            End If

            ' Both tables are filtered by the same item code, so each result row is one batch of
            ' that item. The filters added below narrow it to the intended batch.
            cmd1.CommandText = cmd1.CommandText & " from items as i ,probat as p where i.code=" & itemcode & " and p.code=" & itemcode & "  "
            'in optical there is seperate batch for every sph-cyl-axis-add
            ' in shoe distributors it is also same
            If InStr(comptype, "OPTICAL") > 0 Or Setting.ShoeDistributorsWorking = "Y" Then
                ' OleDb binds "?" placeholders by position, not by name. The AddWithValue calls
                ' must therefore stay in the same order as the placeholders: sph, cyl, axis, addd.
                cmd1.CommandText = cmd1.CommandText & " and p.sph=? and p.cyl=? and p.axis=? and p.addd=? "
                cmd1.Parameters.AddWithValue("@sph", DGV("sph", rown).Value)
                cmd1.Parameters.AddWithValue("@cyl", DGV("cyl", rown).Value)
                cmd1.Parameters.AddWithValue("@axis", DGV("axis", rown).Value)
                cmd1.Parameters.AddWithValue("@addd", DGV("addd", rown).Value)
            Else
                cmd1.CommandText = cmd1.CommandText & " and p.batchno=? "
                cmd1.Parameters.AddWithValue("@batch", batch)
            End If


            ' The batch's own barcode is matched only when the list did not come from an order
            ' form, a transaction or the barcode-only path, and only when barcodes are stored per
            ' batch.
            If Not (LoadListFrom = "orderform" Or LoadListFrom = "transaction" Or LoadListFrom = "onlybarcode") Then
                If Setting.Barcode = "B" Then
                    cmd1.CommandText = cmd1.CommandText & " and p.barcode=? "
                    cmd1.Parameters.AddWithValue("@barCd", DGV("barcode", rown).Value)
                End If
            End If

            ' This placeholder is added last, so its parameter must also be added last. Val turns
            ' the grid text into a number, for example "120.50" becomes 120.5, and non-numeric
            ' text becomes 0.
            If Setting.SizeStockMRPwise = "Y" Then
                cmd1.CommandText = cmd1.CommandText & " and p.mrp=? "
                cmd1.Parameters.AddWithValue("@barCd", Val(DGV("mrp", rown).Value))
            End If

        Else
            ' Without batch-level barcodes or rates, only the item master row is fetched by code.
            ' Any batch or optical filter is then ignored.
            cmd1.CommandText = "select * from items where code=" & itemcode
        End If


        Dim da1 As New System.Data.OleDb.OleDbDataAdapter(cmd1)
        Dim ds1 As New DataSet

        ' The result goes into a table named "items" in a fresh DataSet, whichever query text was
        ' built.
        da1.Fill(ds1, "items")
        connection.Close()

        ' r supplies item and batch columns, r1 supplies per-row columns. In the "onlybarcode"
        ' path both point at the first row of itemDt, and the query result is not read.
        Dim r, r1 As DataRow
        r = itemDt.Rows(0)
        r1 = itemDt.Rows(0)
        If LoadListFrom <> "onlybarcode" Then
            ' Only the first matching row is used. An empty result throws here, before error
            ' suppression starts, so that error reaches the caller.
            r = ds1.Tables("items").Rows(0)
            r1 = myDt.Rows(rown)
        End If


        ' From here on, any runtime error skips only the failing statement. A missing column or a
        ' bad conversion therefore leaves Print_Text holding the value from the previous variable
        ' instead of raising an error.
        On Error Resume Next

        ' Each case writes only Print_Text. Case Else blanks it, so unknown variable names print
        ' nothing.
        Select Case modBillFormating.Vari_Name
            Case "COMPNAME" : modBillFormating.Print_Text = compname
            Case "COMPADD1" : modBillFormating.Print_Text = companyadd
            Case "COMPADD2" : modBillFormating.Print_Text = companyAdd1
            Case "COMPADDALL" : modBillFormating.Print_Text = Trim(companyadd) & " " & Trim(companyAdd1)
            Case "BH_PARTYN" : modBillFormating.Print_Text = Trim(r("Lname")) & ""
            Case "BH_PARTYA" : modBillFormating.Print_Text = Trim(r("Add")) & ""
            Case "BH_PARTYA1" : modBillFormating.Print_Text = Trim(r("add1")) & ""
            Case "BH_PARTYA2" : modBillFormating.Print_Text = Trim(r("Add2")) & ""
            Case "BH_PARTYCT" : modBillFormating.Print_Text = Trim(r("city")) & ""
            Case "BH_STATUS" : modBillFormating.Print_Text = Trim(r("status")) & ""
            ' The challan number is preferred, and vcn is used only when challan is null.
            Case "BH_NO" : If IsDBNull(r("challan")) Then : modBillFormating.Print_Text = Trim(r("vcn")) : Else : modBillFormating.Print_Text = Trim(r("challan")) : End If
            ' cdate wins over the Date column when present. Both are printed as
            ' day-month-four-digit-year with dashes.
            Case "BH_DT" : If IsDBNull(r1("cdate")) Then : modBillFormating.Print_Text = Format(r1("Date"), "dd-MM-yyyy") : Else : modBillFormating.Print_Text = Format(r1("cDate"), "dd-MM-yyyy") : End If
            ' Takes the same date (cdate, or Date when cdate is null) and adds one calendar year
            ' before formatting.
            Case "BH_DTEXP" : If IsDBNull(r1("cdate")) Then : modBillFormating.Print_Text = Format(DateAdd(DateInterval.Year, 1, CDate(r1("Date"))), "dd-MM-yyyy") : Else : modBillFormating.Print_Text = Format(DateAdd(DateInterval.Year, 1, CDate(r1("cDate"))), "dd-MM-yyyy") : End If
            Case "BH_TPT" : modBillFormating.Print_Text = Trim(r("transport")) & ""
            Case "BI_PROD"
                ' Strings.Left cuts the trimmed bill name to Vari_Length characters. For example,
                ' a length of 10 prints only the first 10 characters, and shorter names print
                ' whole.
                modBillFormating.Print_Text = Strings.Left(Trim(r("billName")), modBillFormating.Vari_Length)

            Case "BI_PROD1"
                modBillFormating.Print_Text = Strings.Left(Trim(r("billName")), modBillFormating.Vari_Length)

            Case "BI_PROD2"
                modBillFormating.Print_Text = Strings.Left(Trim(r("billName")), modBillFormating.Vari_Length)
            Case "OT_DIA"
                modBillFormating.Print_Text = Trim(r("RSM"))

            Case "BI_SRNO"
                ' sn is shared module state. Each evaluation of BI_SRNO raises it by one and
                ' prints the new value, so it keeps counting across calls until something else
                ' resets it.
                modBillFormating.sn = modBillFormating.sn + 1
                modBillFormating.Print_Text = modBillFormating.sn

            Case "BI_PRODCODE" : modBillFormating.Print_Text = Trim(r("Name")) & ""
            Case "BI_PACKING" : modBillFormating.Print_Text = Trim(r("packing")) & ""
            Case "BI_UNIT1" : modBillFormating.Print_Text = Trim(r("unit")) & ""
            Case "BI_UNIT2" : modBillFormating.Print_Text = Trim(r("unit2")) & ""
            Case "BI_PACKINGB" : modBillFormating.Print_Text = Trim(r("usrd")) & ""
            Case "BI_RACK" : modBillFormating.Print_Text = Trim(r("rackno")) & ""
            Case "BI_SMSCODE" : modBillFormating.Print_Text = Trim(r("smscode")) & ""
            Case "BI_CONVERSION" : modBillFormating.Print_Text = Trim(r("pack")) & ""
            Case "BI_COMP"
                Dim dr() As DataRow
                ' Looks up the group name for the item's gcode in dtSupportAll. If several rows
                ' match, the last one wins. If none match, Print_Text is not assigned here.
                dr = dtSupportAll.Select("sgcode='GROUP' and code='" & r("gcode") & "' ", "")
                For Each row As DataRow In dr
                    modBillFormating.Print_Text = Trim(row("sname")) & ""
                Next
            Case "BI_BARCODE"
                ' The barcode is cut to Vari_Length first and then wrapped in asterisks, so the
                ' result is at most Vari_Length + 2 characters. The DLL variants below return the
                ' same cut text without asterisks.
                modBillFormating.Print_Text = "*" & Trim(Strings.Left(r("barcode"), modBillFormating.Vari_Length)) & "*"
            Case "BI_BARCODEDLL"
                modBillFormating.Print_Text = Trim(Strings.Left(r("barcode"), modBillFormating.Vari_Length))
            Case "BI_BARCODE2"
                modBillFormating.Print_Text = "*" & Trim(Strings.Left(r("barcode2"), modBillFormating.Vari_Length)) & "*"
            Case "BI_BARCODE2DLL"
                modBillFormating.Print_Text = Trim(Strings.Left(r("barcode2"), modBillFormating.Vari_Length))


            Case "BI_BATCH"
                modBillFormating.Print_Text = Trim(r("batchno")) & ""
            Case "BI_EXP"
                ' A null expiry prints as empty text. Otherwise the format is chosen by the field
                ' width in Vari_Length.
                If IsDBNull(r("exp")) = False Then
                    If IsDBNull(r("exp")) Then
                        If modBillFormating.Vari_Length = 15 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "dd-MM-yyyy HH:mm")
                        ElseIf modBillFormating.Vari_Length = 10 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "dd-MM-yyyy")
                        ElseIf modBillFormating.Vari_Length = 11 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "dd-MMM-yyyy")
                        ElseIf modBillFormating.Vari_Length = 8 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "dd-MM-yy")
                        ElseIf modBillFormating.Vari_Length = 6 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "dd-MMM")
                        ElseIf modBillFormating.Vari_Length = 5 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "dd-MM")
                        End If
                    Else
                        ' Width selects the format: 15 gives day-month-year with hours and
                        ' minutes, 10 gives dd-MM-yyyy, 11 gives a short month name, 8 a two-digit
                        ' year, 6 gives MMM-yy and 5 gives MM-yy. Any other width leaves
                        ' Print_Text unchanged.
                        If modBillFormating.Vari_Length = 15 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "dd-MM-yyyy HH:mm")
                        ElseIf modBillFormating.Vari_Length = 10 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "dd-MM-yyyy")
                        ElseIf modBillFormating.Vari_Length = 11 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "dd-MMM-yyyy")
                        ElseIf modBillFormating.Vari_Length = 8 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "dd-MM-yy")
                        ElseIf modBillFormating.Vari_Length = 6 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "MMM-yy")
                        ElseIf modBillFormating.Vari_Length = 5 Then
                            modBillFormating.Print_Text = Format(Convert.ToDateTime(r("exp").ToString()), "MM-yy")
                        End If
                    End If
                Else
                    modBillFormating.Print_Text = ""
                End If

            Case "BI_MFG"
                ' The manufacture date follows the same rules as expiry: null prints empty, and
                ' the width in Vari_Length picks the format.
                If IsDBNull(r("mfd")) = False Then
                If IsDBNull(r("mfd")) Then
                    If modBillFormating.Vari_Length = 15 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "dd-MM-yyyy HH:mm")
                    ElseIf modBillFormating.Vari_Length = 10 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "dd-MM-yyyy")
                    ElseIf modBillFormating.Vari_Length = 11 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "dd-MMM-yyyy")
                    ElseIf modBillFormating.Vari_Length = 8 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "dd-MM-yy")
                    ElseIf modBillFormating.Vari_Length = 6 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "dd-MMM")
                    ElseIf modBillFormating.Vari_Length = 5 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "dd-MM")
                    End If
                Else
                    ' Width selects the format just as for expiry: 15, 10, 11 and 8 give full
                    ' dates, 6 gives MMM-yy and 5 gives MM-yy. Other widths assign nothing.
                    If modBillFormating.Vari_Length = 15 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "dd-MM-yyyy HH:mm")
                    ElseIf modBillFormating.Vari_Length = 10 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "dd-MM-yyyy")
                    ElseIf modBillFormating.Vari_Length = 11 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "dd-MMM-yyyy")
                    ElseIf modBillFormating.Vari_Length = 8 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "dd-MM-yy")
                    ElseIf modBillFormating.Vari_Length = 6 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "MMM-yy")
                    ElseIf modBillFormating.Vari_Length = 5 Then
                        modBillFormating.Print_Text = Format(Convert.ToDateTime(r("mfd").ToString()), "MM-yy")
                    End If
                End If
                Else
                    modBillFormating.Print_Text = ""
                End If
            ' Val returns 0 for text that is not numeric, so a quantity that is missing but not
            ' null prints as 0.
            Case "BI_QTY" : modBillFormating.Print_Text = Val(r("qty"))
            Case "BI_FQTY" : modBillFormating.Print_Text = Val(r("free"))
            ' The format gets one zero per decimal place in Vari_Deci. For example, Vari_Deci = 2
            ' gives "0.00", so a rate of 12.5 prints as 12.50.
            Case "BI_RATE" : modBillFormating.Print_Text = Format(Val(r("Ratea")), "0." & New String("0", modBillFormating.Vari_Deci))
            Case "BI_RATEA" : modBillFormating.Print_Text = Format(Val(r("Ratea")), "0." & New String("0", modBillFormating.Vari_Deci))
            Case "BI_RATEB" : modBillFormating.Print_Text = Format(Val(r("Rateb")), "0." & New String("0", modBillFormating.Vari_Deci))
            Case "BI_RATEC" : modBillFormating.Print_Text = Format(Val(r("Ratec")), "0." & New String("0", modBillFormating.Vari_Deci))
            Case "BI_RATED" : modBillFormating.Print_Text = Format(Val(r("Rated")), "0." & New String("0", modBillFormating.Vari_Deci))
            Case "BI_RATEE" : modBillFormating.Print_Text = Format(Val(r("Ratee")), "0." & New String("0", modBillFormating.Vari_Deci))
            Case "BI_RATEF" : modBillFormating.Print_Text = Format(Val(r("Ratef")), "0." & New String("0", modBillFormating.Vari_Deci))
            Case "BI_RATEG" : modBillFormating.Print_Text = Format(Val(r("Rateg")), "0." & New String("0", modBillFormating.Vari_Deci))
            Case "BI_RATEH" : modBillFormating.Print_Text = Format(Val(r("Rateh")), "0." & New String("0", modBillFormating.Vari_Deci))
            Case "BI_RATEI" : modBillFormating.Print_Text = Format(Val(r("Ratei")), "0." & New String("0", modBillFormating.Vari_Deci))
            Case "BI_MRP" : modBillFormating.Print_Text = Format(Val(r("mrp")), "0." & New String("0", modBillFormating.Vari_Deci))
            ' Amounts, tax and discounts are printed as Val numbers with no decimal formatting
            ' applied.
            Case "BI_AMOUNT" : modBillFormating.Print_Text = Val(r("rate_qty"))
            Case "BI_TAX" : modBillFormating.Print_Text = Val(r("ssta"))
            Case "BI_TAXAMO" : modBillFormating.Print_Text = Val(r("sstaamo"))
            Case "BI_TAXTYPE" : modBillFormating.Print_Text = Trim(r("tax")) & ""
            Case "BI_DISP1" : modBillFormating.Print_Text = Val(r("disc1"))
            Case "BI_DISA1" : modBillFormating.Print_Text = Val(r("discamo1"))
            Case "BI_DISP2" : modBillFormating.Print_Text = Val(r("disc2"))
            Case "BI_DISA2" : modBillFormating.Print_Text = Val(r("discamo2"))
            ' The BF_ cases print the form-level running total plus this row's value. The totals
            ' themselves are not updated here, so the sum is only as current as those fields.
            Case "BF_DISA1" : modBillFormating.Print_Text = BF_DISA1 + Val(r("discamo1"))
            Case "BF_DISA2" : modBillFormating.Print_Text = BF_DISA2 + Val(r("discamo2"))
            Case "BF_SUBTOTAL" : modBillFormating.Print_Text = BF_SUBTOTAL + Val(r("rate_qty"))
            Case "BF_TOTQTY" : modBillFormating.Print_Text = BF_TOTQTY + Val(r("qty"))
            Case "BF_TOTFQT" : modBillFormating.Print_Text = BF_TOTFQT + Val(r("free"))
            Case "BF_TOTMRP" : modBillFormating.Print_Text = BF_TOTMRP + Val(r("mrp"))
            Case "BF_TAXAMO" : modBillFormating.Print_Text = BF_TAXAMO + Val(r("sstaamo"))
            ' Optical values come from the myDt row (r1), not from the query, so they show the
            ' grid's own sph, cyl, axis and add entries.
            Case "OT_SPH" : modBillFormating.Print_Text = Trim(r1("sph"))
            Case "OT_CYL" : modBillFormating.Print_Text = Trim(r1("cyl"))
            Case "OT_AXIS" : modBillFormating.Print_Text = Trim(r1("axis"))
            Case "OT_ADD" : modBillFormating.Print_Text = Trim(r1("addd"))
            ' These two variables print whatever is typed in the form's text boxes, trimmed, and
            ' are the same for every label.
            Case "BH_LABELREMARK" : modBillFormating.Print_Text = Trim(txtLabelRemark.Text)
            Case "BH_LABELDATE" : modBillFormating.Print_Text = Trim(txtDatePrint.Text)
            ' The BI_REM values are read from the myDt row and trimmed.
            Case "BI_REM1" : modBillFormating.Print_Text = Trim(r1("rem1"))
            Case "BI_REM2" : modBillFormating.Print_Text = Trim(r1("rem2"))
            Case "BI_REM3" : modBillFormating.Print_Text = Trim(r1("rem3"))
            Case "BI_REM4" : modBillFormating.Print_Text = Trim(r1("rem4"))
            Case "BI_REM5" : modBillFormating.Print_Text = Trim(r1("rem5"))
            Case "MY_REM1"
                ' The MY_REM values are read straight from the DataGridView cell for the row, so
                ' they show the grid's current display value, and they are not trimmed.
                modBillFormating.Print_Text = DGV.Rows(rown).Cells("rem1").Value
            Case "MY_REM2"
                modBillFormating.Print_Text = DGV.Rows(rown).Cells("rem2").Value
            Case "MY_REM3"
                modBillFormating.Print_Text = DGV.Rows(rown).Cells("rem3").Value
            Case "MY_REM4"
                modBillFormating.Print_Text = DGV.Rows(rown).Cells("rem4").Value
            Case "MY_REM5"
                modBillFormating.Print_Text = DGV.Rows(rown).Cells("rem5").Value
            Case Else
                modBillFormating.Print_Text = ""
        End Select


    End Sub

End Class
