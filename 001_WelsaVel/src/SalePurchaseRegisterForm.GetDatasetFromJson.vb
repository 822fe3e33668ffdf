Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads a JSON list of filed documents into a DataSet with one table named tableName. The
    ''' text may be the list itself or an object holding it under tableName (or, failing that,
    ''' under its first list). Like the Excel import, each row gets a "prt" column set to "NO",
    ''' which the comparison sets to "YES" once the row is matched.
    ''' </summary>
    Public Function GetDatasetFromJson(ByVal tableName As String, ByVal json As String) As DataSet
        Dim token As JToken = JToken.Parse(json)
        If token.Type = JTokenType.Object Then
            Dim obj As JObject = CType(token, JObject)
            Dim named As JToken = obj.GetValue(tableName, StringComparison.OrdinalIgnoreCase)
            If named IsNot Nothing AndAlso named.Type = JTokenType.Array Then
                token = named
            Else
                token = obj.Properties().Select(Function(p) p.Value).FirstOrDefault(Function(v) v.Type = JTokenType.Array)
            End If
        End If

        Dim table As DataTable
        If token Is Nothing OrElse Not token.HasValues Then
            table = New DataTable
        Else
            table = JsonConvert.DeserializeObject(Of DataTable)(token.ToString())
        End If
        table.TableName = tableName
        If Not table.Columns.Contains("prt") Then
            table.Columns.Add("prt", GetType(String)).DefaultValue = "NO"
            For Each r As DataRow In table.Rows
                r("prt") = "NO"
            Next
        End If

        Dim ds As New DataSet
        ds.Tables.Add(table)
        Return ds
    End Function
End Class
