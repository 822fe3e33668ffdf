' Collects the job card print format names from dtMdoc into myFormatNameJOB and shows the default
' job card format in txtFormatNameJOB.
Partial Friend Class OpticalDetailForm
    Inherits Form

    Sub LoadFormatName_Job()
        myFormatNameJOB = String.Empty
        txtFormatNameJOB.Text = "Not Found"

        ' Grouping on name and type lists each job card name once, in name order; rows named B, A,
        ' B give "A,B".
        Dim v = (From p In dtMdoc
               Group By frmname = p.Field(Of String)("frmname"), frmtype = p.Field(Of String)("frmtype")
                    Into g = Group
               Where frmtype = "JOB CARD"
                Order By frmname
                Select New With {.frmname = frmname})

        For Each r In v
            myFormatNameJOB = myFormatNameJOB + r.frmname + ","
        Next
        ' Drops the trailing comma; with no job card formats the list stays empty.
        If myFormatNameJOB.Length > 0 Then
            myFormatNameJOB = Mid(myFormatNameJOB, 1, Len(myFormatNameJOB) - 1)
        End If

        Dim foundRows As DataRow()
        foundRows = dtMdoc.Select("frmtype='DEFAULT' and sno=28")
        Dim i As Integer
        ' With no matching row the box keeps "Not Found"; with several, the last row wins.
        For i = 0 To foundRows.Length - 1
            txtFormatNameJOB.Text = foundRows(i).Item("frmname")
        Next
    End Sub
End Class
