' Loads one student for editing. All four tables are read, keyed by myStudId, into separate
' DataTables before any control changes, and the connection is closed first. The grids are filled
' first, then the ledger fields, then the students fields, so where both rows hold an e-mail the
' non-empty students value wins. Photos are copied into new bitmaps so the image files are not
' left open.
Partial Class newadmissionform
    ''' <summary>
    ''' Fills the form for editing the student myStudId: the ledger row (name, scholar code,
    ''' addresses, city, mobile, e-mail, group code and name) and the students row (parents' names, gender, religion, category, remark, dates, class, state, country,
    ''' parents' details and photos), its course lines and qualification rows. The callers set myStudId and myScholar, then Show, then call
    ''' this.
    ''' </summary>
    Public Sub Fill_Form_ForModify()
        Dim led As New DataTable, std As New DataTable, crs As New DataTable, deg As New DataTable
        Using cn As New OleDb.OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDb.OleDbCommand("select * from ledgername where id=?", cn)
            ' Appending "" makes a Nothing id search for "". All four reads then find no rows and
            ' the cleared form stays as ClearForm left it.
            cmd.Parameters.AddWithValue("@id", myStudId & "")
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            da.Fill(led)
            cmd = New OleDb.OleDbCommand("select * from students where sid=?", cn)
            cmd.Parameters.AddWithValue("@sid", myStudId & "")
            da = New OleDb.OleDbDataAdapter(cmd)
            da.Fill(std)
            ' Ordering by sno brings qualifications and course lines back in their saved order.
            cmd = New OleDb.OleDbCommand("select * from courses where sid=? order by sno", cn)
            cmd.Parameters.AddWithValue("@sid", myStudId & "")
            da = New OleDb.OleDbDataAdapter(cmd)
            da.Fill(crs)
            cmd = New OleDb.OleDbCommand("select * from degrees where sid=? order by sno", cn)
            cmd.Parameters.AddWithValue("@sid", myStudId & "")
            da = New OleDb.OleDbDataAdapter(cmd)
            da.Fill(deg)
        End Using
        ' The qualification rows over the grid's blank row.
        For Each d As DataRow In deg.Rows
            ' The values go into DGV's columns in this fixed order: sno, degree, university,
            ' pyear, subjects, grad.
            DGV.Rows.Add(d("sno"), d("degree"), d("university"), d("pyear"), d("subjects"), d("grad"))
        Next
        ' The course lines over the grid's blank row, which stays last.
        For Each c As DataRow In crs.Rows
            ' Each course fills the current last row and then adds a new one. With two courses the
            ' grid ends holding two filled rows and one blank row.
            With DGV_Course.Rows(DGV_Course.Rows.Count - 1)
                For Each col As String In {"course", "sect", "fees", "disa", "netfees", "cid"}
                    ' Only columns the query returned are copied; the grid must have cells of the
                    ' same names.
                    If crs.Columns.Contains(col) Then .Cells(col).Value = c(col)
                Next
            End With
            DGV_Course.Rows.Add()
        Next
        ' Without a ledger row, the name, scholar number and group keep the values ClearForm set.
        If led.Rows.Count > 0 Then
            With led.Rows(0)
                txtSName.Text = .Item("lname") & ""
                txtScholar.Text = .Item("scode") & ""
                txtPadd1.Text = .Item("add") & ""
                txtPadd2.Text = .Item("add1") & ""
                txtLadd.Text = .Item("add2") & ""
                txtCity.Text = .Item("city") & ""
                txtMobile.Text = .Item("mobile") & ""
                txtEmail.Text = .Item("email") & ""
                ' myAcGroup is restored so that the update writes the same ordno and the matching
                ' ordnoid.
                myAcGroup = .Item("ordno") & ""
                txtAcGroup.Text = .Item("group") & ""
            End With
        End If
        If std.Rows.Count > 0 Then
            With std.Rows(0)
                ' An empty enrol keeps the myScholar the caller set; the scholar box itself shows
                ' the ledger's scode.
                myScholar = IIf((.Item("enrol") & "").Length > 0, .Item("enrol") & "", myScholar)
                myVoucher = Val(.Item("voucher") & "")
                txtFname.Text = .Item("fname") & ""
                txtMname.Text = .Item("mname") & ""
                If (.Item("gender") & "").Length > 0 Then txtMF.Text = .Item("gender") & ""
                txtReligion.Text = .Item("relegion") & ""
                If (.Item("categ") & "").Length > 0 Then txtCategary.Text = .Item("categ") & ""
                txtRemark.Text = .Item("remark") & ""
                ' A DBNull date fails IsDate, so its masked box stays empty; real dates are
                ' written as dd/MM/yyyy to fit the mask.
                If IsDate(.Item("admidate")) Then txtAdmitDate.Text = Format(CDate(.Item("admidate")), "dd/MM/yyyy")
                If IsDate(.Item("dob")) Then txtDOB.Text = Format(CDate(.Item("dob")), "dd/MM/yyyy")
                txtClassName.Text = .Item("class") & ""
                myClassId = Val(.Item("classid") & "")
                txtState.Text = .Item("states") & ""
                txtCountry.Text = .Item("country") & ""
                ' The students e-mail replaces the ledger's only when it is non-empty.
                If (.Item("email") & "").Length > 0 Then txtEmail.Text = .Item("email") & ""
                txtFPhone.Text = .Item("fphone") & ""
                txtFmobile.Text = .Item("fmobile") & ""
                ' Incomes are shown as stored, without the "0.00" format ClearForm uses.
                txtFIncome.Text = .Item("fincome") & ""
                txtFOccu.Text = .Item("foccu") & ""
                txtMPhone.Text = .Item("mphone") & ""
                txtMMobile.Text = .Item("mmobile") & ""
                txtMIncome.Text = .Item("mincome") & ""
                txtMoccu.Text = .Item("moccu") & ""
                If IsDate(.Item("fdob")) Then txtFDOB.Text = Format(CDate(.Item("fdob")), "dd/MM/yyyy")
                If IsDate(.Item("mdob")) Then txtMDOB.Text = Format(CDate(.Item("mdob")), "dd/MM/yyyy")
                If IsDate(.Item("fanni")) Then txtFatherAnnDATE.Text = Format(CDate(.Item("fanni")), "dd/MM/yyyy")
                mySimagePath = .Item("image") & ""
                myFimagePath = .Item("fimage") & ""
                myMimagePath = .Item("mimage") & ""
            End With
            For Each pic As KeyValuePair(Of PictureBox, String) In {New KeyValuePair(Of PictureBox, String)(pbSImage, mySimagePath),
                                                                 New KeyValuePair(Of PictureBox, String)(pbFimage, myFimagePath),
                                                                 New KeyValuePair(Of PictureBox, String)(pbMImage, myMimagePath)}
                ' An empty path or a missing file leaves that picture box unchanged.
                If pic.Value.Length > 0 AndAlso IO.File.Exists(pic.Value) Then
                    ' Image.FromFile keeps its file open until disposed, so a copy is kept and the
                    ' original is disposed at End Using.
                    Using img As Image = Image.FromFile(pic.Value)
                        pic.Key.Image = New Bitmap(img)
                    End Using
                End If
            Next
        End If
    End Sub
End Class
