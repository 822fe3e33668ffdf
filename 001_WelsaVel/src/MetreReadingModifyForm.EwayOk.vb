' Builds JSON export files for the vouchers ticked in the DGV grid when the button is clicked. The
' handler gathers the checked voucher numbers into a parameterized IN list, reads the matching
' rows through OleDb, and then, depending on meAsEway, either writes one billLists entry per
' voucher with grouped item lines or writes one tripSheets entry listing each voucher's stored
' ewaybill number. The JSON is written line by line with hand-placed braces and commas, so each
' separator flag must stay in step with its row loop. Company fields come from shared values such
' as CompGSTno and compstate, transport fields come from the form's text boxes, and the finished
' file is passed to Process.Start.
Partial Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    Private Sub btnEwayOk_Click(eventSender As Object, eventArgs As EventArgs)
        Dim conny As New OleDb.OleDbConnection
        conny.ConnectionString = connectionString
        ' The list starts with the literal 0 so the IN clause is never empty; with two checked
        ' rows it becomes "0,?,?". OleDb binds "?" placeholders by position, so vouValues must be
        ' added in the same order the placeholders were appended.
        Dim vou As String = "0"
        Dim vouValues As New List(Of Object)
        For Each rowe As DataGridViewRow In DGV.Rows
            If rowe.Cells("check").Value = True Then
                vou = vou + ",?"
                vouValues.Add(rowe.Cells("voucher").Value)
            End If
        Next

        Dim ess As New OleDb.OleDbCommand
        ' Only "eway" and "ceway" do anything; any other value of meAsEway leaves the click with
        ' no query and no file.
        If meAsEway = "eway" Then
            Dim dtEway As DataSet
            ess = New OleDb.OleDbCommand
            ess.Connection = conny
            ' Joins voucher lines (d) to party (l), item (i) and voucher totals (m), so every row
            ' repeats its voucher's header totals. The constant prt column starts as "NO" and
            ' marks rows whose voucher has already been written.
            ess.CommandText = "select 'NO' as prt,l.lname,l.gstno,l.[add],l.add1,l.city,l.paradd,l.paradd2,d.voucher,d.misc1,d.vcn,d.date,d.qty,d.free,d.igstp,d.cgstp,d.sgstp,d.bedp,d.ammmount,i.billname,i.unit,i.hsn,m.igstt,m.cgstt,m.sgstt,m.final,m.cash,m.amtcard1,m.amtcard2,m.amtcheque,m.beda,m.sexiamo,m.amountt,m.amounte from dis d,ledgername l,items i,mdis m WHERE l.id=d.codep and i.code=d.code and m.voucher=d.voucher and d.voucher in(" + vou + ") ORDER BY d.vcn"
            For Each vouValue As Object In vouValues
                ess.Parameters.AddWithValue("?", vouValue)
            Next

            Dim daEway As New OleDb.OleDbDataAdapter(ess)
            dtEway = New DataSet
            conny.Open()
            daEway.Fill(dtEway, "voucher")
            conny.Close()

            Dim rndeway As New Random
            ' The name combines the Exports folder under the application directory, today's date
            ' as yyyyMMdd and a non-negative random integer, which makes a clash with an existing
            ' file unlikely.
            Dim filepatheway As String = My.Application.Info.DirectoryPath + "\Exports\EWB_JSON_" + Format(Today.Date, "yyyyMMdd") + CStr(rndeway.Next()) + ".json"
            ' With no matching rows, no file is created and nothing is opened.
            If dtEway.Tables("voucher").Rows.Count > 0 Then

                Dim strFilePath = filepatheway
                ' If the name already exists, nothing is written, but the existing file is still
                ' opened below.
                If Not System.IO.File.Exists(strFilePath) Then
                    Using FSW = System.IO.File.CreateText(strFilePath)
                    FSW.WriteLine("{")

                    FSW.WriteLine("""version"":""1.0.0501"",")
                    FSW.WriteLine(Space(8) & """billLists"":[{")
                    Dim indx As Integer = 0
                    For Each dre As DataRow In dtEway.Tables("voucher").Rows
                        ' Only the first row of each voucher is still "NO" here, because the loop
                        ' at the end of this block marks all of that voucher's rows "YES". Each
                        ' voucher therefore yields exactly one bill object.
                        If dre("prt") = "NO" Then
                            Dim vchNo As Double
                            ' indx becomes 1 after the first row, and the first row is always
                            ' "NO". Any later bill therefore closes the previous object with "},"
                            ' before opening its own.
                            If indx = 1 Then
                                FSW.WriteLine("},")
                                FSW.WriteLine("{")
                            End If
                            FSW.WriteLine(Space(16) + """userGstin"":""" & Trim(CompGSTno) + """,")
                            FSW.WriteLine(Space(16) + """supplyType"":""O"",")
                            FSW.WriteLine(Space(16) + """subSupplyType"":1,")
                            FSW.WriteLine(Space(16) + """docType"":""INV"",")
                            FSW.WriteLine(Space(16) + """docNo"":""" & dre("vcn") & """,")
                            ' In a format string, "/" is the culture's date separator, so a
                            ' culture using "-" would give dd-MM-yyyy; Replace turns that back
                            ' into dd/MM/yyyy.
                            FSW.WriteLine(Space(16) + """docDate"":""" & Replace(Format(dre("date"), "dd/MM/yyyy"), "-", "/") & """,")
                            FSW.WriteLine(Space(16) + """fromGstin"":""" & Trim(CompGSTno) & """,")
                            FSW.WriteLine(Space(16) + """fromTrdName"":""" & compname & """,")
                            FSW.WriteLine(Space(16) + """fromAddr1"":""" & companyAdd1 & """,")
                            FSW.WriteLine(Space(16) + """fromAddr2"":""" & companyAdd2 & """,")
                            FSW.WriteLine(Space(16) + """fromPlace"":""" & compcity & """,")
                            FSW.WriteLine(Space(16) + """fromPincode"":" & CompPinCode & ",")
                            ' Takes the first two characters of compstate as a number, so a value
                            ' starting "07" gives 7, and Val gives 0 if they are not digits.
                            FSW.WriteLine(Space(16) + """fromStateCode"":" & Val(Mid(compstate, 1, 2)) & ",")
                            FSW.WriteLine(Space(16) + """actualFromStateCode"":" & Val(Mid(compstate, 1, 2)) & ",")
                            FSW.WriteLine(Space(16) + """toGstin"":""" & dre("gstno") & """,")
                            FSW.WriteLine(Space(16) + """toTrdName"":""" & Trim(dre("lname")) & """,")
                            FSW.WriteLine(Space(16) + """toAddr1"":""" & Trim(dre("add") & String.Empty) & """,")
                            FSW.WriteLine(Space(16) + """toAddr2"":""" & Trim(dre("add1") & String.Empty) & """,")
                            FSW.WriteLine(Space(16) + """toPlace"":""" & Trim(dre("city") & String.Empty) & """,")
                            FSW.WriteLine(Space(16) + """toPincode"":" & Trim(dre("paradd2") & String.Empty) & ",")
                            FSW.WriteLine(Space(16) + """toStateCode"":" & Val(Mid(Trim(dre("paradd") & String.Empty), 1, 2)) & ",")
                            FSW.WriteLine(Space(16) + """actualToStateCode"":" & Val(Mid(Trim(dre("paradd") & String.Empty), 1, 2)) & ",")
                            ' Uses header totals from the mdis row, which are the same on every
                            ' row of the voucher, so reading them from the first row is enough.
                            FSW.WriteLine(Space(16) + """totalValue"":" & Val(dre("amountt") + dre("amounte")) & ",")
                            FSW.WriteLine(Space(16) + """cgstValue"":" & dre("cgstt") & ",")
                            FSW.WriteLine(Space(16) + """sgstValue"":" & dre("sgstt") & ",")
                            FSW.WriteLine(Space(16) + """igstValue"":" & dre("igstt") & ",")

                            FSW.WriteLine(Space(16) + """cessValue"":" & Val(dre("beda") + dre("sexiamo")) & ",")
                            FSW.WriteLine(Space(16) + """transMode"":1,")
                            ' Val turns blank or non-numeric text into 0, so the distance is never
                            ' empty even when the box is.
                            FSW.WriteLine(Space(16) + """transDistance"":""" & Val(txtDistance.Text) & """,")
                            FSW.WriteLine(Space(16) + """transporterName"":"""",")
                            FSW.WriteLine(Space(16) + """transporterId"":""" & txtTranID.Text & """,")
                            FSW.WriteLine(Space(16) + """transDocNo"":""" & txtTranDocNo.Text & """,")
                            FSW.WriteLine(Space(16) + """transDocDate"":""" & txtTranDocDate.Text & """,")
                            FSW.WriteLine(Space(16) + """vehicleNo"":""" & txtVehicle.Text & """,")
                            FSW.WriteLine(Space(16) + """vehicleType"":""R"",")
                            FSW.WriteLine(Space(16) + """totInvValue"":" & Val(dre("final") + dre("cash") + dre("amtcard1") + dre("amtcard2") + dre("amtCheque")) & ",")

                            ' Writes one mainHsnCode line for each hsnDt row whose id matches the
                            ' item's hsn; with no match, the key is simply left out.
                            For Each drh As DataRow In hsnDt.Select("id=" & dre("hsn"))
                                FSW.WriteLine(Space(16) + """mainHsnCode"":" & Val(drh("code")) & ",")
                            Next

                            FSW.WriteLine(Space(26) + """itemList"":[{")

                            Dim is1 As Integer = 0
                            vchNo = dre("voucher")
                            Dim sls As Integer = 1
                            ' Groups every row in the table by tax rates, hsn, unit and voucher,
                            ' then keeps only the groups of the current voucher. For example, two
                            ' lines with the same HSN, unit and rates collapse into one group.
                            Dim distinctItem = From p In dtEway.Tables("voucher") Group By sgstp = p.Field(Of Double)("sgstp"), cgstp = p.Field(Of Double)("cgstp"), igstp = p.Field(Of Double)("igstp"), bedp = p.Field(Of Double)("bedp"), hsn = p.Field(Of String)("hsn"), unit = p.Field(Of String)("unit"), voucher = p.Field(Of Double)("voucher") Into g = Group Where voucher = vchNo
                            ' Orders the groups by hsn and sums taxable amount, quantity and free
                            ' quantity per group, so each group becomes one itemList entry.
                            For Each drj As Object In From p In distinctItem Order By p.hsn Select p.sgstp, p.cgstp, p.igstp, p.bedp, p.hsn, p.unit, subtotal = p.g.Sum(Function(p1) p1.Field(Of Double)("ammmount")), qty = p.g.Sum(Function(p1) p1.Field(Of Double)("qty")), fqty = p.g.Sum(Function(p1) p1.Field(Of Double)("free"))
                                ' is1 is 0 for the first item, which reuses the "{" written with
                                ' itemList; each later item first closes the previous one with
                                ' "},".
                                If is1 = 1 Then
                                    FSW.WriteLine(Space(31) + "},")
                                    FSW.WriteLine("")
                                    FSW.WriteLine("")
                                    FSW.WriteLine(Space(31) + "{")
                                End If

                                FSW.WriteLine(Space(33) + """itemNo"":" & sls & ",")
                                For Each drh As DataRow In hsnDt.Select("id=" & drj.hsn)

                                    FSW.WriteLine(Space(33) + """productName"":""" & Trim(drh("details")) & """,")
                                    FSW.WriteLine(Space(33) + """productDesc"":""" & Trim(drh("details")) & """,")
                                    FSW.WriteLine(Space(33) + """hsnCode"":" & Val(drh("code")) & ",")
                                Next

                                ' Free quantity is counted in the reported quantity, so qty 10
                                ' with free 2 is written as 12.
                                FSW.WriteLine(Space(33) + """quantity"":" & Val(drj.qty + drj.fqty) & ",")
                                FSW.WriteLine(Space(33) + """qtyUnit"":""" & drj.unit & """,")

                                FSW.WriteLine(Space(33) + """taxableAmount"":" & drj.subtotal & ",")
                                FSW.WriteLine(Space(33) + """sgstRate"":" & drj.sgstp & ",")
                                FSW.WriteLine(Space(33) + """cgstRate"":" & drj.cgstp & ",")
                                FSW.WriteLine(Space(33) + """igstRate"":" & drj.igstp & ",")
                                ' cessRate is the last property, so it carries no trailing comma.
                                FSW.WriteLine(Space(33) + """cessRate"":" & drj.bedp)
                                dre("prt") = "YES"
                                is1 = 1
                                sls = sls + 1

                            Next

                            ' Marks every row of this voucher as written, so the outer loop skips
                            ' the rest of its lines and does not start a duplicate bill.
                            For Each drj As DataRow In dtEway.Tables("voucher").Select("voucher=" & dre("voucher"))
                                drj("prt") = "YES"
                            Next
                            ' Closes the last item and the itemList array. The bill object itself
                            ' stays open until the next bill's "}," or the final "}".
                            FSW.WriteLine(Space(31) + "}")
                            FSW.WriteLine("")
                            FSW.WriteLine(Space(31) + "]")

                        End If
                        indx = 1
                    Next

                    ' Closes the last bill object, the billLists array and the root object opened
                    ' above the loop.
                    FSW.WriteLine(Space(16) + "}")
                    FSW.WriteLine("")
                    FSW.WriteLine(Space(12) + "]")
                    FSW.WriteLine("}")
                    FSW.Flush()
                    FSW.Close()
                    End Using
                End If
                System.Diagnostics.Process.Start(filepatheway)

            End If

        ElseIf meAsEway = "ceway" Then

            ess = New OleDb.OleDbCommand
            ess.Connection = conny
            ' Reads only vouchers that have a non-empty ewaybill, reusing the same positional
            ' parameters in the same order.
            ess.CommandText = "select 'NO' as prt,m.ewaybill from mdis m WHERE m.voucher in(" + vou + ") and ewaybill<>'' ORDER BY m.ewaybill"
            For Each vouValue As Object In vouValues
                ess.Parameters.AddWithValue("?", vouValue)
            Next
            Dim da As New OleDb.OleDbDataAdapter(ess)
            Dim dtc As New DataSet
            conny.Open()
            da.Fill(dtc, "voucher")
            conny.Close()

            Dim rnd As New Random
            Dim filepath As String = My.Application.Info.DirectoryPath + "\Exports\CEWB_JSON_" + Format(Today.Date, "yyyyMMdd") + CStr(rnd.Next()) + ".json"
            ' As in the other branch, an empty result writes no file and opens nothing.
            If dtc.Tables("voucher").Rows.Count > 0 Then

                Dim strFilePath = filepath
                If Not System.IO.File.Exists(strFilePath) Then
                    Dim FSW = System.IO.File.CreateText(strFilePath)
                    FSW.WriteLine("{")

                    FSW.WriteLine("""version"":""1.0.0123"",")
                    ' All selected vouchers share a single trip sheet, so the vehicle and
                    ' transport document fields are written once, from the text boxes.
                    FSW.WriteLine("""tripSheets"":[{")
                    FSW.WriteLine(Space(15) + """userGstin"":""" & Trim(CompGSTno) + """,")
                    FSW.WriteLine(Space(15) + """vehicleNo"":""" & txtVehicle.Text & """,")
                    FSW.WriteLine(Space(15) + """transDocNo"":""" & txtTranDocNo.Text & """,")
                    FSW.WriteLine(Space(15) + """transDocDate"":""" & txtTranDocDate.Text & """,")
                    FSW.WriteLine(Space(15) + """fromPlace"":""" & compcity & """,")
                    FSW.WriteLine(Space(15) + """transMode"":1,")
                    FSW.WriteLine(Space(15) + """fromState"":" & Val(Mid(compstate, 1, 2)) & ",")
                    FSW.WriteLine(Space(15) + """tripSheetEwbBills"":[")

                    Dim ix As Integer = 0
                    For Each drc As DataRow In dtc.Tables("voucher").Rows
                        If drc("prt") = "NO" Then
                            ' ix is 0 only on the first row, which just opens an object; every
                            ' later row closes the previous entry with "}," before opening its
                            ' own.
                            If ix = 1 Then
                                FSW.WriteLine(Space(37) + "},")
                                FSW.WriteLine("")
                                FSW.WriteLine("")
                                FSW.WriteLine(Space(37) + "{")
                            Else
                                FSW.WriteLine(Space(37) + "{")
                                FSW.WriteLine("")
                            End If

                            ' The number is written bare, as a JSON number, and is the only
                            ' property in its object, so it needs no trailing comma.
                            FSW.WriteLine(Space(38) + """ewbno"":" & drc("ewaybill"))
                            drc("prt") = "YES"
                        End If
                        ix = 1

                    Next

                    ' Closes the last ewbno object, the tripSheetEwbBills array, the trip sheet
                    ' object, the tripSheets array and the root object, in that order.
                    FSW.WriteLine(Space(37) + "}")
                    FSW.WriteLine("")
                    FSW.WriteLine(Space(35) + "]")
                    FSW.WriteLine(Space(15) + "}")
                    FSW.WriteLine("")
                    FSW.WriteLine(Space(15) + "]")
                    FSW.WriteLine("}")
                    FSW.Flush()
                    FSW.Close()

                End If
                System.Diagnostics.Process.Start(filepath)
            End If
        End If
    End Sub

End Class
