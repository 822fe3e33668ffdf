' Builds a fixed catalogue of 36 SMS message setups and hands it out as a DataTable.
' reArange_SMSsetups fills a set of module-level parallel arrays, where one index stands for one
' setup across every array. GetWhatsAppSetups calls it first and then copies the serial, type,
' question, answer and default-answer arrays into table rows. The arrays are shared module state,
' so every call rebuilds them and discards whatever they held before.
Imports System.Data
Imports WelsaVel.ClsMain.Temp
Imports WelsaVel.RateType2
Imports System.Math
Imports System.Data.OleDb
Imports System.Web
Imports WelsaVel.WavesAPIService
Partial Module NewSetupUpdateModule



#Region "WHATSAPP SETUP"

    ''' <summary>
    ''' Rebuilds the setup catalogue from scratch. Each slot from 1 to 36 gets type "DEFAULT", style
    ''' "SMS", a serial equal to its own index, a display question, an empty field name and answer,
    ''' and a default-answer code. For example, slot 5 holds "Sale Return BILL" with default
    ''' "INVOICE", and slot 6 holds "Sale Return CHALLAN" with default "CHALLAN".
    ''' </summary>
    Public Sub reArange_SMSsetups()

        ' ReDim without Preserve clears all eight arrays and sizes them to indices 0 through 36.
        ' Index 0 is never filled, so the catalogue is 1-based. setup_Default is resized here but
        ' never assigned a value.
        ReDim setup_Type(36), setup_style(36), setup_serial(36), setup_question(36), setup_fldname(36), setup_answer(36)
        ReDim setup_Default(36), setup_Defaultans(36)


        ' cnt is set explicitly before each entry rather than incremented, so an entry's serial
        ' and array slot are exactly the literal shown. Adding an entry means raising the ReDim
        ' bound and the loop bound in GetWhatsAppSetups together.
        Dim cnt As Integer = 1
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Sale BILL" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "INVOICE"
        cnt = 2
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Sale CHALLAN" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 3
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Purchase BILL" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "INVOICE"
        cnt = 4
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Purchase CHALLAN" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 5
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Sale Return BILL" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "INVOICE"
        cnt = 6
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Sale Return CHALLAN" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 7
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Purchase Return BILL" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "INVOICE"
        cnt = 8
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Purchase Return CHALLAN" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 9
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Sale Return Scrape BILL" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "INVOICE"
        cnt = 10
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Sale Return Scrape CHALLAN" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 11
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Purchase Return Scrape BILL" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "INVOICE"
        cnt = 12
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Purchase Return Scrape CHALLAN" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 13
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Replacement Issue BILL" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "INVOICE"
        cnt = 14
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Replacement Issue CHALLAN" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 15
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Replacement Receive BILL" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "INVOICE"
        cnt = 16
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Replacement Receive CHALLAN" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 17
        ' The two stock movement entries share the "ESTIMATE" default, while the bill and challan
        ' pairs above alternate between "INVOICE" and "CHALLAN".
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Stock ISSUE" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "ESTIMATE"
        cnt = 18
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Stock RECEIVE" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "ESTIMATE"
        cnt = 19
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "QUATATION" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 20
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Sale ORDER" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 21
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "Purchase ORDER" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "CHALLAN"
        cnt = 22
        ' From here on, each entry carries its own distinct default code instead of one of the
        ' shared document codes.
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "TRANSPORT DETAILS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "TPT"
        cnt = 23
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "OPTICAL JOB " : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "JOB"
        cnt = 24
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "PATIENT POWER FROM CRM" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "OPTCRM"
        cnt = 25
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "VOUCHER SMS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "VOUCHER"
        cnt = 26
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "RECEIPT SMS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "RECEIPT"
        cnt = 27
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "NEW ADMISSION EDUCATION" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "ADMISSION"
        cnt = 28
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "OPD SMS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "OPD"
        cnt = 29
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "IPD SMS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "IPD"
        cnt = 30
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "ALL LEDGER SMS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "ALLLEDGER"
        cnt = 31
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "SINGLE LEDGER SMS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "SINGLELEDGER"
        cnt = 32
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "VAT DETAIL SMS FROM VAT FORM" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "VATFORM"
        cnt = 33
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "AUTO DAILY SALES SMS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "DAYSALES"
        cnt = 34
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "ORDER READY SMS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "ORDERREADY"
        cnt = 35
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "ORDER DELIVERY SMS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "ORDERDELIVERY"
        cnt = 36
        setup_Type(cnt) = "DEFAULT" : setup_style(cnt) = "SMS" : setup_serial(cnt) = cnt : setup_question(cnt) = "OUTSTANDING SMS" : setup_fldname(cnt) = "" : setup_answer(cnt) = "" : setup_Defaultans(cnt) = "OUTSTANDING"

    End Sub



    ''' <summary>
    ''' Returns one row per catalogue entry, in serial order 1 to 36. The style and field-name
    ''' arrays are not carried into the table.
    ''' </summary>
    Public Function GetWhatsAppSetups() As DataTable
        Dim DT As New DataTable
        ' The sno column is Double, so the Integer serial widens on assignment; a serial of 3 is
        ' stored as 3.0.
        DT.Columns.Add("sno", GetType(Double))
        DT.Columns.Add("question", GetType(String))
        DT.Columns.Add("answer", GetType(String))
        DT.Columns.Add("default", GetType(String))
        DT.Columns.Add("type", GetType(String))
        ' This must run before the loop. Otherwise the arrays could be unsized or hold stale
        ' values, and the reads below would fail or copy old data.
        reArange_SMSsetups()
        ' The upper bound 36 has to match the ReDim size in reArange_SMSsetups. A larger bound
        ' would throw IndexOutOfRangeException, and a smaller one would silently drop entries.
        For I As Integer = 1 To 36
            DT.Rows.Add()
            ' Rows are added empty and then filled through the last row index, which is always the
            ' row just added.
            With DT.Rows(DT.Rows.Count - 1)

                .Item("sno") = setup_serial(I)
                .Item("type") = setup_Type(I)
                .Item("question") = setup_question(I)
                .Item("answer") = setup_answer(I)
                .Item("default") = setup_Defaultans(I)
            End With
        Next
        Return DT
    End Function




#End Region

End Module
