' Loads lens and frame items from the items table over OLE DB and copies their name, tax, GST and
' rate columns into the form's per-side fields and text boxes. Get_ItemDetail handles a lens for
' the left or right eye and picks a sale rate: a party-specific rate from the rate table wins over
' the party's rate column. Get_ItemDetailCateg does the same for the frame item, without the
' special-rate lookup. Both methods read the current item code from a form field, overwrite it
' from the fetched row, and compare it with a stored old code so the rate box is reset only when
' the item changes. Each ends by moving focus to the next entry box.
Imports System.Data.OleDb
Partial Friend Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' eye "L" targets the left lens; any other value is treated as the right lens, and that path
    ''' also copies the same item into the left-side fields.
    ''' </summary>
    Public Sub Get_ItemDetail(eye As String)
        Dim sqlstring As String = String.Empty
        ' The item code is concatenated into the SQL text twice, in the special-rate subquery and
        ' in the main filter, so the code field must already hold the chosen item's numeric code
        ' before the call.
        If eye = "L" Then
            sqlstring = "select i.smscode,i.code,i.name,i.billname,i.packing,i.unit,i.taxl,i.saltax,i.salinex,i.taxc,i.purtax,i.purinex,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex ,i.mrp,i.pack,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,i.lprate,i.minimum as mini,i.maximum as maxi,i.fixdis,i.fixdis1,(select ratea from rate where rate.code like " & myItemL_Code & " and rate.pcode=?)as splrates from items i where i.code=" & myItemL_Code & " order by i.billname "
        Else
            sqlstring = "select i.smscode,i.code,i.name,i.billname,i.packing,i.unit,i.taxl,i.saltax,i.salinex,i.taxc,i.purtax,i.purinex,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex ,i.mrp,i.pack,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,i.lprate,i.minimum as mini,i.maximum as maxi,i.fixdis,i.fixdis1,(select ratea from rate where rate.code like " & myItemR_Code & " and rate.pcode=?)as splrates from items i where i.code=" & myItemR_Code & " order by i.billname "
        End If
        ' The connection is opened before the Try, so an open failure propagates without reaching
        ' the Finally; once it is open, Close runs even if Fill throws.
        Dim pcon As New OleDbConnection
        pcon.ConnectionString = connectionString

        pcon.Open()

        Dim dsta As New DataSet
        Try
            Dim rsta As New OleDbDataAdapter(sqlstring, pcon)
            ' OLE DB binds parameters by position, so this single value fills the only "?", the
            ' party code in the rate subquery; a Nothing party code becomes an empty string.
            rsta.SelectCommand.Parameters.AddWithValue("?", If(myPartyCode, String.Empty))
            rsta.Fill(dsta, "item_table")
        Finally
            pcon.Close()
        End Try


        ' With no matching row nothing is assigned, and the code fields keep whatever they held,
        ' which the old-code checks below then compare.
        If dsta.Tables(0).Rows.Count > 0 Then


            Dim rw As DataRow = dsta.Tables("item_table").Rows(0)
            ' A non-blank special rate from the rate table wins over the party's rate column. Val
            ' reads the leading numeric part, so "125.50" gives 125.5 and non-numeric text gives
            ' 0.
            If Trim(rw("splrates").ToString) <> String.Empty Then
                If eye = "L" Then
                    myItemL_SRate = Val(rw("splrates").ToString)
                Else
                    myItemR_SRate = Val(rw("splrates").ToString)
                    myItemL_SRate = Val(rw("splrates").ToString)
                End If
            Else
                ' Maps the party's rate label to a column of the fetched row, e.g. "C-Rate" gives
                ' "ratec" and "Pur.Rate" gives "prate"; any other label, including an empty one,
                ' falls back to "ratea".
                Dim myRate As String = IIf(myPartyRate = "A-Rate", "ratea", IIf(myPartyRate = "B-Rate", "rateb", IIf(myPartyRate = "C-Rate", "ratec", IIf(myPartyRate = "D-Rate", "rated", IIf(myPartyRate = "E-Rate", "ratee", IIf(myPartyRate = "F-Rate", "ratef", IIf(myPartyRate = "G-Rate", "rateg", IIf(myPartyRate = "H-Rate", "rateh", IIf(myPartyRate = "I-Rate", "ratei", IIf(myPartyRate = "M.R.P.", "mrp", IIf(myPartyRate = "Pur.Rate", "prate", "ratea")))))))))))
                If eye = "L" Then
                    myItemL_SRate = Val(rw(myRate).ToString)
                Else
                    ' A right-eye selection sets the same rate for both sides, so the left lens is
                    ' priced like the right.
                    myItemR_SRate = Val(rw(myRate).ToString)
                    myItemL_SRate = Val(rw(myRate).ToString)
                End If
            End If

            If eye = "L" Then
                myItemL_Code = Val(rw("code").ToString)
                myItemL_CodeName = Trim(rw("Name").ToString)
                myItemL_Name = Trim(rw("billname").ToString)
                myItemL_SmsCode = Trim(rw("smscode") & String.Empty)
                myItemL_Packing = Trim(rw("packing").ToString)
                myItemL_Unit = Trim(rw("unit").ToString)
                myItemL_Taxt = Trim(rw("taxl").ToString)
                myItemL_Tax = Val(rw("saltax").ToString)
                myItemL_TaxIE = Trim(rw("salinex").ToString)
                myItemL_TaxCT = Trim(rw("taxc").ToString)
                myItemL_TaxC = Val(rw("purtax").ToString)
                myItemL_Taxcie = Trim(rw("purinex").ToString)

                ' IGST is forced to 0 for lens items while SGST and CGST come from the row;
                ' gstInExL is taken from the sgstinex column.
                gstTypeL = Trim(rw("gsttype"))
                IgstL = 0
                SgstL = Val(rw("sgst"))
                CgstL = Val(rw("cgst"))
                gstInExL = Trim(rw("sgstinex"))

                myItemL_Mrp = Val(rw("mrp").ToString)
                myItemL_Pack = Val(rw("pack").ToString)
                myItemL_RateA = Val(rw("ratea").ToString)
                myItemL_RateB = Val(rw("rateb").ToString)
                myItemL_RateC = Val(rw("ratec").ToString)
                myItemL_RateD = Val(rw("rated").ToString)
                myItemL_RateE = Val(rw("ratee").ToString)
                myItemL_RateF = Val(rw("ratef").ToString)
                myItemL_RateG = Val(rw("rateg").ToString)
                myItemL_RateH = Val(rw("rateh").ToString)
                myItemL_RateI = Val(rw("ratei").ToString)

                txtItemNameL.Text = myItemL_Name
            Else
                ' The right-eye path fills the R fields, then repeats the full set for L below, so
                ' both sides carry the same item after one right-eye pick.
                myItemR_Code = Val(rw("code").ToString)
                myItemR_CodeName = Trim(rw("Name").ToString)
                myItemR_Name = Trim(rw("billname").ToString)
                myItemR_SmsCode = Trim(rw("smscode") & String.Empty)
                myItemR_Packing = Trim(rw("packing").ToString)
                myItemR_Unit = Trim(rw("unit").ToString)
                myItemR_Taxt = Trim(rw("taxl").ToString)
                myItemR_Tax = Val(rw("saltax").ToString)
                myItemR_TaxIE = Trim(rw("salinex").ToString)
                myItemR_TaxCT = Trim(rw("taxc").ToString)
                myItemR_TaxC = Val(rw("purtax").ToString)
                myItemR_Taxcie = Trim(rw("purinex").ToString)

                gstTypeR = Trim(rw("gsttype"))
                IgstR = 0
                SgstR = Val(rw("sgst"))
                CgstR = Val(rw("cgst"))
                gstInExR = Trim(rw("sgstinex"))

                myItemR_Mrp = Val(rw("mrp").ToString)
                myItemR_Pack = Val(rw("pack").ToString)
                myItemR_RateA = Val(rw("ratea").ToString)
                myItemR_RateB = Val(rw("rateb").ToString)
                myItemR_RateC = Val(rw("ratec").ToString)
                myItemR_RateD = Val(rw("rated").ToString)
                myItemR_RateE = Val(rw("ratee").ToString)
                myItemR_RateF = Val(rw("ratef").ToString)
                myItemR_RateG = Val(rw("rateg").ToString)
                myItemR_RateH = Val(rw("rateh").ToString)
                myItemR_RateI = Val(rw("ratei").ToString)

                txtItemNameR.Text = myItemR_Name

                myItemL_Code = Val(rw("code").ToString)
                myItemL_CodeName = Trim(rw("Name").ToString)
                myItemL_Name = Trim(rw("billname").ToString)
                myItemL_SmsCode = Trim(rw("smscode") & String.Empty)
                myItemL_Packing = Trim(rw("packing").ToString)
                myItemL_Unit = Trim(rw("unit").ToString)
                myItemL_Taxt = Trim(rw("taxl").ToString)
                myItemL_Tax = Val(rw("saltax").ToString)
                myItemL_TaxIE = Trim(rw("salinex").ToString)
                myItemL_TaxCT = Trim(rw("taxc").ToString)
                myItemL_TaxC = Val(rw("purtax").ToString)
                myItemL_Taxcie = Trim(rw("purinex").ToString)

                gstTypeL = Trim(rw("gsttype"))
                IgstL = 0
                SgstL = Val(rw("sgst"))
                CgstL = Val(rw("cgst"))
                gstInExL = Trim(rw("sgstinex"))

                myItemL_Mrp = Val(rw("mrp").ToString)
                myItemL_Pack = Val(rw("pack").ToString)
                myItemL_RateA = Val(rw("ratea").ToString)
                myItemL_RateB = Val(rw("rateb").ToString)
                myItemL_RateC = Val(rw("ratec").ToString)
                myItemL_RateD = Val(rw("rated").ToString)
                myItemL_RateE = Val(rw("ratee").ToString)
                myItemL_RateF = Val(rw("ratef").ToString)
                myItemL_RateG = Val(rw("rateg").ToString)
                myItemL_RateH = Val(rw("rateh").ToString)
                myItemL_RateI = Val(rw("ratei").ToString)

                txtItemNameL.Text = myItemL_Name
            End If
        End If


        ' The rate box is overwritten only when the item differs from the last one priced on that
        ' side; re-selecting the same item keeps any rate the user typed, e.g. old code 15 and new
        ' code 15 leaves txtL_rate untouched.
        If eye = "L" Then
            If myItemL_Code <> myOldItemL_Code Then
                txtL_rate.Text = Format(myItemL_SRate, "0.00")
                myOldItemL_Code = myItemL_Code
            End If
            ' Focus moves to the diameter box when it is shown, otherwise to txtL_sph.
            If txtDiaL.Visible = True Then
                txtDiaL.Focus()
            Else
                txtL_sph.Focus()
            End If
        Else
            If myItemR_Code <> myOldItemR_Code Then
                txtR_rate.Text = Format(myItemR_SRate, "0.00")
                myOldItemR_Code = myItemR_Code
            End If
            ' A right-eye pick also changed the left code, so the left rate box is refreshed by
            ' the same rule.
            If myItemL_Code <> myOldItemL_Code Then
                txtL_rate.Text = Format(myItemL_SRate, "0.00")
                myOldItemL_Code = myItemL_Code
            End If
            If txtDiaR.Visible = True Then
                txtDiaR.Focus()
            Else
                txtR_sph.Focus()

            End If

        End If
    End Sub
    ''' <summary>
    ''' Looks up the frame item named by itemFrameCode with the same open-fill-close pattern, but
    ''' with no party parameter or special-rate subquery.
    ''' </summary>
    Public Sub Get_ItemDetailCateg()
        Dim pcon As New OleDbConnection
        pcon.ConnectionString = connectionString

        pcon.Open()

        Dim sqlstring As String = "select code,Name,billname,packing,unit,taxl,saltax,salinex,mrp,ratea,pack,  gsttype,sgst,cgst,igst,sgstinex,pgstinex  from items WHERE code=" & itemFrameCode & " order by code"
        Dim dsta As New DataSet
        Try
            Dim rsta As New OleDbDataAdapter(sqlstring, pcon)
            rsta.Fill(dsta, "item_table")
        Finally
            pcon.Close()
        End Try


        ' Fields are copied only when exactly one row matches; zero or several rows leave every
        ' frame field as it was.
        If dsta.Tables(0).Rows.Count = 1 Then



            For Each rw As DataRow In dsta.Tables(0).Rows
                itemFrameCode = Val(rw("code").ToString)
                itemFramecodename = Trim(rw("Name").ToString)
                itemFramename = Trim(rw("billname").ToString)
                itemFramepacking = Trim(rw("packing").ToString)
                itemFrameunit = Trim(rw("unit").ToString)
                itemFrametaxt = Trim(rw("taxl").ToString)
                ' Numeric columns pass through Val and back to strings, so a blank or non-numeric
                ' value is stored as "0".
                itemFrametax = CStr(Val(rw("saltax").ToString))
                itemFrametaxie = Trim(rw("salinex").ToString)
                itemFramemrp = CStr(Val(rw("mrp").ToString))
                itemFramepack = CStr(Val(rw("pack").ToString))
                itemFrameRateA = CStr(Val(rw("ratea").ToString))
                txtF_name.Text = itemFramename

                gstTypeF = Trim(rw("gsttype"))
                ' Unlike the lens path, the frame keeps the igst value from the row.
                IgstF = Val(rw("igst"))
                SgstF = Val(rw("sgst"))
                CgstF = Val(rw("cgst"))
                gstInExF = Trim(rw("sgstinex"))

            Next
        End If

        ' This uses the same change check as the lenses: txtF_rate is reset from the A rate only
        ' for a new frame code, so a manually entered rate survives re-selection of the same
        ' frame.
        If itemFrameCode <> itemFrameCodeOld Then
            txtF_rate.Text = Format(Val(itemFrameRateA), "0.00")
            itemFrameCodeOld = itemFrameCode
        End If
        ' Quantity is reset to 1 and takes the focus on every call, whether or not a row was
        ' found.
        txtF_qty.Text = "1"
        txtF_qty.Focus()
    End Sub
End Class
