' Sets up the shared arr dictionary as a list of column keys with default values. One routine
' loads 48 keys for item-level transaction rows and the other loads 14 for account rows. Each call
' replaces arr outright, so whichever routine ran last decides which keys arr holds, and it must
' run before arr is filled or read.
Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting
Imports WelsaVel.AI
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Services
Imports Google.Apis.Gmail.v1.Data
Imports MimeKit

Partial Module DataTransferAll

    Private Sub Variable_List_Transaction()
        ' Assigning a new dictionary drops every key from an earlier call, so calling this again
        ' never hits the exception Add throws on a duplicate key.
        arr = New Dictionary(Of String, String)
        arr.Add("BH_FLAG", "") '1
        arr.Add("BI_FLAG", "") '2
        arr.Add("BH_NO", "") '3
        arr.Add("BH_DT", "") '4
        arr.Add("BI_CHALLAN", "") '5
        arr.Add("BI_CHALLANDATE", "") '6
        arr.Add("BH_STATUS", "") '7
        arr.Add("BF_OTAMO1", "") '8
        arr.Add("BF_BDISP1", "") '9
        arr.Add("BH_REMARK1", "") '10
        arr.Add("BH_PARTYN", "") '11
        arr.Add("BH_PARTYA1", "") '12
        arr.Add("BH_PARTYA2", "") '13
        arr.Add("BH_PARTYCT", "") '14
        arr.Add("BH_PARTYTIN", "") '15
        arr.Add("BH_SALMAN", "") '16
        arr.Add("BI_PRODCODE", "") '17
        arr.Add("BI_PROD", "") '18
        arr.Add("BI_PACKING", "") '19
        arr.Add("BI_BARCODE", "") '20
        ' Descriptive fields such as company, category and salt start as OTHERS, and BI_UNIT1
        ' starts as Pcs, so an entry that is never set keeps that value instead of being blank.
        arr.Add("BI_COMP", "OTHERS") '21
        ' Rates, stock, tax, quantities, discounts and batch start as the string 0 rather than
        ' empty, so an unset entry still reads as a number.
        arr.Add("BI_PURRATE", "0") '22
        arr.Add("BI_MRP", "0") '23
        arr.Add("BI_RATEA", "0") '24
        arr.Add("BI_RATEB", "0") '25
        arr.Add("BI_RATEC", "0") '26
        arr.Add("BI_RATED", "0") '27
        arr.Add("BI_RATEE", "0") '28
        arr.Add("BI_RATEF", "0") '29
        arr.Add("BI_RATEG", "0") '30
        arr.Add("BI_RATEH", "0") '31
        arr.Add("BI_RATEI", "0") '32
        arr.Add("BI_UNIT1", "Pcs") '33
        arr.Add("BI_UNIT2", "") '34
        arr.Add("BI_CATEG", "OTHERS") '35
        arr.Add("BI_SALT", "OTHERS") '36
        arr.Add("BI_RACK", "") '37
        arr.Add("BI_TAX", "0") '38
        arr.Add("BI_OPENING", "0") '39
        arr.Add("BI_CONVERSION", "0") '40
        arr.Add("BI_QTY", "0") '41
        arr.Add("BI_FQTY", "0") '42
        arr.Add("BI_RATE", "0") '43
        arr.Add("BI_DISP1", "0") '44
        arr.Add("BI_DISP2", "0") '45
        arr.Add("BI_VDIS1", "0") '46
        arr.Add("BI_VDIS2", "0") '47
        arr.Add("BI_BATCH", "0") '48
    End Sub

    Private Sub Variable_List_Accounts()
        ' Keeps the party header keys and adds BI_DEBIT and BI_CREDIT. These two start empty, not
        ' 0, unlike the numeric item fields above.
        arr = New Dictionary(Of String, String)
        arr.Add("BH_FLAG", "") '1
        arr.Add("BH_VCHNO", "") '2
        arr.Add("BH_NO", "") '3
        arr.Add("BH_DT", "") '4
        arr.Add("BH_PARTYN", "") '5
        arr.Add("BH_PARTYA1", "") '6
        arr.Add("BH_PARTYA2", "") '7
        arr.Add("BH_PARTYCT", "") '8
        arr.Add("BH_PARTYTIN", "") '9
        arr.Add("BH_SALMAN", "") '10
        arr.Add("BI_DEBIT", "") '11
        arr.Add("BI_CREDIT", "") '12
        arr.Add("BH_REMARK1", "") '13
        arr.Add("BH_REMARK2", "") '14
    End Sub

End Module
