Imports System.Data.OleDb

Partial Friend Class StudentListForm

    Private Sub StudentListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call GetUserSetting(usid)
        myIndexOn = IIf(uset_StudentIndex = "C", "enrol", IIf(uset_StudentIndex = "N", "sname", IIf(uset_StudentIndex = "F", "fname", IIf(uset_StudentIndex = "T", "city", IIf(uset_StudentIndex = "M", "mobile", "enrol")))))
        Load_Students()
    End Sub

    ''' <summary>
    ''' Reads the students (each with the status of its ledger) into myDt and shows them ordered by
    ''' myIndexOn. The filters: the cities picked with F7 (myCityList, quoted values), the courses
    ''' picked with F8 (myCourseCodeList, class ids the student's courses rows name), the classes
    ''' picked with F9 (myClassCodeList, class ids of students.classid), and the filter panel
    ''' (status, birthday day/month range, admission date).
    ''' </summary>
    Public Sub Load_Students()
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn
        cm.CommandText = "select s.*,l.status as lstatus,l.phone from students as s,ledgername as l where l.id=s.sid and s.sid<>'' "

        If myCityList IsNot Nothing AndAlso myCityList.Length > 0 Then
            cm.CommandText &= " AND s.city in(" & myCityList & ") "
        End If
        If myCourseCodeList IsNot Nothing AndAlso myCourseCodeList.Length > 0 Then
            cm.CommandText &= " AND s.sid in (select sid from courses where cid in(" & myCourseCodeList & ")) "
        End If
        If myClassCodeList IsNot Nothing AndAlso myClassCodeList.Length > 0 Then
            ' students.classid is text: each id of the list is quoted.
            cm.CommandText &= " AND s.classid in('" & Join(Split(myClassCodeList, ","), "','") & "') "
        End If

        If txtStatus.Text <> "BOTH" Then
            cm.CommandText &= " AND l.status=? "
            cm.Parameters.AddWithValue("@status", txtStatus.Text)
        End If
        If txtBirthDay.Text = "YES" Then
            ' dd/MM, as the customer list reads it.
            If txtBirthFrom.Text.Trim.Length = 5 Then
                cm.CommandText &= " and (month(s.dob)*100+day(s.dob))>=" & (Val(Mid(txtBirthFrom.Text, 4, 2)) * 100 + Val(Mid(txtBirthFrom.Text, 1, 2))) & " "
            End If
            If txtBirthTo.Text.Trim.Length = 5 Then
                cm.CommandText &= " and (month(s.dob)*100+day(s.dob))<=" & (Val(Mid(txtBirthTo.Text, 4, 2)) * 100 + Val(Mid(txtBirthTo.Text, 1, 2))) & " "
            End If
        End If
        If txtEntry.Text <> "ALL" AndAlso IsDate(txtEntryFrom.Text) Then
            Dim op As String = IIf(txtEntry.Text = "BEFORE", "<=", IIf(txtEntry.Text = "AS ON", "=", ">="))
            cm.CommandText &= " and s.admidate" & op & "? "
            cm.Parameters.AddWithValue("@admidate", Convert.ToDateTime(txtEntryFrom.Text))
            If txtEntry.Text = "BETWEEN" AndAlso IsDate(txtEntryTo.Text) Then
                cm.CommandText &= " and s.admidate<=? "
                cm.Parameters.AddWithValue("@admidate", Convert.ToDateTime(txtEntryTo.Text))
            End If
        End If

        Dim da As New OleDbDataAdapter(cm)
        myDt = New DataTable
        da.Fill(myDt)
        cn.Close()

        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 4)
        If myIndexOn Is Nothing OrElse Not myDt.Columns.Contains(myIndexOn) Then myIndexOn = "enrol"
        DGV.DataSource = New DataView(myDt, "", myIndexOn, DataViewRowState.CurrentRows)
        For Each col As DataGridViewColumn In DGV.Columns
            col.Visible = False
        Next
        Dim shown() As String = {"enrol", "sname", "fname", "city", "mobile"}
        Dim heads() As Label = {lblCode, lblName, lblFName, lblCity, lblMobile}
        For i As Integer = 0 To shown.Length - 1
            DGV.Columns(shown(i)).Visible = True
            DGV.Columns(shown(i)).DisplayIndex = i
            DGV.Columns(shown(i)).Width = heads(i).Width
        Next
        lblCount.Text = myDt.Rows.Count
    End Sub
End Class
