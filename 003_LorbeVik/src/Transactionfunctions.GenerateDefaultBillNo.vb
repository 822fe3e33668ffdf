' Builds a default bill number by joining a series, a document-type prefix and a zero-padded
' sequence number, with separate prefix and padding rules for challans and for regular bills.
Partial Module Transactionfunctions
#Region "Billing Functions"

    Private Function GenerateDefaultBillNo(ByVal typ As String, ByVal challan As Boolean, ByVal series As String, ByVal val As Long) As String
        Dim prefix As String = ""
        Dim billformat As String = "00000"
        typ = Trim(typ)
        ' For challans, any type not listed below keeps the plain "CH-" prefix and five-digit
        ' padding. Only R, B, W, Q and O drop to four digits.
        If challan Then
            prefix = "CH-"
            Select Case typ
                Case "R"
                    prefix = "CH-CN-"
                    billformat = "0000"
                Case "B"
                    prefix = "CH-DN-"
                    billformat = "0000"
                Case "W"
                    prefix = "CH-CW-"
                    billformat = "0000"
                Case "Q"
                    prefix = "CH-DW-"
                    billformat = "0000"
                Case "O"
                    prefix = "CH-RI-"
                    billformat = "0000"
                Case "L"
                    prefix = "L-"
                Case "D"
                    prefix = "AD-"
                Case "v"
                    prefix = "QT-"
                Case "V"
                    prefix = "SO-"
                Case "X"
                    prefix = "PO-"
            End Select
        Else
            ' Unknown non-challan types fall to Case Else: no prefix and six digits.
            Select Case typ
                Case "S"
                    prefix = ""
                    billformat = "000000"
                Case "P"
                    prefix = ""
                    ' An empty format string gives no padding, so 42 becomes "42".
                    billformat = ""
                Case "R"
                    prefix = "CN-"
                Case "B"
                    prefix = "DN-"
                Case "W"
                    prefix = "CW-"
                Case "Q"
                    prefix = "DW-"
                Case "O"
                    prefix = "RI-"
                Case "C"
                    prefix = "RR-"
                Case "L"
                    prefix = "L-"
                Case "D"
                    prefix = "AD-"
                Case "v"
                    prefix = "QT-"
                Case "V"
                    prefix = "SO-"
                Case "X"
                    prefix = "PO-"
                Case Else
                    prefix = ""
                    billformat = "000000"
            End Select
        End If
        ' For example, series "A", type "R" and val 42 give "ACN-00042" as a bill and
        ' "ACH-CN-0042" as a challan. Numbers wider than the mask are not truncated.
        Return series & prefix & Format(val, billformat)
    End Function

#End Region


End Module
