' Builds the JSON request body for a GSTR-1 return from a GstR1Request.GSTR1Data object and
' serializes it with JavaScriptSerializer. Each section (b2b, b2cl, b2cs, cdnr, cdnur, nil, hsn,
' doc_issue) is reshaped into nested anonymous objects, and their property names become the JSON
' keys. Sections with no entries are left out of the final dictionary, while gstin, fp, version,
' hash, gt and cur_gt are always written. Three small helpers drive the progress bar and message
' label on pleasewaitform, and the maximum should be set before progress values are reported.
Imports Microsoft.AspNetCore.SignalR.Client
Imports TaxProEWB.API
Imports WavesApiTaxPro
Imports WavesControlsLib
Imports WelsaVel.TaxProEInvoiceAPI
Imports CaldaTro

Partial Public Class GstR1R2Form
    Inherits Form

    ''' <summary>
    ''' Returns the JSON text, or an empty string if any step throws. The error is only shown in a
    ''' message box and not rethrown, so callers must treat an empty result as failure. A Nothing
    ''' collection anywhere in R1 ends up here as a NullReferenceException from its For Each.
    ''' </summary>
    Private Function GstR1_CreateJson(ByVal R1 As GstR1Request.GSTR1Data) As String
        Dim requestJson As String = String.Empty
        Try

            Dim b2b As New List(Of Object)
            For Each b As GstR1Request.B2BTransaction In R1.b2b


                Dim itb As New List(Of Object)
                For Each inv As GstR1Request.Invoice In b.inv

                    Dim it As New List(Of Object)
                    For Each itm As GstR1Request.Item In inv.itms
                        Dim itemvalues As Object = New Object()
                        ' Splits inter-state from intra-state tax. If iamt is positive, camt and
                        ' samt are written as 0; otherwise iamt is written as 0 and camt and samt
                        ' are carried. For example, iamt 18 gives iamt 18, camt 0, samt 0. Val
                        ' turns each amount into a Double, so text it cannot parse becomes 0
                        ' instead of failing.
                        If itm.ItmDet.iamt > 0 Then
                            itemvalues = New With {.num = itm.num, .itm_det = New With {.txval = Val(itm.ItmDet.txval), .rt = Val(itm.ItmDet.rt), .iamt = Val(itm.ItmDet.iamt), .camt = 0, .samt = 0, .csamt = Val(itm.ItmDet.csamt)}}
                        Else
                            itemvalues = New With {.num = itm.num, .itm_det = New With {.txval = Val(itm.ItmDet.txval), .rt = Val(itm.ItmDet.rt), .iamt = 0, .camt = Val(itm.ItmDet.camt), .samt = Val(itm.ItmDet.samt), .csamt = Val(itm.ItmDet.csamt)}}
                        End If


                        it.Add(itemvalues)

                    Next

                    ' Anonymous-type property names are serialized verbatim as JSON keys. Renaming
                    ' one, such as inv_typ, changes the request format.
                    Dim cro1 = New With {
                    .inum = inv.inum, .idt = inv.idt, .val = Val(inv.val), .pos = inv.pos, .rchrg = inv.rchrg, .inv_typ = inv.InvTyp, .itms = it}
                    itb.Add(cro1)
                Next

                ' One entry per counterparty GSTIN (ctin), with all of that party's invoices
                ' nested under inv.
                Dim cpo = New With {.ctin = b.ctin, .inv = itb}
                b2b.Add(cpo)

            Next

            Dim b2cl As New List(Of Object)

            For Each b As GstR1Request.B2CLTransaction In R1.b2cl

                Dim itb As New List(Of Object)
                For Each inv As GstR1Request.B2CLInvoice In b.inv

                    Dim it As New List(Of Object)
                    For Each itm As GstR1Request.B2CLItem In inv.itms


                        Dim itemvalues As Object = New Object()
                        ' Unlike b2b, there is no iamt branch here: camt and samt are always 0,
                        ' and the amounts are passed through without Val.
                        itemvalues = New With {
                        .num = itm.num, .itm_det = New With {.txval = itm.ItmDet.txval, .rt = itm.ItmDet.rt, .iamt = itm.ItmDet.iamt, .camt = 0, .samt = 0, .csamt = itm.ItmDet.csamt}}

                        it.Add(itemvalues)

                    Next


                    Dim cro1 = New With {.inum = inv.inum, .idt = inv.idt, .val = inv.val, .itms = it}
                    itb.Add(cro1)
                Next

                ' B2CL invoices are grouped by place of supply (pos), not by counterparty GSTIN.
                Dim cpo = New With {.pos = b.pos, .inv = itb}
                b2cl.Add(cpo)

            Next

            Dim b2cs As New List(Of Object)

            For Each b As GstR1Request.B2CSTransaction In R1.b2cs
                Dim itemvalues As Object = New Object()
                ' B2CS rows are flat, with no invoice or item nesting. Both branches keep camt and
                ' samt as given. The only difference is that iamt is written as 0 when it is not
                ' positive.
                If b.iamt > 0 Then

                    Dim cp1 = New With {.sply_ty = b.SplyTy, .rt = Val(b.rt), .typ = b.typ, .pos = b.pos, .txval = Val(b.txval), .iamt = Val(b.iamt), .csamt = Val(b.csamt), .camt = Val(b.camt), .samt = Val(b.samt)}
                    itemvalues = cp1

                Else
                    Dim cp1 = New With {.sply_ty = b.SplyTy, .rt = Val(b.rt), .typ = b.typ, .pos = b.pos, .txval = Val(b.txval), .iamt = 0, .csamt = Val(b.csamt), .camt = Val(b.camt), .samt = Val(b.samt)}
                    itemvalues = cp1
                End If
                b2cs.Add(itemvalues)

            Next

            Dim cdnr As New List(Of Object)


            For Each b As GstR1Request.CdnrTransaction In R1.cdnr

                Dim itb As New List(Of Object)
                For Each inv As GstR1Request.CreditDebitNote In b.nt

                    Dim it As New List(Of Object)

                    For Each itm As GstR1Request.Item In inv.itms

                        Dim itemvalues As Object = New Object()
                        ' Credit/debit note items drop the keys that do not apply. An inter-state
                        ' item has iamt and no camt or samt keys. Otherwise it has camt and samt
                        ' and no iamt key. Values are passed through unconverted.
                        If itm.ItmDet.iamt > 0 Then
                            Dim cp = New With {.txval = itm.ItmDet.txval, .rt = itm.ItmDet.rt, .iamt = itm.ItmDet.iamt, .csamt = itm.ItmDet.csamt}
                            itemvalues = New With {.num = itm.num, .itm_det = cp}

                        Else
                            Dim cp = New With {.txval = itm.ItmDet.txval, .rt = itm.ItmDet.rt, .camt = itm.ItmDet.camt, .samt = itm.ItmDet.samt, .csamt = itm.ItmDet.csamt}
                            itemvalues = New With {.num = itm.num, .itm_det = cp}
                        End If

                        it.Add(itemvalues)

                    Next
                    ' Each note carries its own pos, rchrg and inv_typ, and these are nested under
                    ' the counterparty's nt list built below.
                    Dim cp1 = New With {.ntty = inv.ntty,
                    .nt_num = inv.NtNum,
                        .nt_dt = inv.NtDt,
                        .pos = inv.pos,
                        .rchrg = inv.rchrg,
                        .inv_typ = inv.InvTyp,
                        .val = inv.val, .itms = it}

                    itb.Add(cp1)
                Next

                Dim cpo = New With {.ctin = b.ctin, .nt = itb}
                cdnr.Add(cpo)

            Next

            Dim cdnur As New List(Of Object)


            ' Unregistered-party notes have no counterparty grouping: each note is a top-level
            ' entry holding its items directly.
            For Each b As GstR1Request.CdnurTransaction In R1.cdnur


                Dim it As New List(Of Object)

                For Each itm As GstR1Request.Item In b.itms
                    Dim itemvalues As Object = New Object()
                    If itm.ItmDet.iamt > 0 Then
                        itemvalues = New With {.num = itm.num, .itm_det = New With {.txval = itm.ItmDet.txval, .rt = itm.ItmDet.rt, .iamt = itm.ItmDet.iamt, .csamt = itm.ItmDet.csamt}}
                    Else
                        itemvalues = New With {.num = itm.num, .itm_det = New With {.txval = itm.ItmDet.txval, .rt = itm.ItmDet.rt, .camt = itm.ItmDet.camt, .samt = itm.ItmDet.samt, .csamt = itm.ItmDet.csamt}}
                    End If

                    it.Add(itemvalues)

                Next
                Dim cp1 = New With {.typ = b.typ,
                        .ntty = b.ntty,
                        .nt_num = b.NtNum,
                        .nt_dt = b.NtDt,
                        .pos = b.pos,
                        .val = b.val, .itms = it}
                cdnur.Add(cp1)

            Next

            ' Nil-rated, exempt and non-GST amounts are collected per supply type into one inv
            ' list. R1.nil must not be Nothing.
            Dim nil As New Object()
            Dim inv0 As New List(Of Object)
            For Each i As GstR1Request.NilInvoice In R1.nil.inv

                Dim nilArray As Object = New Object()


                nilArray = New With {.sply_ty = i.SplyTy, .nil_amt = i.NilAmt, .expt_amt = i.ExptAmt, .ngsup_amt = i.NgsupAmt}
                inv0.Add(nilArray)

            Next

            nil = New With {.inv = inv0}


            Dim hsn As New Object()
            Dim invHSNB2b As New List(Of Object)
            Dim invHSNB2c As New List(Of Object)


            For Each i As GstR1Request.HsnItem In R1.hsn.HsnB2b

                Dim hsnB2bArray As Object = New Object()
                ' Both branches build identical objects, so the iamt test does not change the HSN
                ' output. The same holds for the B2C loop below.
                If i.iamt > 0 Then
                    hsnB2bArray = New With {.num = i.num, .hsn_sc = i.HsnSc, .user_desc = i.UserDesc, .desc = i.desc, .uqc = i.uqc, .qty = Val(i.qty), .rt = Val(i.rt), .txval = Val(i.txval), .iamt = Val(i.iamt), .camt = Val(i.camt), .samt = Val(i.samt), .csamt = Val(i.csamt)}

                Else
                    hsnB2bArray = New With {.num = i.num, .hsn_sc = i.HsnSc, .user_desc = i.UserDesc, .desc = i.desc, .uqc = i.uqc, .qty = Val(i.qty), .rt = Val(i.rt), .txval = Val(i.txval), .iamt = Val(i.iamt), .camt = Val(i.camt), .samt = Val(i.samt), .csamt = Val(i.csamt)}

                End If

                invHSNB2b.Add(hsnB2bArray)

            Next


            For Each i As GstR1Request.HsnItem In R1.hsn.HsnB2c

                Dim hsnB2cArray As Object = New Object()
                If i.iamt > 0 Then
                    hsnB2cArray = New With {.num = i.num, .hsn_sc = i.HsnSc, .user_desc = i.UserDesc, .desc = i.desc, .uqc = i.uqc, .qty = Val(i.qty), .rt = Val(i.rt), .txval = Val(i.txval), .iamt = Val(i.iamt), .camt = Val(i.camt), .samt = Val(i.samt), .csamt = Val(i.csamt)}

                Else
                    hsnB2cArray = New With {.num = i.num, .hsn_sc = i.HsnSc, .user_desc = i.UserDesc, .desc = i.desc, .uqc = i.uqc, .qty = Val(i.qty), .rt = Val(i.rt), .txval = Val(i.txval), .iamt = Val(i.iamt), .camt = Val(i.camt), .samt = Val(i.samt), .csamt = Val(i.csamt)}

                End If

                invHSNB2c.Add(hsnB2cArray)

            Next


            ' hsn gets only the sub-lists that have rows. When both are empty it stays a bare
            ' Object, and the check further down keeps it out of the output.
            If invHSNB2b.Count > 0 AndAlso invHSNB2c.Count > 0 Then


                hsn = New With {.hsn_b2b = invHSNB2b, .hsn_b2c = invHSNB2c}


            ElseIf invHSNB2b.Count > 0 Then

                hsn = New With {.hsn_b2b = invHSNB2b}

            ElseIf invHSNB2c.Count > 0 Then

                hsn = New With {.hsn_b2c = invHSNB2c}

            End If

            Dim docIsuue As New Object()
            Dim doc As New List(Of Object)


            For Each i As GstR1Request.DocDetail In R1.DocIssue.DocDet

                Dim docArray As Object = New Object()
                ' cancel, FromSn, NetIssue, num, ToSn, TotNum
                Dim doc_det As New List(Of Object)
                ' FromSn and ToSn are emitted under the keys from and to. The brackets escape
                ' those reserved words so they can be used as property names.
                For Each w As GstR1Request.Doc In i.Docs
                    Dim docArray1 = New With {.cancel = w.cancel, .[from] = w.FromSn, .net_issue = w.NetIssue, .num = w.num, .[to] = w.ToSn, .totnum = w.TotNum}
                    doc_det.Add(docArray1)
                Next
                docArray = New With {.doc_num = i.DocNum, .doc_typ = i.DocTyp, .docs = doc_det}
                doc.Add(docArray)

            Next
            ' docIsuue is only replaced when there are document rows. Its addition below is
            ' guarded by the same count.
            If doc.Count > 0 Then
                docIsuue = New With {.doc_det = doc}
            End If

            ' The dictionary's keys become top-level JSON properties. Add throws on a duplicate
            ' key, so each section is added at most once.
            Dim gstr1JsonFinal As New Dictionary(Of String, Object)
            gstr1JsonFinal.Add("gstin", R1.gstin)
            gstr1JsonFinal.Add("fp", R1.fp)
            gstr1JsonFinal.Add("version", R1.version)
            gstr1JsonFinal.Add("hash", R1.hash)

            ' gt and cur_gt are always sent as 0 rather than taken from R1.
            gstr1JsonFinal.Add("gt", 0)
            gstr1JsonFinal.Add("cur_gt", 0)

            If b2b.Count > 0 Then
                gstr1JsonFinal.Add("b2b", b2b)
            End If

            If b2cl.Count > 0 Then
                gstr1JsonFinal.Add("b2cl", b2cl)
            End If
            If b2cs.Count > 0 Then
                gstr1JsonFinal.Add("b2cs", b2cs)
            End If
            If cdnr.Count > 0 Then
                gstr1JsonFinal.Add("cdnr", cdnr)
            End If
            If cdnur.Count > 0 Then
                gstr1JsonFinal.Add("cdnur", cdnur)
            End If
            ' nil is added only when inv0 has rows, and hsn only when either HSN list has rows. An
            ' empty section therefore produces no key at all, not an empty array.
            If inv0.Count > 0 Then
                gstr1JsonFinal.Add("nil", nil)
            End If

            If invHSNB2b.Count > 0 OrElse invHSNB2c.Count > 0 Then
                gstr1JsonFinal.Add("hsn", hsn)
            End If
            If doc.Count > 0 Then

                gstr1JsonFinal.Add("doc_issue", docIsuue)
            End If


            ' MaxJsonLength is raised to its upper bound so a large return can still be
            ' serialized.
            Dim js1 As New System.Web.Script.Serialization.JavaScriptSerializer()
            js1.MaxJsonLength = Integer.MaxValue
            requestJson = js1.Serialize(gstr1JsonFinal).ToString()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        Return requestJson
    End Function


    ''' <summary>
    ''' Sets the bar's value directly. A WinForms ProgressBar throws if the value falls outside
    ''' Minimum to Maximum, so ReportMaxCount_PleasewaitFormPgBar should be called first with a
    ''' large enough count.
    ''' </summary>
    Public Sub ReportProgress_PleasewaitFormPgBar(intPg As Integer)
        pleasewaitform.pgBar.Value = intPg

    End Sub

    ''' <summary>
    ''' Resets the value to 0 before applying the new maximum, so each run starts from an empty bar.
    ''' </summary>
    Public Sub ReportMaxCount_PleasewaitFormPgBar(intPg As Integer)
        pleasewaitform.pgBar.Value = 0
        pleasewaitform.pgBar.Maximum = intPg

    End Sub
    ''' <summary>
    ''' The string parameter is shown as the status text in lblMsg2 on the same pleasewaitform.
    ''' </summary>
    Public Sub ReportProgressName_PleasewaitFormPgBar(intPg As String)
        pleasewaitform.lblMsg2.Text = intPg

    End Sub
End Class
