''' <summary>
''' Builds comma-prefixed SQL fragments from a table: a bracketed column list read from the table's
''' schema, and a literal value list for the first x columns of one row. The two line up by column
''' position when x equals the column count.
''' </summary>
Module DynamicQuery
    Public Function FieldNameFromTable(TableName As String) As String
        Dim connection As System.Data.OleDb.OleDbConnection
        connection = New OleDb.OleDbConnection()
        connection.ConnectionString = connectionString
        connection.Open()
        Dim strFieldName As String = String.Empty
        Dim Str As String
        ' Every row is loaded only to learn the column set. An empty table still yields its
        ' columns.
        Str = "select * from " & TableName
        Dim da1 As New System.Data.OleDb.OleDbDataAdapter(Str, connection)
        Dim ds1 As New System.Data.DataSet
        ' Open sits outside the Try, but once the connection is open it is closed even if Fill
        ' throws.
        Try
            da1.Fill(ds1, "TempTable")
        Finally
            connection.Close()
        End Try
        For Each col As System.Data.DataColumn In ds1.Tables("TempTable").Columns
            ' Each name gets a leading comma, so columns Id and Name give ",[Id],[Name]".
            strFieldName += ",[" & col.ColumnName & "]"
        Next
        Return strFieldName
    End Function
    ''' <summary>
    ''' Walks columns 0 to x-1, and an x above the row's column count makes DR.Item throw. For
    ''' example, a Double 5, the string O'Neil and a null give ",5,'O''Neil',''".
    ''' </summary>
    Public Function FieldValueFromTable(DR As System.Data.DataRow, ByVal x As Integer) As String
        Dim strFieldValue As String = String.Empty
        For i As Integer = 0 To x - 1
            If IsDBNull(DR.Item(i)) = True Then
                strFieldValue += ",''"
            ElseIf DR.Item(i).GetType = GetType(Double) Then
                If IsDBNull(DR.Item(i)) = True Then
                    strFieldValue += ",0"
                Else
                    strFieldValue += "," & DR.Item(i).ToString
                End If
            ElseIf DR.Item(i).GetType = GetType(String) Then
                strFieldValue += ",'" & Replace(DR.Item(i).ToString, "'", "''") & "'"
            ElseIf DR.Item(i).GetType = GetType(Date) Then
                strFieldValue += ",'" & Format(DR.Item(i), "dd-MM-yyyy") & "'"
            ElseIf IsNumeric(DR.Item(i)) Then
                strFieldValue += "," & DR.Item(i).ToString
            Else
                ' After the message nothing is appended for this column, so every later value
                ' moves one position left.
                MsgBox("DATA tYPE not found ")
            End If
        Next
        Return strFieldValue
    End Function
End Module
