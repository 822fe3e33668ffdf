Partial Module StartUpModule

    ''' <summary>
    ''' The top menus that belong to one line of business, and the company types (comptype, as the
    ''' rest of the program tests it) that show them. Menus not listed here are common to all.
    ''' </summary>
    Public Function IsMenuForCompanyType(menuName As String, companyType As String) As Boolean
        Dim typ As String = UCase(companyType & String.Empty)
        Select Case menuName
            Case "menuStudents"
                Return InStr(typ, "SCHOOL") > 0
            Case "menuLoanDetails"
                Return InStr(typ, "FINANCE") > 0
            Case "brickstran"
                Return InStr(typ, "BRICKS") > 0
            Case "menuOPD", "menuIPD"
                Return InStr(typ, "HOSPITAL") > 0
            Case "menuDiagnosis"
                Return InStr(typ, "HOSPITAL") > 0 OrElse InStr(typ, "LABORATORY") > 0
            Case "menuPucTransaction"
                Return InStr(typ, "PUC") > 0
            Case Else
                Return True
        End Select
    End Function
End Module
