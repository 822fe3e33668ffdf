''' <summary>
''' Produces the current date, time or both as text, taken either from the cloud login service or
''' from the local clock depending on the shared DataFromCloud flag.
''' </summary>
Module DateTimeModule
    Function Get_DateTime(ByVal type As String) As String
        Dim datetim As String = String.Empty

        If DataFromCloud = True Then
            ' The type text goes into the JSON payload unchanged, and whatever the service replies
            ' is returned as is.
            Dim PK = New With {.eKyc = New With {.licno = CuInfo.licNo, .branch = compid, .username = currentuserNAME, .datetype = type}}

            Dim PKser As New System.Web.Script.Serialization.JavaScriptSerializer()
            Dim PKjson As String = PKser.Serialize(PK)
            Dim APSerModel = New appLoginSer.appLoginSer1

            Dim msg1 As String = APSerModel.Get_DateTimeCurrent(PKjson)
            datetim = msg1
        Else
            ' Locally only these three exact strings match, all using a 12-hour clock with an
            ' AM/PM marker; any other type returns an empty string.
            If type = "Date Only" Then
                datetim = Now.ToString("dd-MM-yyyy")
            ElseIf type = "Date With Time" Then
                datetim = Now.ToString("dd-MM-yyyy hh:mm:ss tt")
            ElseIf type = "Time Only" Then
                datetim = Now.ToString("hh:mm:ss tt")
            End If
        End If
        Return datetim
    End Function
End Module
