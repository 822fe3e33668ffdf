' Loads a lens item for the left or right eye, or a frame item, from the OLE DB items table into
' the form's fields, then moves focus to the next entry box. Get_ItemDetail queries the current
' item code for the chosen eye and picks a selling rate: the party's special rate if one exists,
' otherwise the rate column that matches the party's rate category. It then copies the row's tax,
' GST, MRP and rate columns into the per-eye fields. A right-eye lookup also overwrites every
' left-eye field with the same item, while a left-eye lookup changes only the left.
' Get_ItemDetailCateg does the same for the frame code and resets the frame quantity to 1.
Imports System.Data.OleDb

Partial Public Class OpticalToolCalcForm
    Inherits Form

    '''''''''''''''''''''''''' ITEM
    Public myItemR_SmsCode As String
    ''' <summary>
    ''' Last right-eye item code recorded by Get_ItemDetail. A right-eye lookup that brings a new
    ''' code also resyncs myOldItemL_Code.
    ''' </summary>
    Public myOldItemR_Code As Double

    Public myItemL_SmsCode As String
    Public myOldItemL_Code As Double

    ''' <summary>
    ''' Frame quantity box. Get_ItemDetailCateg sets it to 1 and focuses it after loading a frame.
    ''' </summary>
    Public WithEvents txtF_qty As TextBox

    ''' <summary>
    ''' Only "L" selects the left eye; any other value is handled as the right eye, which fills both
    ''' eyes. The caller must set myItemL_Code or myItemR_Code first, because that value is written
    ''' into the SQL text for both the item filter and the special-rate subquery.
    ''' </summary>
    Sub Get_ItemDetail(ByVal eye As String)
        Dim query As String = String.Empty
        If eye = "L" Then
            ' The subquery returns the ratea of a rate row whose code matches this item and whose
            ' pcode equals the bound party code. It comes back as splrates, which is null when no
            ' such row exists.
            query = "select i.smscode,i.code,i.name,i.billname,i.packing,i.unit,i.taxl,i.saltax,i.salinex,i.taxc,i.purtax,i.purinex,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex " &
                ",i.mrp,i.pack,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,i.lprate,i.minimum as mini" &
                ",i.maximum as maxi,i.fixdis,i.fixdis1,(select ratea from rate where rate.code like " & myItemL_Code & " and rate.pcode=?)as splrates from items i" &
                " where i.code=" & myItemL_Code & " order by i.billname "
        Else
            query = "select i.smscode,i.code,i.name,i.billname,i.packing,i.unit,i.taxl,i.saltax,i.salinex,i.taxc,i.purtax,i.purinex,i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,i.pgstinex " &
                ",i.mrp,i.pack,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,i.lprate,i.minimum as mini" &
                ",i.maximum as maxi,i.fixdis,i.fixdis1,(select ratea from rate where rate.code like " & myItemR_Code & " and rate.pcode=?)as splrates from items i" &
                " where i.code=" & myItemR_Code & " order by i.billname "
        End If
        Dim connection As New OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()
        Dim adapter As New OleDbDataAdapter(query, connection)
        ' OLE DB binds placeholders by position, so this value fills the single ? in the subquery
        ' whatever its name. A Nothing party code is sent as an empty string.
        adapter.SelectCommand.Parameters.AddWithValue("@pcode", If(myPartyCode, String.Empty))
        Dim table As New DataSet
        adapter.Fill(table, "item_table")
        connection.Close()
        ' When no item row is found, every field keeps its earlier value, but the focus step below
        ' still runs.
        If table.Tables(0).Rows.Count > 0 Then
            Dim row As DataRow
            row = table.Tables("item_table").Rows(0)
            ' A null splrates becomes an empty string here, so the category-rate branch is taken.
            ' A party special rate always wins over the category rate.
            If Trim(row("splrates").ToString) <> String.Empty Then
                If eye = "L" Then
                    myItemL_SRate = Val(row("splrates").ToString)
                Else
                    ' A right-eye lookup gives the same selling rate to both eyes.
                    myItemR_SRate = Val(row("splrates").ToString)
                    myItemL_SRate = Val(row("splrates").ToString)
                End If
            Else
                ' Maps the party's rate label to a column of the same row. For example, "D-Rate"
                ' gives "rated", "M.R.P." gives "mrp" and "Pur.Rate" gives "prate". Any other
                ' label, including an empty one, falls back to "ratea".
                Dim myrate As String = IIf(myPartyRate = "A-Rate", "ratea", IIf(myPartyRate = "B-Rate", "rateb", IIf(myPartyRate = "C-Rate", "ratec", IIf(myPartyRate = "D-Rate", "rated", IIf(myPartyRate = "E-Rate", "ratee",
                             IIf(myPartyRate = "F-Rate", "ratef", IIf(myPartyRate = "G-Rate", "rateg", IIf(myPartyRate = "H-Rate", "rateh", IIf(myPartyRate = "I-Rate", "ratei", IIf(myPartyRate = "M.R.P.", "mrp",
                             IIf(myPartyRate = "Pur.Rate", "prate", "ratea")))))))))))
                ''left eye
                If eye = "L" Then
                    myItemL_SRate = Val(row(myrate).ToString)
                Else
                    myItemR_SRate = Val(row(myrate).ToString)
                    myItemL_SRate = Val(row(myrate).ToString)
                End If
            End If
            If eye = "L" Then
                myItemL_Code = Val(row("code").ToString)
                myItemL_CodeName = Trim(row("Name").ToString)
                myItemL_Name = Trim(row("billname").ToString)
                ' Concatenating with an empty string turns a DBNull smscode into "" before
                ' trimming.
                myItemL_SmsCode = Trim(row("smscode") & String.Empty)
                myItemL_Packing = Trim(row("packing").ToString)
                myItemL_Unit = Trim(row("unit").ToString)
                myItemL_Taxt = Trim(row("taxl").ToString)
                myItemL_Tax = Val(row("saltax").ToString)
                myItemL_TaxIE = Trim(row("salinex").ToString)
                myItemL_TaxCT = Trim(row("taxc").ToString)
                myItemL_TaxC = Val(row("purtax").ToString)
                myItemL_Taxcie = Trim(row("purinex").ToString)
                ''''/'''''' gst field /'''''''''
                gstTypeL = Trim(row("gsttype"))
                ' For lenses IGST is set to 0 and only SGST and CGST come from the row; the frame
                ' lookup reads igst instead. The inclusive/exclusive flag is taken from sgstinex.
                IgstL = 0.0
                SgstL = Val(row("sgst"))
                CgstL = Val(row("cgst"))
                gstInExL = Trim(row("sgstinex"))
                ''''/'''''' end gst field /'''''''''''''

                myItemL_Mrp = Val(row("mrp").ToString)
                myItemL_Pack = Val(row("pack").ToString)
                myItemL_RateA = Val(row("ratea").ToString)
                myItemL_RateB = Val(row("rateb").ToString)
                myItemL_RateC = Val(row("ratec").ToString)
                myItemL_RateD = Val(row("rated").ToString)
                myItemL_RateE = Val(row("ratee").ToString)
                myItemL_RateF = Val(row("ratef").ToString)
                myItemL_RateG = Val(row("rateg").ToString)
                myItemL_RateH = Val(row("rateh").ToString)
                myItemL_RateI = Val(row("ratei").ToString)
                ' Shows the bill name, not the item name, in the left item box.
                txtItemNameL.Text = myItemL_Name
            Else
                'if eye R
                myItemR_Code = Val(row("code").ToString)
                myItemR_CodeName = Trim(row("Name").ToString)
                myItemR_Name = Trim(row("billname").ToString)
                myItemR_SmsCode = Trim(row("smscode") & String.Empty)
                myItemR_Packing = Trim(row("packing").ToString)
                myItemR_Unit = Trim(row("unit").ToString)
                myItemR_Taxt = Trim(row("taxl").ToString)
                myItemR_Tax = Val(row("saltax").ToString)
                myItemR_TaxIE = Trim(row("salinex").ToString)
                myItemR_TaxCT = Trim(row("taxc").ToString)
                myItemR_TaxC = Val(row("purtax").ToString)
                myItemR_Taxcie = Trim(row("purinex").ToString)
                ''''/'''''' gst field /'''''''''
                gstTypeR = Trim(row("gsttype"))
                IgstR = 0.0
                SgstR = Val(row("sgst"))
                CgstR = Val(row("cgst"))
                gstInExR = Trim(row("sgstinex"))
                ''''/'''''' end gst field /'''''''''''''

                myItemR_Mrp = Val(row("mrp").ToString)
                myItemR_Pack = Val(row("pack").ToString)
                myItemR_RateA = Val(row("ratea").ToString)
                myItemR_RateB = Val(row("rateb").ToString)
                myItemR_RateC = Val(row("ratec").ToString)
                myItemR_RateD = Val(row("rated").ToString)
                myItemR_RateE = Val(row("ratee").ToString)
                myItemR_RateF = Val(row("ratef").ToString)
                myItemR_RateG = Val(row("rateg").ToString)
                myItemR_RateH = Val(row("rateh").ToString)
                myItemR_RateI = Val(row("ratei").ToString)
                txtItemNameR.Text = myItemR_Name

                ''' left eye
                myItemL_Code = Val(row("code").ToString)
                myItemL_CodeName = Trim(row("Name").ToString)
                myItemL_Name = Trim(row("billname").ToString)
                myItemL_SmsCode = Trim(row("smscode") & String.Empty)
                myItemL_Packing = Trim(row("packing").ToString)
                myItemL_Unit = Trim(row("unit").ToString)
                myItemL_Taxt = Trim(row("taxl").ToString)
                myItemL_Tax = Val(row("saltax").ToString)
                myItemL_TaxIE = Trim(row("salinex").ToString)
                myItemL_TaxCT = Trim(row("taxc").ToString)
                myItemL_TaxC = Val(row("purtax").ToString)
                myItemL_Taxcie = Trim(row("purinex").ToString)
                ''''/'''''' gst field /'''''''''
                gstTypeL = Trim(row("gsttype"))
                IgstL = 0.0
                SgstL = Val(row("sgst"))
                CgstL = Val(row("cgst"))
                gstInExL = Trim(row("sgstinex"))
                ''''/'''''' end gst field /'''''''''''''

                myItemL_Mrp = Val(row("mrp").ToString)
                myItemL_Pack = Val(row("pack").ToString)
                myItemL_RateA = Val(row("ratea").ToString)
                myItemL_RateB = Val(row("rateb").ToString)
                myItemL_RateC = Val(row("ratec").ToString)
                myItemL_RateD = Val(row("rated").ToString)
                myItemL_RateE = Val(row("ratee").ToString)
                myItemL_RateF = Val(row("ratef").ToString)
                myItemL_RateG = Val(row("rateg").ToString)
                myItemL_RateH = Val(row("rateh").ToString)
                myItemL_RateI = Val(row("ratei").ToString)
                txtItemNameL.Text = myItemL_Name
            End If
        End If
        If eye = "L" Then
            ' Records the newly loaded code as the old code; an unchanged code leaves it as it is.
            If myItemL_Code <> myOldItemL_Code Then
                myOldItemL_Code = myItemL_Code
            End If
            ' Focus goes to the diameter box when it is shown, otherwise to the sphere box for the
            ' same eye.
            If txtDiaL.Visible Then
                txtDiaL.Focus()
            Else
                txtL_sph.Focus()
            End If
        Else
            ' Both old codes are updated here because a right-eye lookup has just changed the
            ' left-eye code too.
            If myItemR_Code <> myOldItemR_Code Then
                myOldItemR_Code = myItemR_Code
                myOldItemL_Code = myItemL_Code
            End If
            If txtDiaR.Visible Then
                txtDiaR.Focus()
            Else
                txtR_sph.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the frame item named by itemFrameCode into the itemFrame fields and the GST fields for
    ''' the frame. That value must be set before the call and is written into the SQL text.
    ''' </summary>
    Sub Get_ItemDetailCateg()
        Dim connection As New OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()
        Dim query As String = "select code,Name,billname,packing,unit,taxl,saltax,salinex," &
            "mrp,ratea,pack, " &
            " gsttype,sgst,cgst,igst,sgstinex,pgstinex  from items" &
            " WHERE code=" & itemFrameCode & " order by code"
        Dim adapter As New OleDbDataAdapter(query, connection)
        Dim table As New DataSet
        adapter.Fill(table, "item_table")
        connection.Close()
        ' Fields are filled only when exactly one row matches, so the loop runs once. If no row
        ' matches, or more than one does, the earlier frame values stay in place.
        If table.Tables(0).Rows.Count = 1 Then
            For Each row As DataRow In table.Tables(0).Rows
                ' Rewrites itemFrameCode from the row. Val gives the numeric form of the stored
                ' code.
                itemFrameCode = Val(row("code").ToString)
                itemFramecodename = Trim(row("Name").ToString)
                itemFramename = Trim(row("billname").ToString)
                itemFramepacking = Trim(row("packing").ToString)
                itemFrameunit = Trim(row("unit").ToString)
                itemFrametaxt = Trim(row("taxl").ToString)
                itemFrametax = Val(row("saltax").ToString)
                itemFrametaxie = Trim(row("salinex").ToString)
                itemFramemrp = Val(row("mrp").ToString)
                itemFramepack = Val(row("pack").ToString)
                itemFrameRateA = Val(row("ratea").ToString)

                txtF_name.Text = itemFramename

                ''''/'''''' gst field /'''''''''
                gstTypeF = Trim(row("gsttype"))
                ' Unlike the lens lookup, the frame keeps the IGST value stored on the item.
                IgstF = Val(row("igst"))
                SgstF = Val(row("sgst"))
                CgstF = Val(row("cgst"))
                gstInExF = Trim(row("sgstinex"))
                ''''/'''''' end gst field /'''''''''''''
            Next
        End If

        ' Keeps itemFrameCodeOld in step with the frame code just loaded.
        If itemFrameCode <> itemFrameCodeOld Then
            itemFrameCodeOld = itemFrameCode
        End If
        ' Every frame lookup resets the quantity to 1 and focuses the quantity box, even when no
        ' row was found.
        txtF_qty.Text = "1"
        txtF_qty.Focus()
    End Sub
End Class
