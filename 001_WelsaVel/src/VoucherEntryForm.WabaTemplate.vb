' Builds a JSON string for a WhatsApp Business template from a setup id. It looks up the setup's
' linked template row for its text, name and header, then splits the text into lines. Each
' bracketed placeholder in a line is replaced with the value from sms_HeaderValue, and every
' resulting line is added to the template's variables in order.
Imports WavesWhatsApp.WhatsAppModule

Partial Friend Class VoucherEntryForm

    Private Function Design_WABATemplate(ByVal setupid As Double) As String
        Dim msg As String = String.Empty
        Dim oJson As New Web.Script.Serialization.JavaScriptSerializer()
        Dim oWaba As New WabaTemplateClass()
        Dim str As String = String.Empty
        For Each setup As DataRow In dtWABASetups.Select("setupid=" & setupid)
            ' Exit For leaves only this inner loop, so each matching setup overwrites the fields
            ' and the last one wins.
            For Each tRow As DataRow In dtWABATemplate.Select("id=" & setup.Item("templateid"))
                str = tRow.Item("template")
                oWaba.TemplateName = tRow.Item("smsid")
                oWaba.TemplateHeader = tRow.Item("tHeader") & String.Empty
                Exit For
            Next
        Next
        Dim arrStr() As String
        ' Empty template text leaves arrStr as Nothing, so the payload is serialized with no
        ' variables.
        If str.Length > 0 Then arrStr = Split(str, vbNewLine)

        If Not arrStr Is Nothing Then
            For Each oDr As String In arrStr
                If InStr(oDr, "[") > 0 Then
                    While InStr(oDr, "[") > 0
                        Dim curVarstr As String = String.Empty
                        Dim curvarstr2 As String = Split(oDr, "[")(1)
                        If InStr(curvarstr2, "]") > 0 Then
                            curvarstr2 = Split(curvarstr2, "]")(0)
                            ' The closing bracket is included in the replaced text only when one
                            ' was found after the opening bracket.
                            curVarstr = "]"
                        End If
                        Dim tblfieldname As String = String.Empty
                        Dim coldfieldName As String = String.Empty
                        If InStr(curvarstr2, ".") > 0 Then
                            Try
                                ' For "[a.b.c]" this gives a, b and c; for "[a.b]" the index 2
                                ' lookup throws and is swallowed, leaving the column part empty.
                                tblfieldname = Split(curvarstr2, ".")(1) & String.Empty
                                coldfieldName = Split(curvarstr2, ".")(2) & String.Empty
                            Catch ex As Exception

                            End Try
                            curvarstr2 = Split(curvarstr2, ".")(0)
                        End If
                        Dim HeaderValue = sms_HeaderValue(curvarstr2, tblfieldname, coldfieldName)
                        oDr = Replace(oDr, "[" & curvarstr2 & IIf(tblfieldname.Length > 0, "." & tblfieldname, "") & IIf(coldfieldName.Length > 0, "." & coldfieldName, "") & curVarstr, HeaderValue)
                    End While
                    oWaba.Variables.Add(oDr)
                Else
                    oWaba.Variables.Add(oDr)
                End If
            Next
        End If

        Return oJson.Serialize(oWaba)
    End Function

    Private Class OrdnoClass
        Public Property Ordno As String
        Public Sub New()
            Ordno = String.Empty
        End Sub
    End Class
End Class
