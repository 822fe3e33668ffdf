' Builds a fixed table of ninety page-layout settings for one print format, held in seven parallel
' module-level arrays that share one index from 1 to 90. Each index is one row made of a type
' copied from formatTyp, the style "SETTING", a serial equal to the index, a question caption, a
' field name copied from FormatName, a comma-separated list of allowed choices (empty where none
' is given) and a default value stored as text. The arrays are recreated on every call, so
' whatever they held before is discarded and afterwards they contain only what this routine
' writes. formatTyp and FormatName are read while the rows are filled, so they need to hold the
' intended values before the call.
Partial Module NewSetupUpdateModule
    ''' <summary>
    ''' Takes no arguments and returns nothing; its whole result is the contents of the seven setup_
    ''' arrays, which the caller reads once it returns.
    ''' </summary>
    Public Sub FORMAT_PageSetting_Rearange()
        ' ReDim without Preserve allocates fresh arrays with indexes 0 to 90, so every slot starts
        ' at its type's default value and earlier contents are lost; slot 0 is never assigned
        ' below and keeps that default, so the filled rows are 1 to 90.
        ReDim setup_Type(90) : ReDim setup_style(90) : ReDim setup_serial(90)
        ' All seven arrays need the same upper bound, because each row writes the same index into
        ' every one of them; adding a row 91 means raising all seven bounds together, otherwise
        ' the first assignment to index 91 throws IndexOutOfRangeException.
        ReDim setup_question(90) : ReDim setup_fldname(90) : ReDim setup_answer(90) : ReDim setup_Default(90)
        ' z serves as the row index from row 19 onward, where each block sets it first and then
        ' reuses it in all seven assignments.
        Dim z As Integer = 1

        ' Rows 1 to 18 write their index as a literal in each assignment, serial included; when
        ' one of these blocks is copied, every literal in it has to change together, or two rows
        ' end up sharing a slot and another slot stays empty.
        setup_Type(1) = formatTyp : setup_style(1) = "SETTING" : setup_serial(1) = 1
        setup_question(1) = "Total Lines for HEADER" : setup_fldname(1) = FormatName
        ' Rows with an empty choice list carry their value as a number written as text, as here
        ' where the header length defaults to "5".
        setup_answer(1) = "" : setup_Default(1) = "5"

        setup_Type(2) = formatTyp : setup_style(2) = "SETTING" : setup_serial(2) = 2
        setup_question(2) = "Total Lines for ITEM" : setup_fldname(2) = FormatName
        setup_answer(2) = "" : setup_Default(2) = "25"

        setup_Type(3) = formatTyp : setup_style(3) = "SETTING" : setup_serial(3) = 3
        setup_question(3) = "Total Lines for FOOTER" : setup_fldname(3) = FormatName
        setup_answer(3) = "" : setup_Default(3) = "6"

        ' Row 4's default is the sum of the three section defaults above: 5 header + 25 item + 6
        ' footer = 36. Nothing here computes it, so changing one of rows 1 to 3 leaves this
        ' default at 36 unless it is edited by hand as well.
        setup_Type(4) = formatTyp : setup_style(4) = "SETTING" : setup_serial(4) = 4
        ' The leading spaces in this caption are part of the stored string, just as the trailing
        ' spaces in row 6's caption are.
        setup_question(4) = "           TOTAL LINES" : setup_fldname(4) = FormatName
        setup_answer(4) = "" : setup_Default(4) = "36"

        setup_Type(5) = formatTyp : setup_style(5) = "SETTING" : setup_serial(5) = 5
        setup_question(5) = "Forward and Reverse Lines" : setup_fldname(5) = FormatName
        setup_answer(5) = "" : setup_Default(5) = "0"

        setup_Type(6) = formatTyp : setup_style(6) = "SETTING" : setup_serial(6) = 6
        setup_question(6) = "Default Print Copies     " : setup_fldname(6) = FormatName
        ' Where a choice list is given, the default is one of its entries; here "1" is the first
        ' of the five values in "1,2,3,4,5".
        setup_answer(6) = "1,2,3,4,5" : setup_Default(6) = "1"

        setup_Type(7) = formatTyp : setup_style(7) = "SETTING" : setup_serial(7) = 7
        setup_question(7) = "Default Line Size in Pixels (Laser) " : setup_fldname(7) = FormatName
        setup_answer(7) = "" : setup_Default(7) = "15"

        setup_Type(8) = formatTyp : setup_style(8) = "SETTING" : setup_serial(8) = 8
        setup_question(8) = "Default Left Margin" : setup_fldname(8) = FormatName
        setup_answer(8) = "" : setup_Default(8) = "5"

        setup_Type(9) = formatTyp : setup_style(9) = "SETTING" : setup_serial(9) = 9
        setup_question(9) = "Default Top Margin" : setup_fldname(9) = FormatName
        setup_answer(9) = "" : setup_Default(9) = "5"

        setup_Type(10) = formatTyp : setup_style(10) = "SETTING" : setup_serial(10) = 10
        setup_question(10) = "Merge Item,Batch,No" : setup_fldname(10) = FormatName
        ' Choice lists are plain comma-separated strings; this one splits into ITEM, BATCH, GROUP
        ' and NO, and the default "NO" matches the last entry exactly, including case.
        setup_answer(10) = "ITEM,BATCH,GROUP,NO" : setup_Default(10) = "NO"

        setup_Type(11) = formatTyp : setup_style(11) = "SETTING" : setup_serial(11) = 11
        ' Rows 11 to 14 hold the names for copies 1 to 4; copies 5 to 9 continue at rows 51 to 55,
        ' so the copy-name rows are split into two ranges.
        setup_question(11) = "Print copy name for 1" : setup_fldname(11) = FormatName
        setup_answer(11) = "" : setup_Default(11) = "Original"

        setup_Type(12) = formatTyp : setup_style(12) = "SETTING" : setup_serial(12) = 12
        setup_question(12) = "Print copy name for 2" : setup_fldname(12) = FormatName
        setup_answer(12) = "" : setup_Default(12) = "Duplicate"

        setup_Type(13) = formatTyp : setup_style(13) = "SETTING" : setup_serial(13) = 13
        setup_question(13) = "Print copy name for 3" : setup_fldname(13) = FormatName
        setup_answer(13) = "" : setup_Default(13) = "Transporter Copy"

        setup_Type(14) = formatTyp : setup_style(14) = "SETTING" : setup_serial(14) = 14
        setup_question(14) = "Print copy name for 4" : setup_fldname(14) = FormatName
        setup_answer(14) = "" : setup_Default(14) = "Extra Copy"

        setup_Type(15) = formatTyp : setup_style(15) = "SETTING" : setup_serial(15) = 15
        setup_question(15) = "Sale Return Heading Print From Column" : setup_fldname(15) = FormatName
        ' Column and row positions like this one are stored as digit strings; this row uses "0"
        ' while row 24 uses "00", values that are equal as numbers but different as text.
        setup_answer(15) = "" : setup_Default(15) = "0"

        setup_Type(16) = formatTyp : setup_style(16) = "SETTING" : setup_serial(16) = 16
        setup_question(16) = "Sale Return Heading " : setup_fldname(16) = FormatName
        setup_answer(16) = "" : setup_Default(16) = "Sale Return"

        setup_Type(17) = formatTyp : setup_style(17) = "SETTING" : setup_serial(17) = 17
        setup_question(17) = "Sale Return Scrape Waste Heading " : setup_fldname(17) = FormatName
        setup_answer(17) = "" : setup_Default(17) = "Sale Return Scrape Waste"

        setup_Type(18) = formatTyp : setup_style(18) = "SETTING" : setup_serial(18) = 18
        setup_question(18) = "Replacement Heading " : setup_fldname(18) = FormatName
        setup_answer(18) = "" : setup_Default(18) = "Replacement"

        ' From here on, each block assigns z a literal first, so serial(z) = z holds in every row;
        ' because z is set explicitly rather than incremented, inserting a row in the middle means
        ' renumbering every later block.
        z = 19 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Space between Item and Grand Total" : setup_fldname(z) = FormatName
        setup_answer(z) = "Y,N" : setup_Default(z) = "Y"

        z = 20 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Default Port for Print Format as per Printer Setting" : setup_fldname(z) = FormatName
        ' The ten choices are the numbers 11 to 20 as text, and the default "11" is the first of
        ' them.
        setup_answer(z) = "11,12,13,14,15,16,17,18,19,20" : setup_Default(z) = "11"

        z = 21 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Space between Item and Sundries Total" : setup_fldname(z) = FormatName
        setup_answer(z) = "Y,N" : setup_Default(z) = "Y"

        z = 22 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' The caption pairs each letter with its meaning, and the ten choices are those same
        ' single letters, with N listed first and also used as the default.
        setup_question(z) = "Index on G-Group,I-ItemName,D-ItemCode,C-Catg,U-Unit,R-Rack,T-Tax,H-Challan,S-S/R,N-Def" : setup_fldname(z) = FormatName
        setup_answer(z) = "N,G,I,D,C,U,R,T,H,S" : setup_Default(z) = "N"

        z = 23 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Print Indexed Name as Heading" : setup_fldname(z) = FormatName
        setup_answer(z) = "Y,N" : setup_Default(z) = "N"

        z = 24 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' This row is tied to row 23 only through its caption; the routine stores the two rows
        ' independently and does nothing to keep their values consistent.
        setup_question(z) = "If Print Indexed Name as Heading=Y then from Column" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "00"

        z = 25 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Print Sub Total of Indexed" : setup_fldname(z) = FormatName
        setup_answer(z) = "Y,N" : setup_Default(z) = "N"

        z = 26 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Print Seperate for Each Index" : setup_fldname(z) = FormatName
        setup_answer(z) = "Y,N" : setup_Default(z) = "N"

        z = 27 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 27 to 29 and rows 30 to 32 form two groups of three: a starting column or row,
        ' followed by two heading rows.
        setup_question(z) = "Duplicate Horizontal format from column" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "0"

        z = 28 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Duplicate Horizontal format Heading 1" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = ""

        z = 29 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Duplicate Horizontal format Heading 2" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = ""

        z = 30 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Duplicate Vertical format from Row" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "0"

        z = 31 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Duplicate Vertical format Heading 1" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "0"

        z = 32 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Duplicate Vertical format Heading 2" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "0"

        z = 33 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Print This format as DMP" : setup_fldname(z) = FormatName
        ' Yes/no rows use two spellings: some offer "Y,N" and others "YES,NO", so a stored answer
        ' has to be matched against the list of its own row.
        setup_answer(z) = "Y,N" : setup_Default(z) = "N"

        z = 34 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "PAGE SIZE FOR THIS FORMAT" : setup_fldname(z) = FormatName
        ' This list offers DEFAULT, A4, A5 and A6; row 78 offers the same four plus FROM PRINTER,
        ' and because the two strings are written separately they have to be edited separately.
        setup_answer(z) = "DEFAULT,A4,A5,A6" : setup_Default(z) = "DEFAULT"

        z = 35 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "PAGE ORIENTATION LIKE PORTRAIT/LANDSCAPE" : setup_fldname(z) = FormatName
        setup_answer(z) = "PORTRAIT,LANDSCAPE" : setup_Default(z) = "PORTRAIT"

        z = 36 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "MERGE Item,Batch with All,(From - To) Base " : setup_fldname(z) = FormatName
        ' Choice strings are stored exactly as written, so mixed case such as "FromTo" and the
        ' embedded space in "With QTY" are part of the allowed values.
        setup_answer(z) = "ALL,FromTo,With QTY" : setup_Default(z) = "ALL"

        z = 37 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 37 to 39 belong together: the captions of rows 38 and 39 refer to the AUTO choice
        ' of row 37, but their defaults "50" and "4" are stored unconditionally.
        setup_question(z) = "MERGE Item,Batch Print in Next Line Auto,Manual,No" : setup_fldname(z) = FormatName
        setup_answer(z) = "AUTO,MANUAL,NO" : setup_Default(z) = "NO"

        z = 38 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "MERGE Item,Batch Print if AUTO in Next Line then Position " : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "50"

        z = 39 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "MERGE Item,Batch Print if AUTO then How Many Items in One Line" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "4"

        z = 40 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 40 and 41 repeat that pattern for item remarks, except that here the mode defaults
        ' to "AUTO" rather than "NO", with the position defaulting to "80".
        setup_question(z) = "Item Remark Print in Next Line Auto,Manual,No" : setup_fldname(z) = FormatName
        setup_answer(z) = "AUTO,MANUAL,NO" : setup_Default(z) = "AUTO"

        z = 41 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Item Remark Print if Auto in Next Line then Position" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "80"

        z = 42 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' The caption lists "YES,NO" as its choices, and the stored list matches it.
        setup_question(z) = "Print Copy Name on Actule Print Number Bases YES,NO" : setup_fldname(z) = FormatName
        setup_answer(z) = "YES,NO" : setup_Default(z) = "NO"

        z = 43 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 43 to 50 repeat one pattern for remarks 1 to 8 and differ only in index and caption
        ' suffix; each offers "YES,NO" and defaults to "YES".
        setup_question(z) = "Item Remark Print in Next Line Auto for Remark 1" : setup_fldname(z) = FormatName
        setup_answer(z) = "YES,NO" : setup_Default(z) = "YES"

        z = 44 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Item Remark Print in Next Line Auto for Remark 2" : setup_fldname(z) = FormatName
        setup_answer(z) = "YES,NO" : setup_Default(z) = "YES"

        z = 45 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Item Remark Print in Next Line Auto for Remark 3" : setup_fldname(z) = FormatName
        setup_answer(z) = "YES,NO" : setup_Default(z) = "YES"

        z = 46 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Item Remark Print in Next Line Auto for Remark 4" : setup_fldname(z) = FormatName
        setup_answer(z) = "YES,NO" : setup_Default(z) = "YES"

        z = 47 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Item Remark Print in Next Line Auto for Remark 5" : setup_fldname(z) = FormatName
        setup_answer(z) = "YES,NO" : setup_Default(z) = "YES"

        z = 48 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Item Remark Print in Next Line Auto for Remark 6" : setup_fldname(z) = FormatName
        setup_answer(z) = "YES,NO" : setup_Default(z) = "YES"

        z = 49 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Item Remark Print in Next Line Auto for Remark 7" : setup_fldname(z) = FormatName
        setup_answer(z) = "YES,NO" : setup_Default(z) = "YES"

        z = 50 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Item Remark Print in Next Line Auto for Remark 8" : setup_fldname(z) = FormatName
        setup_answer(z) = "YES,NO" : setup_Default(z) = "YES"

        z = 51 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 51 to 55 continue the copy names from row 14, so copies 5 to 9 live at indexes 51
        ' to 55 and their default texts carry the copy number as a suffix.
        setup_question(z) = "Print copy name for 5" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "Extra Copy-5"

        z = 52 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Print copy name for 6" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "Extra Copy-6"


        z = 53 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Print copy name for 7" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "Extra Copy-7"


        z = 54 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Print copy name for 8" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "Extra Copy-8"

        z = 55 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Print copy name for 9" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "Extra Copy-9"

        z = 56 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 56 to 77 hold document headings; none has a choice list, so each row carries only
        ' its caption and a default text.
        setup_question(z) = "Heading for TAX Invoice/Challan like TAX,VAT,GST" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "TAX"

        z = 57 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for RETAIL Invoice/Challan like RETAIL,GENERAL,COMMON" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "TAX"

        z = 58 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for SALE Invoice like INVOICE,BILL" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "INVOICE"

        z = 59 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for SALE Challan like CHALLAN,CHALLAN CUM INVOICE" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "CHALLAN"

        z = 60 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for PURCHASE Invoice like PURCHASE INVOICE,GOODS RECEIVE NOTE" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "GOODS RECEIVE NOTE"

        z = 61 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for PURCHASE Challan like PURCHASE CHALLAN,GOODS RECEIVE CHALLAN" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "GOODS RECIEVE CHALLAN"

        z = 62 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for SALE RETURN Invoice like CREDIT NOTE,SALE RETURN INVOICE" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "CREDIT NOTE"

        z = 63 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for SALE RETURN Challan like S/R CHALLAN,CREDIT NOTE CHALLAN" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "S/R CHALLAN"

        z = 64 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for PURCHASE RETURN Invoice like DEBIT NOTE,PURCHASE RETURN NOTE" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "DEBIT NOTE"

        z = 65 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for PURCHASE RETURN Challan like P/R CHALLAN,DEBIT NOTE CHALLAN" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "P/R CHALLAN"

        z = 66 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 66 to 69 mirror rows 62 to 65 in the same order (sale return invoice, sale return
        ' challan, purchase return invoice, purchase return challan), adding "W/S" to both caption
        ' and default.
        setup_question(z) = "Heading for SALE RETURN W/S Invoice like CREDIT NOTE W/S,SALE RETURN W/S INVOICE" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "CREDIT NOTE W/S"

        z = 67 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for SALE RETURN W/S Challan like S/R CHALLAN W/S,CREDIT NOTE W/S CHALLAN" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "S/R CHALLAN W/S"

        z = 68 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for PURCHASE RETURN W/S Invoice like DEBIT NOTE W/S,PURCHASE RETURN W/S NOTE" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "DEBIT NOTE W/S"

        z = 69 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for PURCHASE RETURN W/S Challan like P/R CHALLAN W/S,DEBIT NOTE W/S CHALLAN" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "P/R CHALLAN W/S"

        z = 70 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 70 to 73 cover replacement issue and receive as invoice/challan pairs, following
        ' the same invoice-then-challan order as the rows above.
        setup_question(z) = "Heading for REPLACEMENT ISSUE Invoice like R/I INVOICE,REPLACEMENT ISSUE INVOICE" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "R/I INVOICE"

        z = 71 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for SALE REPLACEMENT ISSUE Challan like R/I CHALLAN,REPLACEMENT ISSUE CHALLAN" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "R/I CHALLAN"

        z = 72 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for REPLACEMENT RECEIVE Invoice like R/R INVOICE,GOODS RECEIVE NOTE R/R" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "GOODS RECEIVE NOTE R/R"

        z = 73 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for REPLACEMENT RECEIVE Challan like R/R CHALLAN,GOODS RECEIVE CHALLAN R/R" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "R/R CHALLAN"

        z = 74 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 74 to 77 close the heading group; each caption names example texts, and the default
        ' is a single fixed text.
        setup_question(z) = "Heading for OTHER ISSUE like ESTIMATE,STORE TRANSFER" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "ESTIMATE"

        z = 75 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for OTHER RECEIVE like GOODS RECEIVE,STOCK RECEIVE" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "GOODS RECEIVE"

        z = 76 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for SALE ORDER like SALE ORDER,QUOTATION" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "QUOTATION"

        z = 77 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Heading for PURCHASE ORDER like PURCHASE ORDER" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "PURCHASE ORDER"

        z = 78 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' This row keeps its own copy of the page-size list rather than reading row 34's, with
        ' FROM PRINTER as a fifth choice.
        setup_question(z) = "CONVERT THIS FORMAT INTO THIS PAGE SIZE" : setup_fldname(z) = FormatName
        setup_answer(z) = "DEFAULT,A4,A5,A6,FROM PRINTER" : setup_Default(z) = "DEFAULT"

        z = 79 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' The caption mentions Y and N, but the stored choices are "YES,NO" and the default is
        ' "NO", so a matching answer uses the full words.
        setup_question(z) = "GST SUMMARY WITH HSN CODE Y-Yes,N-No" : setup_fldname(z) = FormatName
        setup_answer(z) = "YES,NO" : setup_Default(z) = "NO"

        z = 80 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' The choices are the counts 2 to 8 written as text, and the default "4" is the third
        ' entry.
        setup_question(z) = "HOW MANY DIGIT OF HSN ARE GROUPED IN HSN SUMMARY" : setup_fldname(z) = FormatName
        setup_answer(z) = "2,3,4,5,6,7,8" : setup_Default(z) = "4"

        z = 81 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "SHOW PRINTABLE AREA WHEN VIEW DOCUMENT" : setup_fldname(z) = FormatName
        setup_answer(z) = "Y,N" : setup_Default(z) = "N"

        z = 82 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "DONT PRINT $$$ ITEMS AS NORMAL ITEM" : setup_fldname(z) = FormatName
        setup_answer(z) = "Y,N" : setup_Default(z) = "N"

        z = 83 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 83 to 86 hold four price-difference headings; each caption ends with a space, and
        ' the defaults are separate texts.
        setup_question(z) = "Price Diff. SALE (Debit Note) Heading " : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "Price Diff. Sale (Debit Note)"

        z = 84 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Price Diff. SALE (Credit Note) Heading " : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "Price Diff. Sale (Credit Note)"

        z = 85 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Price Diff. PURCHASE (Credit Note) Heading " : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "Price Diff. PURCHASE (Credit Note)"

        z = 86 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        setup_question(z) = "Price Diff. PURCHASE (Debit Note) Heading " : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "Price Diff. PURCHASE (Debit Note)"

        z = 87 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' A yes/no row using the short "Y,N" spelling, defaulting to "N".
        setup_question(z) = "Print Last Receipt" : setup_fldname(z) = FormatName
        setup_answer(z) = "Y,N" : setup_Default(z) = "N"

        z = 88 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Like every other default, "55" is stored as a string, so a reader needs to convert it
        ' before using it as a count.
        setup_question(z) = "CHARACTERS FOR PRODUCT NAME IN BILL AND CHALLAN PRINTING" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "55"

        z = 89 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' Rows 89 and 90 are the last indexes the ReDim bounds allow; their captions quote A4 as
        ' 827 and 1169, while the stored defaults are "0".
        setup_question(z) = "WIDTH OF PAGE FOR THIS FORMAT (A4=827)" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "0"

        z = 90 : setup_Type(z) = formatTyp : setup_style(z) = "SETTING" : setup_serial(z) = z
        ' This row fills index 90, the upper bound set at the top; one more row here would need
        ' all seven ReDim bounds raised first.
        setup_question(z) = "HEIGHT OF PAGE FOR THIS FORMAT (A4=1169)" : setup_fldname(z) = FormatName
        setup_answer(z) = "" : setup_Default(z) = "0"

    End Sub

End Module
