' Builds an in-memory catalogue of per-user permission and preference settings ("powers") as
' twelve parallel Public arrays that share one index. powers_Rearange sizes every array to
' totalPower and then writes one power per index. Each power records its category, grouping,
' labels, the storage field plus character position and width where its value lives, its allowed
' codes, a default, and whether it applies to all users or to one user. Callers must run
' powers_Rearange before reading any pwd_ array, because the arrays are Nothing until then.
' Reading index i across all twelve arrays gives one complete power.
Imports System.Data.SqlClient

Module NewUserPoewerModule
    Public dtPowers As New DataTable
    Public foundPower As Boolean
    ''' <summary>
    ''' Upper bound for every ReDim in powers_Rearange, so each pwd_ array gets 219 slots, 0 through
    ''' 218, of which 1 through 218 are filled. The last entry is written at the literal index 218,
    ''' so this constant must stay at 218 or more, or that assignment throws
    ''' IndexOutOfRangeException. A larger value only leaves trailing slots holding Nothing or 0.
    ''' Because it is a Short, the bound cannot exceed 32767.
    ''' </summary>
    Public Const totalPower As Short = 218 'IMPORTANT: Change number of total powers here 
    'If you increase powers in some menu then increase above number of totalPower
    Public pwd_type() As String
    ''' <summary>
    ''' Top-level group of each power: Masters, Transaction, Accounts, User, FinalBooks or Setups.
    ''' Groups are not contiguous by index. For example, four Transaction entries come after a run
    ''' of User entries, and the single FinalBooks entry sits between Transaction day limits. Code
    ''' that groups powers has to filter on this value rather than assume adjacent indices.
    ''' </summary>
    Public pwd_MainM() As String
    ''' <summary>
    ''' Short label shown for each power. Several labels carry their own code legend, such as
    ''' "Y-Yes,N-No" or "All Allowed-0", which repeats what pwd_Opt and pwd_answer hold in
    ''' structured form.
    ''' </summary>
    Public pwd_SubM() As String
    ''' <summary>
    ''' Always set to the entry's own index, so pwd_serial(i) = i for i = 1 to 218. The Integer
    ''' counter narrows implicitly to Short, which holds for any index up to 32767.
    ''' </summary>
    Public pwd_serial() As Short
    ''' <summary>
    ''' Prompt text for each power. It is not unique: the many day-limit entries all use "Modify
    ''' Allowed Upto Days", and the delete entries repeat "Delete Allowed". Only the index or the
    ''' field and position pair tells them apart.
    ''' </summary>
    Public pwd_question() As String
    ''' <summary>
    ''' Name of the stored field that holds each power's value. Of the 218 entries, 180 share the
    ''' field pow1 and are told apart by pwd_position. The other 38 each name a separate field, such
    ''' as sbDay, RecDay, sstime, godwon, slPrnDays, pow9, pow8 or pow7.
    ''' </summary>
    Public pwd_fldname() As String
    ''' <summary>
    ''' Comma-separated list of the accepted codes, for example "Y,N,H" or
    ''' "CMO,LCM,CWO,LCW,CDO,15D,ALL". An empty string means the table lists no fixed codes, as for
    ''' day counts, discount limits, the series code and the cash ledger code. For every entry with
    ''' a non-empty list, pwd_Default is one of the listed codes.
    ''' </summary>
    Public pwd_answer() As String
    ''' <summary>
    ''' Starting character of the value inside its field, counting from 1. The 180 pow1 entries take
    ''' adjacent, non-overlapping slots covering characters 1 through 187 with no gaps. For example,
    ''' the ledger-period entry spans 74 to 76 and the next pow1 entry starts at 77. Every entry
    ''' stored in its own field uses position 1.
    ''' </summary>
    Public pwd_position() As Short
    ''' <summary>
    ''' Width in characters of the value at pwd_position. Most pow1 entries are 1 wide. Four are
    ''' wider: the ledger period (3, at 74), the series code (2, at 133), the cash ledger code (4,
    ''' at 138) and the year choice (2, at 146). Entries in their own field use 3, except sstime and
    ''' ssptime (14) and godwon (1).
    ''' </summary>
    Public pwd_lenght() As Short
    ''' <summary>
    ''' Starting value for the power. For every pow1 entry the default's length equals pwd_lenght,
    ''' so each default exactly fills its slot. Placing the 180 pow1 defaults by position therefore
    ''' yields a 187-character value. Entries in their own field do not keep that match: sstime
    ''' defaults to "5" with width 14.
    ''' </summary>
    Public pwd_Default() As String
    ''' <summary>
    ''' Readable legend for the codes, or free text such as "Range 1-99", "Series Code" or "Code of
    ''' Ledger" when pwd_answer is empty or incomplete. The separators vary between "=" and "-", so
    ''' this text is meant for display rather than parsing.
    ''' </summary>
    Public pwd_Opt() As String
    ''' <summary>
    ''' Either "all" or "user". Eight entries use "user": the store choice, the series code, the
    ''' cash account switch and its ledger code, the company choice, the year choice,
    ''' show-all-series, and the change-quantity switch. All remaining entries use "all".
    ''' </summary>
    Public pwd_PowerFor() As String

    ''' <summary>
    ''' Rebuilds the whole catalogue from scratch. It sizes the twelve arrays, then advances a
    ''' counter i and writes one power at each index. Entries 1 to 210 advance with i += 1 before
    ''' each write, and entries 211 to 218 set i to a literal. Order alone decides each power's
    ''' index and serial, while pwd_position is written literally. Inserting an entry in the middle
    ''' therefore renumbers every later index but leaves their storage slots unchanged. The routine
    ''' takes no input and returns nothing; its result exists only in the Public arrays.
    ''' </summary>
    Public Sub powers_Rearange()

        ' ReDim without Preserve allocates fresh arrays, so calling the routine again discards
        ' whatever other code wrote into the previous arrays and restores the defaults. Any code
        ' still holding a reference to an old array keeps seeing the old copy.
        ReDim pwd_type(totalPower)
        ReDim pwd_MainM(totalPower)
        ReDim pwd_SubM(totalPower)
        ReDim pwd_serial(totalPower)
        ReDim pwd_question(totalPower)
        ReDim pwd_fldname(totalPower)
        ReDim pwd_answer(totalPower)
        ReDim pwd_position(totalPower)
        ReDim pwd_lenght(totalPower)
        ReDim pwd_Default(totalPower)
        ReDim pwd_Opt(totalPower)
        ReDim pwd_PowerFor(totalPower)
        ' i starts at 0 and is incremented before each write, so slot 0 of every array is never
        ' assigned. It stays Nothing for the String arrays and 0 for the Short arrays, which means
        ' loops over the catalogue should run from 1 to totalPower.
        Dim i As Integer = 0
        i += 1
        ' Index 1 is the Masters menu visibility switch, with codes V or H and default V. Its
        ' index and its storage slot differ: it sits at pow1 character 60. Slots 1 to 58 belong to
        ' the item-level add, edit and delete switches that follow, and slot 59 belongs to the
        ' balance sheet style entry.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Masters" : pwd_serial(i) = i : pwd_question(i) = "Can user Use See Master Menu" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "V,H" : pwd_Opt(i) = "V-Visible,H=Hide" : pwd_position(i) = 60 : pwd_lenght(i) = 1 : pwd_Default(i) = "V" : pwd_PowerFor(i) = "all"
        i += 1
        ' From here to Stock Opening (index 21), the Masters item switches take pow1 slots 1 to 20
        ' in index order, so the slot is always the index minus one: index 2 gives slot 1, index
        ' 21 gives slot 20. Each switch uses the three codes Y, N and H with default Y.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Item Add" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Item" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 1 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Item Edit" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit Item" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 2 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Item Delete" : pwd_serial(i) = i : pwd_question(i) = "Can user Delete Item" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 3 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Group Add" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Group" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 4 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Group Edit" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit Group" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 5 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Group Delete" : pwd_serial(i) = i : pwd_question(i) = "Can user Delete Group" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 6 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' Slots 7, 8 and 9 hold the category add, edit and delete switches. Their questions
        ' differ, and each keeps its own width-1 slot.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Categary Add" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Categary" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 7 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Categary Add" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit Categary" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 8 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Categary Add" : pwd_serial(i) = i : pwd_question(i) = "Can user Delete Categary" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 9 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' Slots 10 to 13 hold the four price-list switches: general, date wise, party wise and
        ' quantity wise. All use the same Y, N, H code set and default Y.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Price List" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit General Price List" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 10 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Price List Date Wise" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit Date Wise Price List" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 11 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Party Wise Price List" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit Party Wise Price List" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 12 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Qty Wise Price List" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit Qty Wise Price List" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 13 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' Ledger add, edit and delete take slots 14 to 16, the account-group add and edit take 17
        ' and 18, and the two opening-balance entries end the Masters run at 19 and 20.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Ledger Add" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Ledger" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 14 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Ledger Edit" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit Ledger" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 15 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Ledger Delete" : pwd_serial(i) = i : pwd_question(i) = "Can user Delete Ledger" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 16 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Ac.Group Add" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Ac.Group" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 17 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Ac.Group Edit" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit Ac.Group" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 18 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Ledger Opening" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit Ledger Opening" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 19 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' Stock Opening at slot 20 closes the Masters item run. The next pow1 slot, 21, goes to
        ' the first Transaction item two entries below, not to the menu switch that comes right
        ' after this line.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Masters" : pwd_SubM(i) = "Stock Opening" : pwd_serial(i) = i : pwd_question(i) = "Can user Edit Stock Opening" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 20 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' The Transaction menu visibility switch (index 22) takes slot 61, directly after the
        ' Masters visibility slot 60. Both menu-level V or H switches therefore sit together
        ' beyond the item ranges. The Accounts menu switch further down sits instead at 77, right
        ' before its own items.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Transaction" : pwd_serial(i) = i : pwd_question(i) = "Can user See Transaction Menu" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "V,H" : pwd_Opt(i) = "V-Visible,H=Hide" : pwd_position(i) = 61 : pwd_lenght(i) = 1 : pwd_Default(i) = "V" : pwd_PowerFor(i) = "all"
        i += 1
        ' Transaction item switches start at slot 21 here (index 23) and run one slot each to 58
        ' at Purchase Order Modify (index 60). That range continues straight on from the Masters
        ' run that ended at 20.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Bill New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Sale Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 21 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Challan Add" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Sale Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 22 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Job New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Sale Job" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 23 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Bill Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Sale Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 24 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Challan Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Sale Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 25 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Job Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Sale Job" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 26 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' Purchase bill and challan switches take slots 27 to 30, with New entries first and
        ' Modify entries second. The same layout then repeats for each return type in blocks of
        ' four.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Bill New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Purchase Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 27 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Challan New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Purchase Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 28 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Bill Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Purchase Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 29 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Challan Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Purchase Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 30 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' The S/R block uses slots 31 to 34 and the P/R block uses 35 to 38. Within each block the
        ' order is bill New, challan New, bill Modify, challan Modify, so the bill and challan of
        ' one action sit in adjacent slots.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "S/R Bill New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add S/R Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 31 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "S/R Challan New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add S/R Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 32 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "S/R Bill Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify S/R Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 33 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "S/R Challan Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify S/R Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 34 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "P/R Bill New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add P/R Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 35 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "P/R Challan New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add P/R Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 36 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "P/R Bill Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify P/R Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 37 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "P/R Challan Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify P/R Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 38 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' The W/S return blocks follow the same four-slot layout: S/R W/S at 39 to 42, then P/R
        ' W/S at 43 to 46.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "S/R W/S Bill New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add S/R W/S Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 39 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "S/R W/S Challan New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add S/R W/S Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 40 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "S/R W/S Bill Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify S/R W/S Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 41 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "S/R W/S Challan Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify S/R W/S Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 42 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "P/R W/S Bill New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add P/R W/S Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 43 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "P/R W/S Challan New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add P/R W/S Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 44 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "P/R W/S Bill Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify P/R W/S Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 45 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "P/R W/S Challan Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify P/R W/S Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 46 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' Replace and Other issue and receive use pairs of slots, New then Modify: 47 and 48, 49
        ' and 50, 51 and 52, 53 and 54. Their challan variants are added much later, at slots 66
        ' to 69.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Issue New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Replace Issue" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 47 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Issue Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Replace Issue" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 48 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Receive New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Replace Receive" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 49 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Receive Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Replace Receive" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 50 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Other Issue New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Other Issue" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 51 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Other Issue Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Other Issue" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 52 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Other Receive New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Other Receive" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 53 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Other Receive Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Other Receive" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 54 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' Sale and purchase order switches occupy slots 55 to 58, which is the end of the
        ' contiguous item range that began at slot 1.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Order New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Sale Order" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 55 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Order Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Sale Order" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 56 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Order New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Purchase Order" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 57 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' Index 60 holds slot 58, the last Transaction item switch. Slot 59 is not the next line:
        ' it belongs to the balance sheet style entry at index 63.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Order Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Purchase Order" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 58 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' This is the first Powers-General entry (index 61). It takes no pow1 slot and instead
        ' uses its own field sbDay, read from position 1 with width 3. It has no code list and a
        ' default of "999", the largest number three digits hold. Every "Modify Upto Days" entry
        ' below has this same shape, each with its own field name.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Bill Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "sbDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Challan Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "scDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        ' The balance sheet style is the only FinalBooks entry. It is stored in pow1 slot 59, and
        ' its V and H codes mean vertical and horizontal according to pwd_Opt. The same letters
        ' mean visible and hidden on the menu switches, so a code has to be read together with its
        ' entry.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "FinalBooks" : pwd_SubM(i) = "Balance Sheet View in Vertical or Horizontal" : pwd_serial(i) = i : pwd_question(i) = "Balance Sheet View Style" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "V,H" : pwd_Opt(i) = "V-Vert,H-Horiz" : pwd_position(i) = 59 : pwd_lenght(i) = 1 : pwd_Default(i) = "V" : pwd_PowerFor(i) = "all"
        i += 1
        ' Index order and field names are independent. sjDay comes here after the balance sheet
        ' entry breaks the day-limit run, and the field names carry no slot numbers, so nothing
        ' links a field to its neighbours.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Job Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "sjDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Bill Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "pbDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Challan Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "pcDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        ' The return day limits follow the pattern of one field per document type and bill or
        ' challan. Examples are srbDay and srcDay for sale return, and prbDay and prcDay for
        ' purchase return, all with width 3 and default "999".
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Return Bill Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "srbDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Return Challan Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "srcDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Return Bill Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "prbDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Return Challan Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "prcDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        ' The scrap-return day limits continue the same shape with fields srebDay, srecDay,
        ' prebDay and precDay. None of them consumes a pow1 slot, so pow1 numbering is unaffected.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Return Scrap Bill Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "srebDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Return Scrap Challan Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "srecDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Return Scrap Bill Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "prebDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Return Scrap Challan Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "precDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        ' Replace issue and receive day limits use fields ribDay, ricDay, rrbDay and rrcDay,
        ' following the bill and challan naming of the return fields.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Issue Bill Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "ribDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Issue Challan Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "ricDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Receive Bill Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "rrbDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Receive Challan Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "rrcDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        ' Other issue and receive, and then the sale and purchase order limits, close the
        ' Transaction day-limit run at index 82 with fields oiDay, orDay, soDay and poDay.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Other Issue Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "oiDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Other Receive Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "orDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Order Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "soDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Order Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "poDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        ' The Sale Bill and Sale Challan delete switches take slots 62 and 63. They use only Y and
        ' N, with default N, unlike the add and modify switches that default to Y and also accept
        ' H. From this entry (index 83) onward, pow1 slots rise steadily with index.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Bill Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed for Sale Bill" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 62 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sale Challan Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed for Sale Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 63 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        ' This three-way switch at slot 64 accepts D, Y or N and defaults to D, which pwd_Opt
        ' labels as the default choice, separate from an explicit Y or N.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Screen Saver activate if Computer not in use" : pwd_serial(i) = i : pwd_question(i) = "User wise screen saver" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "D,Y,N" : pwd_Opt(i) = "D-Def.,Y-Yes,N-No" : pwd_position(i) = 64 : pwd_lenght(i) = 1 : pwd_Default(i) = "D" : pwd_PowerFor(i) = "all"
        i += 1
        ' sstime is stored in its own 14-character field at position 1. Its default is the
        ' one-character "5", and pwd_Opt states a range of 1 to 99, which pwd_answer does not
        ' enforce because it is empty.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Screen Saver activate after ? Minute" : pwd_serial(i) = i : pwd_question(i) = "User wise screen saver time" : pwd_fldname(i) = "sstime" : pwd_answer(i) = "" : pwd_Opt(i) = "Range 1-99" : pwd_position(i) = 1 : pwd_lenght(i) = 14 : pwd_Default(i) = "5" : pwd_PowerFor(i) = "all"
        i += 1
        ' ssptime follows the same layout as sstime, with width 14 and no code list, but its
        ' default is "10".
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Screen Saver Password activate after ? Minute" : pwd_serial(i) = i : pwd_question(i) = "User wise screen saver Passowrd time" : pwd_fldname(i) = "ssptime" : pwd_answer(i) = "" : pwd_Opt(i) = "Range 1-99" : pwd_position(i) = 1 : pwd_lenght(i) = 14 : pwd_Default(i) = "10" : pwd_PowerFor(i) = "all"
        i += 1
        ' This single-character slot 65 accepts four codes (I, P, B and N) and defaults to P, so
        ' the ID and password choice is encoded in one letter rather than two separate switches.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Allow User to Change ID,Password" : pwd_serial(i) = i : pwd_question(i) = "User can change ID or Password" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "I,P,B,N" : pwd_Opt(i) = "I-ID,P-Pass,B-Both,N-No" : pwd_position(i) = 65 : pwd_lenght(i) = 1 : pwd_Default(i) = "P" : pwd_PowerFor(i) = "all"
        i += 1
        ' godwon lists only Z as a code, while pwd_Opt adds that a store code may be entered
        ' instead. So the accepted values go beyond pwd_answer. This is the first entry whose
        ' pwd_PowerFor is "user", and it takes no pow1 slot.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Allow User wise Store" : pwd_serial(i) = i : pwd_question(i) = "User can use only this store" : pwd_fldname(i) = "godwon" : pwd_answer(i) = "Z" : pwd_Opt(i) = "Z-All Store, Store Code" : pwd_position(i) = 1 : pwd_lenght(i) = 1 : pwd_Default(i) = "Z" : pwd_PowerFor(i) = "user"
        i += 1
        ' Four Transaction menu switches (indices 90 to 93) appear here after User entries. Their
        ' slots 66 to 69 directly follow slot 65 above, so pow1 slot order tracks index order here
        ' even though MainM jumps between groups.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Issue Challan New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Replace Issue Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 66 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Issue Challan Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Replace Issue Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 67 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Receive Challan New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Replace Receive Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 68 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replace Receive Challan Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Replace Receive Challan" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 69 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' The operator type switch uses slot 70 with codes A, R, K and B and default A. It is a
        ' single letter even though it selects among four choices.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "OPERATOR TYPE" : pwd_serial(i) = i : pwd_question(i) = "Software Changed Menu Style" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "A,R,K,B" : pwd_Opt(i) = "A-All,R-Ret,K,Kitchen" : pwd_position(i) = 70 : pwd_lenght(i) = 1 : pwd_Default(i) = "A" : pwd_PowerFor(i) = "all"
        i += 1
        ' Slots 71, 72 and 73 are plain single-letter switches. Slot 72 uses A or O with default
        ' A, while the others use Y or N.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User Can Change Dektop" : pwd_serial(i) = i : pwd_question(i) = "Desktop,Graphs and Recents" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 71 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Show Transaction to User" : pwd_serial(i) = i : pwd_question(i) = "Made by User" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "A,O" : pwd_Opt(i) = "A-All,O-Own" : pwd_position(i) = 72 : pwd_lenght(i) = 1 : pwd_Default(i) = "A" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Display Ledger of Ledgers" : pwd_serial(i) = i : pwd_question(i) = "User can View Ledger" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 73 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' The ledger period is the only three-character code slot in pow1. It spans 74 to 76, and
        ' every listed code (CMO, LCM, CWO, LCW, CDO, 15D, ALL) is exactly three characters, so
        ' each fills the slot. The default is "ALL". The next pow1 slot is 77, on the Accounts
        ' menu switch.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Display Ledger For Period" : pwd_serial(i) = i : pwd_question(i) = "Period For Ledger View" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "CMO,LCM,CWO,LCW,CDO,15D,ALL" : pwd_Opt(i) = "CMO-Cur.Month,LCM-Last+Cur.,CWO-Cur.Week,LCW-Last+Cur.,CDO-Cur.Day,15-Day,ALL-All Year" : pwd_position(i) = 74 : pwd_lenght(i) = 3 : pwd_Default(i) = "ALL" : pwd_PowerFor(i) = "all"
        i += 1
        ' The Accounts menu visibility switch (index 99) sits at slot 77, immediately before its
        ' twenty item switches. This differs from the Masters and Transaction menu switches, which
        ' were placed at 60 and 61.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Accounts" : pwd_serial(i) = i : pwd_question(i) = "Can user See Accounts Menu" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "V,H" : pwd_Opt(i) = "V-Visible,H=Hide" : pwd_position(i) = 77 : pwd_lenght(i) = 1 : pwd_Default(i) = "V" : pwd_PowerFor(i) = "all"
        i += 1
        ' The Accounts item switches run from 78 to 97 in New and Book pairs. Each New entry is on
        ' an even slot (78, 80 up to 96) and its Book entry is on the following odd slot.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Receipt New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Receipt" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 78 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Receipt Book" : pwd_serial(i) = i : pwd_question(i) = "Can user View Receipts" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 79 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Payment New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Payment" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 80 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Payment Book" : pwd_serial(i) = i : pwd_question(i) = "Can user View Payment" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 81 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Journal New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Journal" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 82 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Journal Book" : pwd_serial(i) = i : pwd_question(i) = "Can user View Journal" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 83 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Contra New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Contra" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 84 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Contra Book" : pwd_serial(i) = i : pwd_question(i) = "Can user View Book" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 85 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Debit Note New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Debit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 86 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Debit Note Book" : pwd_serial(i) = i : pwd_question(i) = "Can user View Debit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 87 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Credit Note New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Credit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 88 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Credit Note Book" : pwd_serial(i) = i : pwd_question(i) = "Can user View Credit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 89 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Sales New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Sales" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 90 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Sales Book" : pwd_serial(i) = i : pwd_question(i) = "Can user View Sales" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 91 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Purchase New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Purchase" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 92 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Purchase Book" : pwd_serial(i) = i : pwd_question(i) = "Can user View Pruchase" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 93 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Interest Journal New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Interest Journal" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 94 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Interest Journal Book" : pwd_serial(i) = i : pwd_question(i) = "Can user View Interest Journal" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 95 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "TDS Journal New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add TDS Journal" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 96 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "TDS Journal Book" : pwd_serial(i) = i : pwd_question(i) = "Can user View TDS Journal" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 97 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' The Accounts day limits use ten separate fields, RecDay through IntDay. Each is 3 wide
        ' at position 1 with default "999", mirroring the Transaction day-limit entries.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Receipt Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "RecDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Payment Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "PayDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Journal Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "JrnDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Contra Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "ConDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Debit Note Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "DbnDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Credit Note Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "CrnDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Sales Accounts Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "SlaDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Purchase Accounts Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "PraDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "TDS Journal Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "TDSDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Interest Journal Modify Upto Days" : pwd_serial(i) = i : pwd_question(i) = "Modify Allowed Upto Days" : pwd_fldname(i) = "IntDay" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        ' Accounts voucher delete switches take slots 98 to 107. They accept Y, N or H and default
        ' to N, so deletion is off unless changed.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Receipt Voucher Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 98 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Payment Voucher Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 99 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Journal Voucher Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 100 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Contra Voucher Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 101 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Debit Note Voucher Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 102 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Credit Note Voucher Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 103 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Sales Voucher Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 104 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Purchase Voucher Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 105 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "TDS Journal Voucher Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-N,H-Hide" : pwd_position(i) = 106 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Interest Journal Voucher Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 107 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        ' The Transaction delete switches continue at 108 and run to 125 (18 entries) with the
        ' same Y, N, H codes and default N. Together with 62 and 63 above, they form the delete
        ' permissions for Transaction documents.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Bill Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 108 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Challan Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 109 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sales Return Bill Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 110 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sales Return Challan Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 111 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Return Bill Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 112 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Return Challan Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 113 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sales Return WS Bill Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 114 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sales Return WS Challan Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 115 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Return WS Bill Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 116 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Return WS Challan Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 117 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replacement Issue Bill Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 118 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replacement Issue Challan Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 119 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replacement Receive Bill Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 120 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Replacement Receive Challan Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 121 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Other Issue Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 122 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Other Receive Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 123 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Sales Order Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 124 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Purchase Order Delete" : pwd_serial(i) = i : pwd_question(i) = "Delete Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y-Yes,N-No,H-Hide" : pwd_position(i) = 125 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        ' The voucher number and date edit switches take slots 126 and 127. Both use Y or N and
        ' default to Y.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "User can change Voucher No." : pwd_serial(i) = i : pwd_question(i) = "Voucher Number Edit Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 126 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "User can change Voucher Date" : pwd_serial(i) = i : pwd_question(i) = "Voucher Date Edit Allowed" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 127 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' Slot 128 accepts Y, N or D, where pwd_Opt labels D as days. It is the only delete-free
        ' switch in this stretch with a third code.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Back Date Billing Allowed" : pwd_serial(i) = i : pwd_question(i) = "User can Entered Bill in Back Dates" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,D" : pwd_Opt(i) = "Y-Yes,N-No,D-Days" : pwd_position(i) = 128 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' slPrnDays has its own field (width 3, default "999") and sits between pow1 slots 128 and
        ' 129 without using one. The next entry can therefore take 129 directly.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Sales Print Allowed upto Days" : pwd_serial(i) = i : pwd_question(i) = "User can Print Sales after Days" : pwd_fldname(i) = "slPrnDays" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "999" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User Edit Item Qty,Rate after Etnry" : pwd_serial(i) = i : pwd_question(i) = "User can Edit Qty,Rate after Entry" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 129 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User Edit Dates in PUC Entry" : pwd_serial(i) = i : pwd_question(i) = "User can Edit Dates" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 130 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        ' Slots 130, 131 and 132 are plain Y or N switches. Only slot 132 defaults to Y.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Users Sale Transaction In Loop" : pwd_serial(i) = i : pwd_question(i) = "User in Loop of Transaction" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 131 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Print Option Required in Bill" : pwd_serial(i) = i : pwd_question(i) = "Print Option to User" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 132 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' The series code spans pow1 slots 133 and 134 (width 2) with default "00". Its code list
        ' is empty, so the table lists no fixed codes. Because this slot is two wide, the next
        ' pow1 entry starts at 135. The entry applies per user.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User Wise Series in Sale Transaction" : pwd_serial(i) = i : pwd_question(i) = "User Bound To Series" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "" : pwd_Opt(i) = "Series Code" : pwd_position(i) = 133 : pwd_lenght(i) = 2 : pwd_Default(i) = "00" : pwd_PowerFor(i) = "user"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "On Enter Goto Save in Sale Bill" : pwd_serial(i) = i : pwd_question(i) = "Item List Not Open on Enter" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 135 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Barcode Qty Take Default or Wait On Qty" : pwd_serial(i) = i : pwd_question(i) = "Wait on Qty or Not" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 136 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        ' The per-user cash account switch at slot 137 works with the next entry. That entry holds
        ' the ledger code itself in slots 138 to 141.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User Wise Cash Account" : pwd_serial(i) = i : pwd_question(i) = "Seprate Account for Cash" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 137 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "user"
        i += 1
        ' The cash ledger code is four characters wide at 138 to 141, with default "0000" and no
        ' code list. It is the widest pow1 slot, and the following entry resumes at 142.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User Wise Cash Account Code" : pwd_serial(i) = i : pwd_question(i) = "Seprate Account for Cash Code" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "" : pwd_Opt(i) = "Code of Ledger" : pwd_position(i) = 138 : pwd_lenght(i) = 4 : pwd_Default(i) = "0000" : pwd_PowerFor(i) = "user"
        i += 1
        ' Input GST New is a Powers-Menu entry in Accounts. It sits at slot 142, well away from
        ' the other Accounts item switches at 78 to 97, because slots are handed out in index
        ' order from this point.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Accounts" : pwd_SubM(i) = "Input GST New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Voucher" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 142 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User Can Edit Bill Entry Date" : pwd_serial(i) = i : pwd_question(i) = "Date field is Disable for User" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y=Yes,N=No" : pwd_position(i) = 143 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User Can Export Data in Excel" : pwd_serial(i) = i : pwd_question(i) = "Excel Option Disabled" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y=Yes,N=No" : pwd_position(i) = 144 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' The company choice is a single character at slot 145, listing 0 and A as codes with
        ' default "0". The question text states that 0 stands for all companies.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Allow User to Single Company" : pwd_serial(i) = i : pwd_question(i) = "0-All or Choose Company Code" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "0,A" : pwd_Opt(i) = "Company Code" : pwd_position(i) = 145 : pwd_lenght(i) = 1 : pwd_Default(i) = "0" : pwd_PowerFor(i) = "user"
        i += 1
        ' The year choice is two characters at 146 and 147, listing 00 and 01 as codes with
        ' default "00". The question text gives 00 as all years. Its width pushes the next pow1
        ' slot to 148.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Allow User to Single Year of a Company" : pwd_serial(i) = i : pwd_question(i) = "00-All or Choose Year" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "00,01" : pwd_Opt(i) = "Company Code" : pwd_position(i) = 146 : pwd_lenght(i) = 2 : pwd_Default(i) = "00" : pwd_PowerFor(i) = "user"
        i += 1
        ' Slot 148 takes N, Y or X and defaults to N. The question text marks X as the value that
        ' blocks changing the rate.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Dont Allow User to Decrease Sales Rate in Bill" : pwd_serial(i) = i : pwd_question(i) = "X-Dont Allow to change" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "N,Y,X" : pwd_Opt(i) = "Rate Change" : pwd_position(i) = 148 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Print Option Ask in ERP Billing" : pwd_serial(i) = i : pwd_question(i) = "Print Option to User" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 149 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        ' The price-difference note switches take slots 150 to 157. Sale debit and credit New are
        ' at 150 and 151 and their Modify entries at 152 and 153; the purchase notes repeat that
        ' order at 154 to 157.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Price Diff Sale Debit Note New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Debit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 150 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Price Diff Sale Credit Note New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Credit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 151 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Price Diff Sale Debit Note Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Debit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 152 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Price Diff Sale Credit Note Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Credit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 153 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Price Diff Purchase Debit Note New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Debit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 154 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Price Diff Purchase Credit Note New" : pwd_serial(i) = i : pwd_question(i) = "Can user Add Credit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 155 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Price Diff Purchase Debit Note Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Debit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 156 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Transaction" : pwd_SubM(i) = "Price Diff Purchase Credit Note Modify" : pwd_serial(i) = i : pwd_question(i) = "Can user Modify Credit Note" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 157 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' User switches from 158 to 165 are all Y or N. Most default to N, except 159, which
        ' defaults to Y.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User can Add/Edit users in Operator List" : pwd_serial(i) = i : pwd_question(i) = "User can change operator list" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 158 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User can Change Discount in Billing" : pwd_serial(i) = i : pwd_question(i) = "User can change operator list" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 159 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User can not Quit without SAVING in Billing" : pwd_serial(i) = i : pwd_question(i) = "User can save only" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 160 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Notification to Owner/Senior for Modification" : pwd_serial(i) = i : pwd_question(i) = "User authorized by Owner/Senior" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 161 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Notification to Owner/Senior for Deletion" : pwd_serial(i) = i : pwd_question(i) = "User authorized by Owner/Senior" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 162 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User can Direct Print using Ctrl+P from Modify Transaction Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "Direct Print Ctrl+P" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 163 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Notification to Owner/Senior for Inventory Modification" : pwd_serial(i) = i : pwd_question(i) = "User authorized by Owner/Senior" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 164 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Notification to Owner/Senior for Inventory Deletion" : pwd_serial(i) = i : pwd_question(i) = "User authorized by Owner/Senior" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 165 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        ' pow9 is a separate 3-character field at position 1, with no code list and default "0".
        ' The label gives 0 as the value that allows all. It takes no pow1 slot, so the next entry
        ' continues pow1 at 166.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User wise maximum discount limit All Allowed-0" : pwd_serial(i) = i : pwd_question(i) = "Max discount Limit" : pwd_fldname(i) = "pow9" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "0" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Send Notification to Owner/Senior for Extra discount if Discount Limit is set" : pwd_serial(i) = i : pwd_question(i) = "Notification for Extra discount" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 166 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Use days as time in minutes for modification limit" : pwd_serial(i) = i : pwd_question(i) = "Modification allowed for some time only" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 167 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        ' The two import switches at 168 and 169 default to Y, so imports stay enabled unless
        ' turned off.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Product Import from IEMS Allowed Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "Product Import Allowed or Not from IEMS " : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 168 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Purchase Import from IEMS Allowed Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "Purchase Import Allowed or Not from IEMS" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 169 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' These are the only Setups entries, both Powers-Menu switches at 170 and 171 with Y, N, H
        ' codes and default Y.
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Setups" : pwd_SubM(i) = "Utility Merge Inventory Allowed" : pwd_serial(i) = i : pwd_question(i) = "Can user Access to Utitlity Menu" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 170 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-Menu" : pwd_MainM(i) = "Setups" : pwd_SubM(i) = "Utility Merge Accounts Allowed" : pwd_serial(i) = i : pwd_question(i) = "Can user Access to Utitlity Menu" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,H" : pwd_Opt(i) = "Y=Yes,N=No,H=Hide" : pwd_position(i) = 171 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Import from WelsaVel Allowed Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "Import Allowed or Not from IEMS" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 172 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "When Sale Bill Status from Ledger, Can user change Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "Can user change CASH,CREDIT" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 173 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Can user change Others +/- Ledger in Transaction Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "Can user select Ledger for Other +/-" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 174 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Can user use F7 for Show All Ledgers in transaction and accounts Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "Can user use F7 Show All function" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 175 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' pow8 has the same shape as pow9: its own 3-character field, no code list, default "0".
        ' It sits between pow1 slots 175 and 176 without using one.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User wise maximum discount limit for Purchase Allowed-0" : pwd_serial(i) = i : pwd_question(i) = "Max discount Limit" : pwd_fldname(i) = "pow8" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "0" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Can User Freeze/UnFreeze Data Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "Allow user to Freeze Data" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 176 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i += 1
        ' pow7 repeats that shape once more, making pow9, pow8 and pow7 the three discount-limit
        ' fields outside pow1.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "User wise maximum discount limit for Other Issue/Receive Allowed-0" : pwd_serial(i) = i : pwd_question(i) = "Max discount Limit" : pwd_fldname(i) = "pow7" : pwd_answer(i) = "" : pwd_Opt(i) = "" : pwd_position(i) = 1 : pwd_lenght(i) = 3 : pwd_Default(i) = "0" : pwd_PowerFor(i) = "all"
        i += 1
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "SEND OTP TO CUSTOMER FOR DISCOUNT VARIFICATION Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "Otp to Customer for Discount" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 177 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
        i += 1
        ' Slots 178 and 179 are the last entries marked "user". Both are Y or N switches
        ' defaulting to N.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "SHOW ALL SERIES IN MODIFY Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "ALL SERIES" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 178 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "user"
        i += 1
        ' This is index 210, the last entry reached by i += 1. The fixed literals that follow
        ' depend on the counter stopping exactly here.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "USE LESS THAN 99 AS CHANGE QTY IN RETAIL BILLING Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "CHANGE QTY" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 179 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "user"
        ' From here the index is set directly to 211 through 218 rather than incremented. Adding
        ' an entry above this point would make i reach 211 there, and this line would then
        ' overwrite it. Any new entry therefore needs these literals shifted and totalPower raised
        ' to match.
        i = 211
        ' Index 211 takes slot 180 and opens a run of report switches with four codes: Y, N, M and
        ' D. pwd_Opt labels M as mobile and D as desktop. The default is Y.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "SHOW PARCHA REPORT Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_serial(i) = i : pwd_question(i) = "PARCHA REPORT" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,M,D" : pwd_Opt(i) = "Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_position(i) = 180 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i = 212
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "SHOW RD REPORT Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_serial(i) = i : pwd_question(i) = "RD REPORT" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,M,D" : pwd_Opt(i) = "Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_position(i) = 181 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i = 213
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "SHOW DISCOUNT REPORT Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_serial(i) = i : pwd_question(i) = "DISCOUNT REPORT" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,M,D" : pwd_Opt(i) = "Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_position(i) = 182 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i = 214
        ' The report switches continue at slots 183 (index 214), 184 and 185, each one index and
        ' one slot further on, with the same four codes.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "SHOW GP ANALYSIS Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_serial(i) = i : pwd_question(i) = "GP REPORT" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,M,D" : pwd_Opt(i) = "Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_position(i) = 183 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i = 215
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "SHOW DISPATCH REPORT Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_serial(i) = i : pwd_question(i) = "DISPATCH REPORT" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,M,D" : pwd_Opt(i) = "Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_position(i) = 184 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i = 216
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "SHOW OPERATOR REPORT Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_serial(i) = i : pwd_question(i) = "OPERATOR REPORT" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,M,D" : pwd_Opt(i) = "Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_position(i) = 185 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i = 217
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "SHOW LIFTING REPORT Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_serial(i) = i : pwd_question(i) = "LIFTING REPORT" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N,M,D" : pwd_Opt(i) = "Y-Yes,N-No,M-Mobile,D-Desktop" : pwd_position(i) = 186 : pwd_lenght(i) = 1 : pwd_Default(i) = "Y" : pwd_PowerFor(i) = "all"
        i = 218
        ' Index 218 equals totalPower and fills the last array slot. Its pow1 slot 187 is the
        ' highest pow1 position, so the 180 pow1 entries together cover characters 1 to 187. It is
        ' a plain Y or N switch with default N.
        pwd_type(i) = "Powers-General" : pwd_MainM(i) = "User" : pwd_SubM(i) = "Vehicle Search option required on Mobile Y-Yes,N-No" : pwd_serial(i) = i : pwd_question(i) = "Vehicle Details" : pwd_fldname(i) = "pow1" : pwd_answer(i) = "Y,N" : pwd_Opt(i) = "Y-Yes,N-No" : pwd_position(i) = 187 : pwd_lenght(i) = 1 : pwd_Default(i) = "N" : pwd_PowerFor(i) = "all"
    End Sub


End Module
