''' <summary>
''' Only groups the nested holder types; it has no members of its own.
''' </summary>
Public Class UserModels
    ''' <summary>
    ''' Holds one user's login profile as plain properties. Every String member starts as
    ''' String.Empty, and TypeId and Senior start at 0. The setters store values without validation,
    ''' so Nothing or any text can be assigned and is returned unchanged. The exceptions are TypeId
    ''' and Senior, which convert the text to a number.
    ''' </summary>
    Public Class UserClass
        ''' <summary>
        ''' Starts at 0, so an unsaved or unloaded user reports Id 0.
        ''' </summary>
        Private _id As Integer = 0
        ''' <summary>
        ''' Every text field in UserClass is initialized where it is declared, so reading Soft or
        ''' any other text property on a new instance returns a zero-length string. Len and .Length
        ''' then give 0 rather than throwing on a fresh object.
        ''' </summary>
        Private _soft As String = String.Empty
        ''' <summary>
        ''' Backing field for Name. Strings are immutable, so keeping the caller's reference is
        ''' enough: nothing the caller later does to its own variable can change the text stored
        ''' here.
        ''' </summary>
        Private _name As String = String.Empty
        ''' <summary>
        ''' Backing field for Pass, kept exactly as assigned. Leading and trailing spaces are part
        ''' of the value, so " abc" and "abc" are two different stored texts under an ordinal
        ''' comparison.
        ''' </summary>
        Private _pass As String = String.Empty
        ''' <summary>
        ''' Backing field for Remark. No length limit applies, so whatever text the caller passes is
        ''' kept in full.
        ''' </summary>
        Private _remark As String = String.Empty
        ''' <summary>
        ''' Backing field for Used. With VB's = operator the empty default compares equal to both ""
        ''' and Nothing. The shared String.Equals(a, b) treats Nothing and "" as different, so the
        ''' comparison a caller picks changes the result.
        ''' </summary>
        Private _used As String = String.Empty
        ''' <summary>
        ''' Text kept apart from the numeric _typeId field further down. One object can therefore
        ''' carry a Usertype text and a TypeId number that describe different things, and neither
        ''' setter notices.
        ''' </summary>
        Private _usertype As String = String.Empty
        ''' <summary>
        ''' Starts at 0, so an object that was never loaded reports TypeId as "0", not as an empty
        ''' string.
        ''' </summary>
        Private _typeId As Double = 0
        ''' <summary>
        ''' Backing field for Desig. It starts empty and each set replaces it completely.
        ''' </summary>
        Private _desig As String = String.Empty
        ''' <summary>
        ''' Backing field for Mobile. Digits, spaces, signs and letters are all accepted, so "98 76"
        ''' and "9876" are stored as two distinct values.
        ''' </summary>
        Private _mobile As String = String.Empty

        ''' <summary>
        ''' Backing field for Email. The text keeps its original letter case, so a case-sensitive
        ''' comparison treats two spellings that differ only in case as different values.
        ''' </summary>
        Private _email As String = String.Empty
        ''' <summary>
        ''' Starts at 0, so Senior reads as "0" until it is set, unlike the String-backed fields
        ''' here, which start empty.
        ''' </summary>
        Private _senior As Double = 0

        ''' <summary>
        ''' Integer, unlike the Double ids in PowersTableClass and ButpathClass. Comparing the two
        ''' widens the Integer.
        ''' </summary>
        Public Property Id As Integer
            Get
                ' Returns the stored Integer directly. Unlike the TypeId and Senior getters, no
                ' text conversion happens on the way out.
                Return _id
            End Get
            Set(ByVal value As Integer)
                ' A Double passed here, for example from PowersTableClass.Userid or
                ' ButpathClass.Usid, is converted implicitly before the assignment and rounded
                ' half to even, so 2.5 arrives as 2 and 3.5 as 4. A value outside the Integer
                ' range throws OverflowException, and Id keeps its old value.
                _id = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given, with no check and no trimming.
        ''' </summary>
        Public Property Soft As String
            Get
                ' Returns whatever reference was stored last. Before any assignment, that is
                ' String.Empty.
                Return _soft
            End Get
            Set(ByVal value As String)
                ' Nothing is stored as given. The getter then returns Nothing instead of the
                ' initial empty string, so a caller that calls string methods on Soft must allow
                ' for that.
                _soft = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given. Nothing here enforces uniqueness between users.
        ''' </summary>
        Public Property Name As String
            Get
                ' Returns the stored text with no case folding, so callers that compare names
                ' choose case sensitivity themselves.
                Return _name
            End Get
            Set(ByVal value As String)
                ' Replaces the previous value outright. No event is raised, so no listener is told
                ' that Name changed.
                _name = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other text members, Pass only stores and returns its value. Nothing in this
        ''' class compares it with anything.
        ''' </summary>
        Public Property Pass As String
            Get
                ' Returns the exact text that was stored, including any surrounding spaces.
                Return _pass
            End Get
            Set(ByVal value As String)
                ' Overwrites the stored text. Nothing is accepted here and reads back as Nothing.
                _pass = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given; starts empty.
        ''' </summary>
        Public Property Remark As String
            Get
                ' Returns the last text assigned, or the empty starting value.
                Return _remark
            End Get
            Set(ByVal value As String)
                ' Any text is kept as given, including text with embedded line breaks.
                _remark = value
            End Set
        End Property

        ''' <summary>
        ''' Text starting empty. Nothing here interprets the value.
        ''' </summary>
        Public Property Used As String
            Get
                ' Returns the stored text. Compared with any non-empty flag value, the empty
                ' default gives False.
                Return _used
            End Get
            Set(ByVal value As String)
                ' Keeps exactly what it receives, so "Y" and "y" stay distinct values under a
                ' case-sensitive comparison.
                _used = value
            End Set
        End Property

        ''' <summary>
        ''' Text starting empty, and independent of TypeId. Setting one does not update the other.
        ''' </summary>
        Public Property Usertype As String
            Get
                ' Reads back the text only and does not consult TypeId.
                Return _usertype
            End Get
            Set(ByVal value As String)
                ' Writing here leaves _typeId untouched, so a caller that changes both must set
                ' each property.
                _usertype = value
            End Set
        End Property

        ''' <summary>
        ''' TypeId is exposed as a String but stored in a Double field, so the setter converts the
        ''' text to a number and the getter converts it back. For example, setting "3" stores 3.0
        ''' and reads back as "3", and setting "2.50" reads back as "2.5". Text that is not a
        ''' number, including the empty string, throws InvalidCastException on set. These implicit
        ''' conversions need Option Strict Off; with it on, this property does not compile without
        ''' explicit conversions.
        ''' </summary>
        Public Property TypeId As String
            Get
                ' Each read converts the Double to text using the current culture. For example, 3
                ' reads as "3", a very large value such as 1E+15 reads in exponent form rather
                ' than as a long run of digits, and 0.5 reads as "0.5" or "0,5" depending on the
                ' decimal separator.
                Return _typeId
            End Get
            Set(ByVal value As String)
                ' Parses the incoming text as a Double before storing it. "3" stores 3, and a
                ' Nothing argument converts to 0. "" or "abc" throws InvalidCastException, in
                ' which case the assignment never happens and the previous number stays.
                _typeId = value
            End Set
        End Property

        ''' <summary>
        ''' A plain text pass-through that starts empty and accepts Nothing, like Name and Remark.
        ''' </summary>
        Public Property Desig As String
            Get
                ' Returns the stored text without trimming.
                Return _desig
            End Get
            Set(ByVal value As String)
                ' Stores the reference given and replaces the old value.
                _desig = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given, with no format check.
        ''' </summary>
        Public Property Mobile As String
            Get
                ' Returns the text exactly as it was set, including any separators or prefixes.
                Return _mobile
            End Get
            Set(ByVal value As String)
                ' No length or digit check runs here. An assigned empty string is therefore
                ' indistinguishable from a value that was never set.
                _mobile = value
            End Set
        End Property


        ''' <summary>
        ''' Senior follows the same string-over-Double pattern as TypeId. Only numeric text can be
        ''' assigned, and it reads back in the number's own formatting, so "07" comes back as "7".
        ''' Both directions use the current culture, so a decimal value written under one culture
        ''' can parse differently under another.
        ''' </summary>
        Public Property Senior As String
            Get
                ' The conversion runs on every read, so the same stored 1.5 can read as "1.5" on
                ' one thread and as "1,5" on another thread whose current culture uses a comma.
                Return _senior
            End Get
            Set(ByVal value As String)
                ' The implicit String-to-Double conversion runs before the field changes. If it
                ' throws, _senior keeps its previous number and the object is left as it was.
                _senior = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given, with no format check.
        ''' </summary>
        Public Property Email As String
            Get
                ' Returns the stored text unchanged.
                Return _email
            End Get
            Set(ByVal value As String)
                ' Replaces the stored text. Nothing is kept as Nothing.
                _email = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One flat record of per-user flags and day limits. Every String member starts as
    ''' String.Empty, so an unloaded flag never matches any non-empty flag text a caller compares it
    ''' with. Userid, Sstime and Ssptime are Doubles starting at 0. No setter validates or converts
    ''' its value.
    ''' </summary>
    Class PowersTableClass
        ''' <summary>
        ''' Backing field for Userid. Assigning it into an Integer narrows it with half-to-even
        ''' rounding, so 7.5 becomes 8 and 6.5 becomes 6, and a fractional Userid can land on a
        ''' different whole number than expected.
        ''' </summary>
        Private _userid As Double = 0
        ''' <summary>
        ''' Kept apart from UserClass.Name. Filling one object does not fill the other, so code that
        ''' uses both must set both.
        ''' </summary>
        Private _username As String = String.Empty
        ''' <summary>
        ''' Text kept exactly as assigned and separate from UserClass.Pass. The two objects can hold
        ''' different values, and nothing here reconciles them.
        ''' </summary>
        Private _userpass As String = String.Empty
        ''' <summary>
        ''' Backing text for Mainhot, empty until a caller assigns it.
        ''' </summary>
        Private _mainhot As String = String.Empty
        ''' <summary>
        ''' The item and ledger delete and edit values below are four separate strings. Each must be
        ''' set on its own, and an empty one implies nothing about the others.
        ''' </summary>
        Private _itemdeleteable As String = String.Empty
        ''' <summary>
        ''' Ledger delete text, independent of the item delete text just above.
        ''' </summary>
        Private _ledgerdeleteable As String = String.Empty
        ''' <summary>
        ''' Item edit text. It can hold a value while Itemdeleteable stays empty, and the reverse.
        ''' </summary>
        Private _itemeditable As String = String.Empty
        ''' <summary>
        ''' Ledger edit text, read and written only through Ledgereditable.
        ''' </summary>
        Private _ledgereditable As String = String.Empty
        ''' <summary>
        ''' First of seven Misc text slots. Each has its own initializer, so all of them start as
        ''' String.Empty.
        ''' </summary>
        Private _misc1 As String = String.Empty
        Private _misc2 As String = String.Empty
        Private _misc3 As String = String.Empty
        Private _misc4 As String = String.Empty
        Private _misc5 As String = String.Empty
        Private _misc6 As String = String.Empty
        Private _misc7 As String = String.Empty
        ''' <summary>
        ''' First of nine Pow text slots. Like the Misc fields, each starts empty and has no meaning
        ''' inside this class.
        ''' </summary>
        Private _pow1 As String = String.Empty
        Private _pow2 As String = String.Empty
        Private _pow3 As String = String.Empty
        Private _pow4 As String = String.Empty
        Private _pow5 As String = String.Empty
        Private _pow6 As String = String.Empty
        Private _pow7 As String = String.Empty
        Private _pow8 As String = String.Empty
        Private _pow9 As String = String.Empty
        ''' <summary>
        ''' First of the day-limit texts. A caller converting one with Val gets 2 from "2,5",
        ''' because Val stops at the comma, and 15 from "1 5", because Val skips spaces. That can
        ''' differ from what a culture-aware parse returns for the same text.
        ''' </summary>
        Private _sbDay As String = String.Empty
        Private _scDay As String = String.Empty
        Private _pbDay As String = String.Empty
        Private _pcDay As String = String.Empty
        Private _siDay As String = String.Empty
        Private _srDay As String = String.Empty
        Private _soDay As String = String.Empty
        ''' <summary>
        ''' Each day text has its own field, so setting SbDay or any other limit leaves this one
        ''' unchanged.
        ''' </summary>
        Private _poDay As String = String.Empty
        Private _sjDay As String = String.Empty
        Private _srbDay As String = String.Empty
        Private _srcDay As String = String.Empty
        Private _prbDay As String = String.Empty
        Private _prcDay As String = String.Empty
        Private _srebDay As String = String.Empty
        ''' <summary>
        ''' Another independent day text. An empty value here coexists with non-empty values in the
        ''' neighbouring fields.
        ''' </summary>
        Private _srecDay As String = String.Empty
        Private _prebDay As String = String.Empty
        Private _precDay As String = String.Empty
        Private _ribDay As String = String.Empty
        Private _ricDay As String = String.Empty
        Private _rrbDay As String = String.Empty
        Private _rrcDay As String = String.Empty
        Private _oiDay As String = String.Empty
        ''' <summary>
        ''' Last of the day texts declared before the time values. It starts empty like the rest.
        ''' </summary>
        Private _orDay As String = String.Empty
        ''' <summary>
        ''' Both time values are Doubles that start at 0. The setters accept any value, including
        ''' negative or fractional ones.
        ''' </summary>
        Private _sstime As Double = 0
        ''' <summary>
        ''' Second time value, independent of _sstime. With both at 0, a record that was never
        ''' loaded cannot be told apart from one loaded with explicit zeros.
        ''' </summary>
        Private _ssptime As Double = 0
        ''' <summary>
        ''' Backing text for Godwon in this record. It starts empty.
        ''' </summary>
        Private _godwon As String = String.Empty
        ''' <summary>
        ''' The remaining day texts continue the same pattern: empty until set and never parsed in
        ''' this class.
        ''' </summary>
        Private _recDay As String = String.Empty
        Private _payDay As String = String.Empty
        Private _jrnDay As String = String.Empty
        Private _conDay As String = String.Empty
        Private _dbnDay As String = String.Empty
        Private _crnDay As String = String.Empty
        ''' <summary>
        ''' Day text like the others. It is stored as given, with no trimming.
        ''' </summary>
        Private _slaDay As String = String.Empty
        Private _praDay As String = String.Empty
        Private _intDay As String = String.Empty
        Private _tdsDay As String = String.Empty
        ''' <summary>
        ''' Backing text for SlPrnDays. Like the other day texts it starts empty, though its name
        ''' ends in Days rather than Day.
        ''' </summary>
        Private _slPrnDays As String = String.Empty


        ''' <summary>
        ''' A Double holds whole numbers exactly up to 9,007,199,254,740,992. Above that, two
        ''' different ids can compare equal. Comparing with an Integer id widens the Integer, so 5 =
        ''' 5.0 is True.
        ''' </summary>
        Property Userid() As Double
            Set(value As Double)
                ' Stores any Double, including NaN. A NaN id compares unequal to every number,
                ' itself included, so a lookup by = on such an id never matches.
                _userid = value
            End Set
            Get
                ' Returns the stored Double. A never-set record reads 0, which a caller cannot
                ' tell from a real id of 0.
                Return _userid
            End Get
        End Property
        ''' <summary>
        ''' Plain text store. Set is written before Get here, which has no effect on behaviour.
        ''' </summary>
        Property Username() As String
            Set(value As String)
                ' Stores the given reference. Nothing is accepted.
                _username = value
            End Set
            Get
                ' Returns the last assigned text, or String.Empty if none was assigned.
                Return _username
            End Get
        End Property
        ''' <summary>
        ''' Like Username, a plain store. This class neither compares nor transforms the value.
        ''' </summary>
        Property Userpass() As String
            Set(value As String)
                ' Keeps the text verbatim, including case and spaces.
                _userpass = value
            End Set
            Get
                ' Returns the stored text exactly as written.
                Return _userpass
            End Get
        End Property
        ''' <summary>
        ''' Text that starts empty; stored unchanged.
        ''' </summary>
        Property Mainhot() As String
            Set(value As String)
                ' Stores the text unchanged. An empty assignment looks the same as the default.
                _mainhot = value
            End Set
            Get
                ' Returns the stored text. An unset record gives String.Empty.
                Return _mainhot
            End Get
        End Property
        ''' <summary>
        ''' The deleteable and editable flags are stored independently, so an item can be marked
        ''' deleteable without being editable.
        ''' </summary>
        Property Itemdeleteable() As String
            Set(value As String)
                ' Replaces only the item delete text. The edit values are not touched.
                _itemdeleteable = value
            End Set
            Get
                ' Returns the item delete text as stored.
                Return _itemdeleteable
            End Get
        End Property

        ''' <summary>
        ''' Ledger delete text, read and written independently of Itemdeleteable.
        ''' </summary>
        Property Ledgerdeleteable() As String
            Set(value As String)
                ' Overwrites the ledger delete text only.
                _ledgerdeleteable = value
            End Set
            Get
                ' Returns the ledger delete text, empty until set.
                Return _ledgerdeleteable
            End Get
        End Property
        ''' <summary>
        ''' Item edit text, stored apart from the delete values.
        ''' </summary>
        Property Itemeditable() As String
            Set(value As String)
                ' Replaces the item edit text.
                _itemeditable = value
            End Set
            Get
                ' Returns the item edit text unchanged.
                Return _itemeditable
            End Get
        End Property

        ''' <summary>
        ''' Ledger edit text. It has no link to Itemeditable.
        ''' </summary>
        Property Ledgereditable() As String
            Set(value As String)
                ' Overwrites the ledger edit text only.
                _ledgereditable = value
            End Set
            Get
                ' Returns the stored ledger edit text.
                Return _ledgereditable
            End Get
        End Property

        ''' <summary>
        ''' The Misc members are interchangeable text slots that start empty. Nothing here gives any
        ''' of them a meaning.
        ''' </summary>
        Property Misc1() As String
            Set(value As String)
                ' Stores the given text in the first Misc slot.
                _misc1 = value
            End Set
            Get
                ' Returns the first Misc slot, String.Empty until assigned.
                Return _misc1
            End Get
        End Property
        ''' <summary>
        ''' Same shape as Misc1. The Misc properties differ only in which field they reach.
        ''' </summary>
        Property Misc2() As String
            Set(value As String)
                _misc2 = value
            End Set
            Get
                Return _misc2
            End Get
        End Property
        ''' <summary>
        ''' Third Misc slot. Assigning it leaves Misc1, Misc2 and the later slots unchanged.
        ''' </summary>
        Property Misc3() As String
            Set(value As String)
                _misc3 = value
            End Set
            Get
                Return _misc3
            End Get
        End Property
        Property Misc4() As String
            Set(value As String)
                _misc4 = value
            End Set
            Get
                Return _misc4
            End Get
        End Property
        ''' <summary>
        ''' Fifth Misc slot, with the same store-and-return behaviour.
        ''' </summary>
        Property Misc5() As String
            Set(value As String)
                _misc5 = value
            End Set
            Get
                Return _misc5
            End Get
        End Property
        Property Misc6() As String
            Set(value As String)
                _misc6 = value
            End Set
            Get
                Return _misc6
            End Get
        End Property
        ''' <summary>
        ''' Last Misc slot. Misc1 through Misc7 are the only Misc members, each with its own field.
        ''' </summary>
        Property Misc7() As String
            Set(value As String)
                _misc7 = value
            End Set
            Get
                Return _misc7
            End Get
        End Property
        ''' <summary>
        ''' The Pow members are interchangeable text slots that start empty. Nothing here gives any
        ''' of them a meaning.
        ''' </summary>
        Property Pow1() As String
            Set(value As String)
                ' Stores the given text in the first Pow slot.
                _pow1 = value
            End Set
            Get
                ' Returns the first Pow slot, empty until assigned.
                Return _pow1
            End Get
        End Property
        ''' <summary>
        ''' Same pass-through as Pow1, reaching its own field.
        ''' </summary>
        Property Pow2() As String
            Set(value As String)
                _pow2 = value
            End Set
            Get
                Return _pow2
            End Get
        End Property
        Property Pow3() As String
            Set(value As String)
                _pow3 = value
            End Set
            Get
                Return _pow3
            End Get
        End Property
        Property Pow4() As String
            Set(value As String)
                _pow4 = value
            End Set
            Get
                Return _pow4
            End Get
        End Property
        ''' <summary>
        ''' Fifth Pow slot. Setting it changes no other Pow member.
        ''' </summary>
        Property Pow5() As String
            Set(value As String)
                _pow5 = value
            End Set
            Get
                Return _pow5
            End Get
        End Property
        Property Pow6() As String
            Set(value As String)
                _pow6 = value
            End Set
            Get
                Return _pow6
            End Get
        End Property
        Property Pow7() As String
            Set(value As String)
                _pow7 = value
            End Set
            Get
                Return _pow7
            End Get
        End Property
        Property Pow8() As String
            Set(value As String)
                _pow8 = value
            End Set
            Get
                Return _pow8
            End Get
        End Property
        ''' <summary>
        ''' Last of the Pow slots. There are nine, Pow1 through Pow9, each with its own field.
        ''' </summary>
        Property Pow9() As String
            Set(value As String)
                _pow9 = value
            End Set
            Get
                Return _pow9
            End Get
        End Property

        ''' <summary>
        ''' The day-limit fields in this class are plain text and start empty. Nothing here checks
        ''' that a value is numeric or non-negative, so any parsing and range checks belong to the
        ''' caller.
        ''' </summary>
        Property SbDay() As String
            Set(value As String)
                ' Stores the text without parsing it, so "abc" is accepted here and fails only if
                ' a caller later converts it strictly.
                _sbDay = value
            End Set
            Get
                ' Returns the text as stored. Any number conversion is the caller's job.
                Return _sbDay
            End Get
        End Property

        ''' <summary>
        ''' Day text with the same store-as-given behaviour as SbDay.
        ''' </summary>
        Property ScDay() As String
            Set(value As String)
                _scDay = value
            End Set
            Get
                Return _scDay
            End Get
        End Property

        ''' <summary>
        ''' Independent day text. An assignment here does not affect ScDay or SbDay.
        ''' </summary>
        Property PbDay() As String
            Set(value As String)
                _pbDay = value
            End Set
            Get
                Return _pbDay
            End Get
        End Property

        Property PcDay() As String
            Set(value As String)
                _pcDay = value
            End Set
            Get
                Return _pcDay
            End Get
        End Property

        Property SiDay() As String
            Set(value As String)
                _siDay = value
            End Set
            Get
                Return _siDay
            End Get
        End Property

        ''' <summary>
        ''' Day text. Val on the empty default gives 0, so a caller using Val reads an unset limit
        ''' as zero days.
        ''' </summary>
        Property SrDay() As String
            Set(value As String)
                _srDay = value
            End Set
            Get
                Return _srDay
            End Get
        End Property

        Property SoDay() As String
            Set(value As String)
                _soDay = value
            End Set
            Get
                Return _soDay
            End Get
        End Property

        Property PoDay() As String
            Set(value As String)
                _poDay = value
            End Set
            Get
                Return _poDay
            End Get
        End Property

        ''' <summary>
        ''' Day text, stored unchanged.
        ''' </summary>
        Property SjDay() As String
            Set(value As String)
                _sjDay = value
            End Set
            Get
                Return _sjDay
            End Get
        End Property
        ''' <summary>
        ''' Day text. A value such as "10" stays text until a caller converts it.
        ''' </summary>
        Property SrbDay() As String
            Set(value As String)
                _srbDay = value
            End Set
            Get
                Return _srbDay
            End Get
        End Property
        Property SrcDay() As String
            Set(value As String)
                _srcDay = value
            End Set
            Get
                Return _srcDay
            End Get
        End Property
        Property PrbDay() As String
            Set(value As String)
                _prbDay = value
            End Set
            Get
                Return _prbDay
            End Get
        End Property
        Property PrcDay() As String
            Set(value As String)
                _prcDay = value
            End Set
            Get
                Return _prcDay
            End Get
        End Property
        ''' <summary>
        ''' Day text, independent of SrbDay and SrcDay.
        ''' </summary>
        Property SrebDay() As String
            Set(value As String)
                _srebDay = value
            End Set
            Get
                Return _srebDay
            End Get
        End Property
        Property SrecDay() As String
            Set(value As String)
                _srecDay = value
            End Set
            Get
                Return _srecDay
            End Get
        End Property
        Property PrebDay() As String
            Set(value As String)
                _prebDay = value
            End Set
            Get
                Return _prebDay
            End Get
        End Property
        Property PrecDay() As String
            Set(value As String)
                _precDay = value
            End Set
            Get
                Return _precDay
            End Get
        End Property
        ''' <summary>
        ''' Day text. Leading zeros are kept, so "07" reads back as "07", not "7".
        ''' </summary>
        Property RibDay() As String
            Set(value As String)
                _ribDay = value
            End Set
            Get
                Return _ribDay
            End Get
        End Property
        Property RicDay() As String
            Set(value As String)
                _ricDay = value
            End Set
            Get
                Return _ricDay
            End Get
        End Property
        Property RrbDay() As String
            Set(value As String)
                _rrbDay = value
            End Set
            Get
                Return _rrbDay
            End Get
        End Property
        Property RrcDay() As String
            Set(value As String)
                _rrcDay = value
            End Set
            Get
                Return _rrcDay
            End Get
        End Property
        ''' <summary>
        ''' Day text that starts empty, like the others.
        ''' </summary>
        Property OiDay() As String
            Set(value As String)
                _oiDay = value
            End Set
            Get
                Return _oiDay
            End Get
        End Property
        ''' <summary>
        ''' Last day text before the time values. It is stored as given.
        ''' </summary>
        Property OrDay() As String
            Set(value As String)
                _orDay = value
            End Set
            Get
                Return _orDay
            End Get
        End Property
        ''' <summary>
        ''' Accepts any Double; starts at 0.
        ''' </summary>
        Property Sstime() As Double
            Set(value As Double)
                ' Accepts fractions such as 0.25 and negative values unchanged.
                _sstime = value
            End Set
            Get
                ' Returns the stored Double, 0 until set.
                Return _sstime
            End Get
        End Property
        ''' <summary>
        ''' Separate Double from Sstime. Setting one leaves the other at its previous value.
        ''' </summary>
        Property Ssptime() As Double
            Set(value As Double)
                ' No rounding or range check. Double.PositiveInfinity is stored as given.
                _ssptime = value
            End Set
            Get
                ' Returns the stored Double unchanged.
                Return _ssptime
            End Get
        End Property
        ''' <summary>
        ''' Text that starts empty, with no link to the Godwon member of UserPowersClass.
        ''' </summary>
        Property Godwon() As String
            Set(value As String)
                ' Stores the given text. UserPowersClass.Godwon does not change.
                _godwon = value
            End Set
            Get
                ' Returns this record's Godwon text.
                Return _godwon
            End Get
        End Property
        ''' <summary>
        ''' Stored as text like the other day limits, and empty until loaded.
        ''' </summary>
        Property RecDay() As String
            Set(value As String)
                ' Stores the text without parsing it.
                _recDay = value
            End Set
            Get
                ' Returns the text, or String.Empty if it was never set.
                Return _recDay
            End Get
        End Property
        ''' <summary>
        ''' Day text with the same pass-through behaviour as RecDay.
        ''' </summary>
        Property PayDay() As String
            Set(value As String)
                _payDay = value
            End Set
            Get
                Return _payDay
            End Get
        End Property
        ''' <summary>
        ''' Day text. It is independent of PayDay and ConDay.
        ''' </summary>
        Property JrnDay() As String
            Set(value As String)
                _jrnDay = value
            End Set
            Get
                Return _jrnDay
            End Get
        End Property
        Property ConDay() As String
            Set(value As String)
                _conDay = value
            End Set
            Get
                Return _conDay
            End Get
        End Property
        Property DbnDay() As String
            Set(value As String)
                _dbnDay = value
            End Set
            Get
                Return _dbnDay
            End Get
        End Property
        ''' <summary>
        ''' Day text. It is stored and returned exactly as given.
        ''' </summary>
        Property CrnDay() As String
            Set(value As String)
                _crnDay = value
            End Set
            Get
                Return _crnDay
            End Get
        End Property
        Property SlaDay() As String
            Set(value As String)
                _slaDay = value
            End Set
            Get
                Return _slaDay
            End Get
        End Property
        Property PraDay() As String
            Set(value As String)
                _praDay = value
            End Set
            Get
                Return _praDay
            End Get
        End Property
        Property IntDay() As String
            Set(value As String)
                _intDay = value
            End Set
            Get
                Return _intDay
            End Get
        End Property
        ''' <summary>
        ''' Day text that starts empty. Converting it strictly while it is still empty throws.
        ''' </summary>
        Property TdsDay() As String
            Set(value As String)
                _tdsDay = value
            End Set
            Get
                Return _tdsDay
            End Get
        End Property
        ''' <summary>
        ''' Text that starts empty; stored unchanged.
        ''' </summary>
        Property SlPrnDays() As String
            Set(value As String)
                ' Stores the text as given.
                _slPrnDays = value
            End Set
            Get
                ' Returns the stored text.
                Return _slPrnDays
            End Get
        End Property

    End Class
    ''' <summary>
    ''' One shortcut-button record. The text members start empty and Id and Usid start at 0. Values
    ''' are stored exactly as given, with no check that Path is non-empty.
    ''' </summary>
    Class ButpathClass
        ''' <summary>
        ''' Held as a Double and starts at 0. The same exact-whole-number range applies as for
        ''' PowersTableClass.Userid.
        ''' </summary>
        Private _id As Double = 0
        ''' <summary>
        ''' Backing text for Commname. It starts empty.
        ''' </summary>
        Private _commname As String = String.Empty
        ''' <summary>
        ''' Backing text for Path. A record that was never filled carries an empty Path, and the
        ''' caller decides what that means.
        ''' </summary>
        Private _path As String = String.Empty
        ''' <summary>
        ''' Double, starting at 0. An instance that was never loaded therefore carries 0 here, not
        ''' an absent value.
        ''' </summary>
        Private _usid As Double = 0
        ''' <summary>
        ''' Backing text for Tasktype. It starts empty.
        ''' </summary>
        Private _tasktype As String = String.Empty
        ''' <summary>
        ''' Backing text for Remark1. It starts empty and is unrelated to UserClass.Remark.
        ''' </summary>
        Private _remark1 As String = String.Empty


        ''' <summary>
        ''' Double id. Assigning 1 and assigning 1.0 store the same value, and the value converts to
        ''' the text "1".
        ''' </summary>
        Property Id() As Double
            Set(value As Double)
                ' Accepts any Double, including negative and fractional values.
                _id = value
            End Set
            Get
                ' Returns the stored Double, 0 for a record that was never filled.
                Return _id
            End Get
        End Property
        ''' <summary>
        ''' Stored as given; starts empty.
        ''' </summary>
        Property Commname() As String
            Set(value As String)
                ' Stores the text as given.
                _commname = value
            End Set
            Get
                ' Returns the stored text.
                Return _commname
            End Get
        End Property
        ''' <summary>
        ''' Stored as given. Nothing here checks that the path exists or is well-formed.
        ''' </summary>
        Property Path() As String
            Set(value As String)
                ' Stores the reference given. Nothing is accepted, and the getter then returns
                ' Nothing instead of the empty default.
                _path = value
            End Set
            Get
                ' Returns the path text unchanged, with no normalization of separators or case.
                Return _path
            End Get
        End Property
        ''' <summary>
        ''' Held as a Double like Id. Compared with UserClass.Id, a Usid of 4 matches Id 4, while a
        ''' Usid of 4.5 matches no Integer id.
        ''' </summary>
        Property Usid() As Double
            Set(value As Double)
                ' Stores the value with no rounding.
                _usid = value
            End Set
            Get
                ' Returns the stored value, 0 until set.
                Return _usid
            End Get
        End Property
        ''' <summary>
        ''' Text starting empty; stored unchanged.
        ''' </summary>
        Property Tasktype() As String
            Set(value As String)
                ' Replaces the task type text.
                _tasktype = value
            End Set
            Get
                ' Returns the task type text, String.Empty until set.
                Return _tasktype
            End Get
        End Property
        ''' <summary>
        ''' Plain text store for Remark1.
        ''' </summary>
        Property Remark1() As String
            Set(value As String)
                ' Keeps the text exactly as given.
                _remark1 = value
            End Set
            Get
                ' Returns the stored text.
                Return _remark1
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Holds a user's general settings directly and groups per-menu flags in nested holder objects.
    ''' The nested holders are created together with this object, so a fresh instance reads as
    ''' all-empty flags and zero limits rather than Nothing.
    ''' </summary>
    Class UserPowersClass


        ''' <summary>
        ''' Flags for the master-data menu. Each flag is text that starts empty, and MasterVisible
        ''' is stored independently of the individual Add, Edit and Delete flags. Nothing here makes
        ''' one depend on another.
        ''' </summary>
        Public Class MasterMenuClass


            ''' <summary>
            ''' Backing text for MasterVisible. It is declared first, but it is exposed last in this
            ''' class, after StockOpening.
            ''' </summary>
            Private _MasterVisible As String = String.Empty
            ''' <summary>
            ''' The item add, edit and delete texts are three separate fields. An empty default in
            ''' one does not stop another from being set.
            ''' </summary>
            Private _ItemAdd As String = String.Empty
            Private _ItemEdit As String = String.Empty
            Private _ItemDelete As String = String.Empty
            ''' <summary>
            ''' Group flags follow the same add, edit and delete pattern as the item flags.
            ''' </summary>
            Private _GroupAdd As String = String.Empty
            Private _GroupEdit As String = String.Empty
            Private _GroupDelete As String = String.Empty
            ''' <summary>
            ''' Category flags, again add, edit and delete as separate texts.
            ''' </summary>
            Private _CatgAdd As String = String.Empty
            Private _CatgEdit As String = String.Empty
            Private _CatgDelete As String = String.Empty
            ''' <summary>
            ''' The four price texts that follow are independent of one another. Setting
            ''' GeneralPrice leaves DateWisePrice, PartyWisePrice and QtyWisePrice untouched.
            ''' </summary>
            Private _GeneralPrice As String = String.Empty
            Private _DateWisePrice As String = String.Empty
            Private _PartyWisePrice As String = String.Empty
            Private _QtyWisePrice As String = String.Empty
            ''' <summary>
            ''' Ledger flags, each a separate text starting empty.
            ''' </summary>
            Private _LedgerAdd As String = String.Empty
            Private _LedgerEdit As String = String.Empty
            Private _LedgerDelete As String = String.Empty
            ''' <summary>
            ''' AcGroup has add and edit texts only; this class declares no AcGroupDelete.
            ''' </summary>
            Private _AcGroupAdd As String = String.Empty
            Private _AcGroupEdit As String = String.Empty
            ''' <summary>
            ''' The two opening texts are independent of the ledger and item flags above.
            ''' </summary>
            Private _LedgerOpening As String = String.Empty
            Private _StockOpening As String = String.Empty

            ''' <summary>
            ''' Each property here stores and returns its text unchanged and starts empty.
            ''' </summary>
            Property ItemAdd() As String
                Set(value As String)
                    ' Stores the text for ItemAdd.
                    _ItemAdd = value
                End Set
                Get
                    ' Returns the ItemAdd text.
                    Return _ItemAdd
                End Get
            End Property
            ''' <summary>
            ''' Item edit text, stored apart from ItemAdd.
            ''' </summary>
            Property ItemEdit() As String
                Set(value As String)
                    _ItemEdit = value
                End Set
                Get
                    Return _ItemEdit
                End Get
            End Property
            ''' <summary>
            ''' Item delete text. ItemEdit and ItemAdd do not change when it is set.
            ''' </summary>
            Property ItemDelete() As String
                Set(value As String)
                    _ItemDelete = value
                End Set
                Get
                    Return _ItemDelete
                End Get
            End Property
            ''' <summary>
            ''' Group add text.
            ''' </summary>
            Property GroupAdd() As String
                Set(value As String)
                    _GroupAdd = value
                End Set
                Get
                    Return _GroupAdd
                End Get
            End Property
            Property GroupEdit() As String
                Set(value As String)
                    _GroupEdit = value
                End Set
                Get
                    Return _GroupEdit
                End Get
            End Property
            ''' <summary>
            ''' Group delete text, independent of GroupAdd and GroupEdit.
            ''' </summary>
            Property GroupDelete() As String
                Set(value As String)
                    _GroupDelete = value
                End Set
                Get
                    Return _GroupDelete
                End Get
            End Property
            ''' <summary>
            ''' Category add text.
            ''' </summary>
            Property CatgAdd() As String
                Set(value As String)
                    _CatgAdd = value
                End Set
                Get
                    Return _CatgAdd
                End Get
            End Property
            Property CatgEdit() As String
                Set(value As String)
                    _CatgEdit = value
                End Set
                Get
                    Return _CatgEdit
                End Get
            End Property
            ''' <summary>
            ''' Category delete text.
            ''' </summary>
            Property CatgDelete() As String
                Set(value As String)
                    _CatgDelete = value
                End Set
                Get
                    Return _CatgDelete
                End Get
            End Property
            ''' <summary>
            ''' General price text. It starts empty.
            ''' </summary>
            Property GeneralPrice() As String
                Set(value As String)
                    _GeneralPrice = value
                End Set
                Get
                    Return _GeneralPrice
                End Get
            End Property
            ''' <summary>
            ''' Date-wise price text, independent of GeneralPrice.
            ''' </summary>
            Property DateWisePrice() As String
                Set(value As String)
                    _DateWisePrice = value
                End Set
                Get
                    Return _DateWisePrice
                End Get
            End Property
            ''' <summary>
            ''' Party-wise price text.
            ''' </summary>
            Property PartyWisePrice() As String
                Set(value As String)
                    _PartyWisePrice = value
                End Set
                Get
                    Return _PartyWisePrice
                End Get
            End Property
            ''' <summary>
            ''' Quantity-wise price text.
            ''' </summary>
            Property QtyWisePrice() As String
                Set(value As String)
                    _QtyWisePrice = value
                End Set
                Get
                    Return _QtyWisePrice
                End Get
            End Property
            ''' <summary>
            ''' Ledger add text, separate from PowersTableClass's ledger texts.
            ''' </summary>
            Property LedgerAdd() As String
                Set(value As String)
                    _LedgerAdd = value
                End Set
                Get
                    Return _LedgerAdd
                End Get
            End Property
            Property LedgerEdit() As String
                Set(value As String)
                    _LedgerEdit = value
                End Set
                Get
                    Return _LedgerEdit
                End Get
            End Property
            ''' <summary>
            ''' Ledger delete text in this menu holder.
            ''' </summary>
            Property LedgerDelete() As String
                Set(value As String)
                    _LedgerDelete = value
                End Set
                Get
                    Return _LedgerDelete
                End Get
            End Property
            ''' <summary>
            ''' AcGroup add text.
            ''' </summary>
            Property AcGroupAdd() As String
                Set(value As String)
                    _AcGroupAdd = value
                End Set
                Get
                    Return _AcGroupAdd
                End Get
            End Property
            ''' <summary>
            ''' AcGroup edit text.
            ''' </summary>
            Property AcGroupEdit() As String
                Set(value As String)
                    _AcGroupEdit = value
                End Set
                Get
                    Return _AcGroupEdit
                End Get
            End Property
            ''' <summary>
            ''' Ledger opening text.
            ''' </summary>
            Property LedgerOpening() As String
                Set(value As String)
                    _LedgerOpening = value
                End Set
                Get
                    Return _LedgerOpening
                End Get
            End Property
            ''' <summary>
            ''' Stock opening text, independent of LedgerOpening.
            ''' </summary>
            Property StockOpening() As String
                Set(value As String)
                    _StockOpening = value
                End Set
                Get
                    Return _StockOpening
                End Get
            End Property

            ''' <summary>
            ''' Menu visibility text. Setting it does not change the individual item, group or
            ''' ledger texts.
            ''' </summary>
            Property MasterVisible() As String
                Set(value As String)
                    ' Stores the given text. Nothing is accepted.
                    _MasterVisible = value
                End Set
                Get
                    ' Returns the visibility text, empty until set.
                    Return _MasterVisible
                End Get
            End Property


        End Class

        ''' <summary>
        ''' New, Modify and Delete flags for each transaction type, plus TransactionVisible. Each is
        ''' stored separately and starts empty, so granting one action for a type does not grant the
        ''' others.
        ''' </summary>
        Public Class TransactionMenuClass
            ''' <summary>
            ''' Backing text for TransactionVisible. It is independent of every New, Modify and
            ''' Delete text below.
            ''' </summary>
            Private _TransactionVisible As String = String.Empty
            ''' <summary>
            ''' The New texts for sale bill, challan and job come first, then their Modify texts.
            ''' Each is its own field.
            ''' </summary>
            Private _SaleBillNew As String = String.Empty
            Private _SaleChallanNew As String = String.Empty
            Private _SaleJobNew As String = String.Empty
            Private _SaleBillModify As String = String.Empty
            Private _SaleChallanModify As String = String.Empty
            Private _SaleJobModify As String = String.Empty
            ''' <summary>
            ''' Purchase New and Modify texts. This block has no job entries.
            ''' </summary>
            Private _PurchaseBillNew As String = String.Empty
            Private _PurchaseChallanNew As String = String.Empty
            Private _PurchaseBillModify As String = String.Empty
            Private _PurchaseChallanModify As String = String.Empty
            ''' <summary>
            ''' The SR fields start a bill-and-challan New and Modify block, repeated for PR, SRWS,
            ''' PRWS and the Replace types below.
            ''' </summary>
            Private _SRBillNew As String = String.Empty
            Private _SRChallanNew As String = String.Empty
            Private _SRBillModify As String = String.Empty
            Private _SRChallanModify As String = String.Empty
            Private _PRBillNew As String = String.Empty
            Private _PRChallanNew As String = String.Empty
            Private _PRBillModify As String = String.Empty
            Private _PRChallanModify As String = String.Empty
            Private _SRWSBillNew As String = String.Empty
            Private _SRWSChallanNew As String = String.Empty
            Private _SRWSBillModify As String = String.Empty
            Private _SRWSChallanModify As String = String.Empty
            Private _PRWSBillNew As String = String.Empty
            Private _PRWSChallanNew As String = String.Empty
            Private _PRWSBillModify As String = String.Empty
            Private _PRWSChallanModify As String = String.Empty
            ''' <summary>
            ''' Replace issue texts keep bill and challan as separate New and Modify fields.
            ''' </summary>
            Private _ReplaceIssueNew As String = String.Empty
            Private _ReplaceIssueChallanNew As String = String.Empty
            Private _ReplaceIssueModify As String = String.Empty
            Private _ReplaceIssueChallanModify As String = String.Empty
            Private _ReplaceReceiveNew As String = String.Empty
            Private _ReplaceReceiveChallanNew As String = String.Empty
            Private _ReplaceReceiveModify As String = String.Empty
            Private _ReplaceReceiveChallanModify As String = String.Empty
            ''' <summary>
            ''' The PriceDiff fields pair debit and credit notes for sale and purchase. Each New and
            ''' Modify combination is its own field.
            ''' </summary>
            Private _PriceDiffSaleDebitNoteNew As String = String.Empty
            Private _PriceDiffSaleCreditNoteNew As String = String.Empty
            Private _PriceDiffSaleDebitNoteModify As String = String.Empty
            Private _PriceDiffSaleCreditNoteModify As String = String.Empty
            Private _PriceDiffPurchCreditNoteNew As String = String.Empty
            Private _PriceDiffPurchDebitNoteNew As String = String.Empty
            Private _PriceDiffPurchCreditNoteModify As String = String.Empty
            Private _PriceDiffPurchDebitNoteModify As String = String.Empty
            ''' <summary>
            ''' Other issue and receive texts, New and Modify only in this block.
            ''' </summary>
            Private _OtherIssueNew As String = String.Empty
            Private _OtherIssueModify As String = String.Empty
            Private _OtherReceiveNew As String = String.Empty
            Private _OtherReceiveModify As String = String.Empty
            ''' <summary>
            ''' Order texts for sale and purchase, New and Modify.
            ''' </summary>
            Private _SaleOrderNew As String = String.Empty
            Private _SaleOrderModify As String = String.Empty
            Private _PurchaseOrderNew As String = String.Empty
            Private _PurchaseOrderModify As String = String.Empty
            ''' <summary>
            ''' The Delete texts are grouped after all the New and Modify texts. They use shorter
            ''' prefixes such as Sr, Pr, RpIs and RpRc.
            ''' </summary>
            Private _SaleBillDelete As String = String.Empty
            ''' <summary>
            ''' Backing field for SaleChallaDelete, which pairs with SaleChallanNew and
            ''' SaleChallanModify.
            ''' </summary>
            Private _SaleChallaDelete As String = String.Empty
            Private _PurchaseBillDelete As String = String.Empty
            Private _PurchaseChallanDelete As String = String.Empty
            Private _SrBillDelete As String = String.Empty
            Private _SrChallanDelete As String = String.Empty
            Private _PrBillDelete As String = String.Empty
            Private _PrChallanDelete As String = String.Empty
            ''' <summary>
            ''' SrWs and PrWs delete texts, kept separate for bill and challan.
            ''' </summary>
            Private _SrWsBillDelete As String = String.Empty
            Private _SrWsChallanDelete As String = String.Empty
            Private _PrWsBillDelete As String = String.Empty
            Private _PrWsChallanDelete As String = String.Empty
            ''' <summary>
            ''' RpIs and RpRc delete texts for bill and challan.
            ''' </summary>
            Private _RpIsBillDelete As String = String.Empty
            Private _RpIsChallanDelete As String = String.Empty
            Private _RpRcBillDelete As String = String.Empty
            Private _RpRcChallanDelete As String = String.Empty
            ''' <summary>
            ''' Other issue and receive delete texts.
            ''' </summary>
            Private _OtherIssueDelete As String = String.Empty
            Private _OtherReceiveDelete As String = String.Empty
            ''' <summary>
            ''' Order delete texts. These end the field list.
            ''' </summary>
            Private _SaleOrderDelete As String = String.Empty
            Private _PurchaseOrderDelete As String = String.Empty
            ''' <summary>
            ''' Every flag property in this class simply stores and returns its text, so an unset
            ''' flag reads as an empty string, never Nothing.
            ''' </summary>
            Property SaleBillNew() As String
                Set(value As String)
                    ' Stores the SaleBillNew text.
                    _SaleBillNew = value
                End Set
                Get
                    ' Returns the SaleBillNew text.
                    Return _SaleBillNew
                End Get
            End Property
            ''' <summary>
            ''' Sale challan New text, independent of the bill texts.
            ''' </summary>
            Property SaleChallanNew() As String
                Set(value As String)
                    _SaleChallanNew = value
                End Set
                Get
                    Return _SaleChallanNew
                End Get
            End Property
            ''' <summary>
            ''' Sale job New text.
            ''' </summary>
            Property SaleJobNew() As String
                Set(value As String)
                    _SaleJobNew = value
                End Set
                Get
                    Return _SaleJobNew
                End Get
            End Property
            ''' <summary>
            ''' Sale bill Modify text. Setting it leaves SaleBillNew and SaleBillDelete untouched.
            ''' </summary>
            Property SaleBillModify() As String
                Set(value As String)
                    _SaleBillModify = value
                End Set
                Get
                    Return _SaleBillModify
                End Get
            End Property
            Property SaleChallanModify() As String
                Set(value As String)
                    _SaleChallanModify = value
                End Set
                Get
                    Return _SaleChallanModify
                End Get
            End Property
            ''' <summary>
            ''' Sale job Modify text. This class declares no job Delete text.
            ''' </summary>
            Property SaleJobModify() As String
                Set(value As String)
                    _SaleJobModify = value
                End Set
                Get
                    Return _SaleJobModify
                End Get
            End Property
            ''' <summary>
            ''' Purchase bill New text.
            ''' </summary>
            Property PurchaseBillNew() As String
                Set(value As String)
                    _PurchaseBillNew = value
                End Set
                Get
                    Return _PurchaseBillNew
                End Get
            End Property
            Property PurchaseChallanNew() As String
                Set(value As String)
                    _PurchaseChallanNew = value
                End Set
                Get
                    Return _PurchaseChallanNew
                End Get
            End Property
            Property PurchaseBillModify() As String
                Set(value As String)
                    _PurchaseBillModify = value
                End Set
                Get
                    Return _PurchaseBillModify
                End Get
            End Property
            ''' <summary>
            ''' Purchase challan Modify text.
            ''' </summary>
            Property PurchaseChallanModify() As String
                Set(value As String)
                    _PurchaseChallanModify = value
                End Set
                Get
                    Return _PurchaseChallanModify
                End Get
            End Property
            ''' <summary>
            ''' SR bill New text.
            ''' </summary>
            Property SRBillNew() As String
                Set(value As String)
                    _SRBillNew = value
                End Set
                Get
                    Return _SRBillNew
                End Get
            End Property
            Property SRChallanNew() As String
                Set(value As String)
                    _SRChallanNew = value
                End Set
                Get
                    Return _SRChallanNew
                End Get
            End Property
            Property SRBillModify() As String
                Set(value As String)
                    _SRBillModify = value
                End Set
                Get
                    Return _SRBillModify
                End Get
            End Property
            Property SRChallanModify() As String
                Set(value As String)
                    _SRChallanModify = value
                End Set
                Get
                    Return _SRChallanModify
                End Get
            End Property
            ''' <summary>
            ''' PR bill New text.
            ''' </summary>
            Property PRBillNew() As String
                Set(value As String)
                    _PRBillNew = value
                End Set
                Get
                    Return _PRBillNew
                End Get
            End Property
            Property PRChallanNew() As String
                Set(value As String)
                    _PRChallanNew = value
                End Set
                Get
                    Return _PRChallanNew
                End Get
            End Property
            Property PRBillModify() As String
                Set(value As String)
                    _PRBillModify = value
                End Set
                Get
                    Return _PRBillModify
                End Get
            End Property
            Property PRChallanModify() As String
                Set(value As String)
                    _PRChallanModify = value
                End Set
                Get
                    Return _PRChallanModify
                End Get
            End Property
            ''' <summary>
            ''' SRWS bill New text.
            ''' </summary>
            Property SRWSBillNew() As String
                Set(value As String)
                    _SRWSBillNew = value
                End Set
                Get
                    Return _SRWSBillNew
                End Get
            End Property
            Property SRWSChallanNew() As String
                Set(value As String)
                    _SRWSChallanNew = value
                End Set
                Get
                    Return _SRWSChallanNew
                End Get
            End Property
            Property SRWSBillModify() As String
                Set(value As String)
                    _SRWSBillModify = value
                End Set
                Get
                    Return _SRWSBillModify
                End Get
            End Property
            Property SRWSChallanModify() As String
                Set(value As String)
                    _SRWSChallanModify = value
                End Set
                Get
                    Return _SRWSChallanModify
                End Get
            End Property
            ''' <summary>
            ''' PRWS bill New text.
            ''' </summary>
            Property PRWSBillNew() As String
                Set(value As String)
                    _PRWSBillNew = value
                End Set
                Get
                    Return _PRWSBillNew
                End Get
            End Property
            Property PRWSChallanNew() As String
                Set(value As String)
                    _PRWSChallanNew = value
                End Set
                Get
                    Return _PRWSChallanNew
                End Get
            End Property
            Property PRWSBillModify() As String
                Set(value As String)
                    _PRWSBillModify = value
                End Set
                Get
                    Return _PRWSBillModify
                End Get
            End Property
            Property PRWSChallanModify() As String
                Set(value As String)
                    _PRWSChallanModify = value
                End Set
                Get
                    Return _PRWSChallanModify
                End Get
            End Property
            ''' <summary>
            ''' Replace issue New text for bills. The challan variant has its own member next to it.
            ''' </summary>
            Property ReplaceIssueNew() As String
                Set(value As String)
                    _ReplaceIssueNew = value
                End Set
                Get
                    Return _ReplaceIssueNew
                End Get
            End Property
            Property ReplaceIssueChallanNew() As String
                Set(value As String)
                    _ReplaceIssueChallanNew = value
                End Set
                Get
                    Return _ReplaceIssueChallanNew
                End Get
            End Property
            Property ReplaceIssueModify() As String
                Set(value As String)
                    _ReplaceIssueModify = value
                End Set
                Get
                    Return _ReplaceIssueModify
                End Get
            End Property
            Property ReplaceIssueChallanModify() As String
                Set(value As String)
                    _ReplaceIssueChallanModify = value
                End Set
                Get
                    Return _ReplaceIssueChallanModify
                End Get
            End Property
            ''' <summary>
            ''' Replace receive New text.
            ''' </summary>
            Property ReplaceReceiveNew() As String
                Set(value As String)
                    _ReplaceReceiveNew = value
                End Set
                Get
                    Return _ReplaceReceiveNew
                End Get
            End Property
            Property ReplaceReceiveChallanNew() As String
                Set(value As String)
                    _ReplaceReceiveChallanNew = value
                End Set
                Get
                    Return _ReplaceReceiveChallanNew
                End Get
            End Property
            Property ReplaceReceiveModify() As String
                Set(value As String)
                    _ReplaceReceiveModify = value
                End Set
                Get
                    Return _ReplaceReceiveModify
                End Get
            End Property
            Property ReplaceReceiveChallanModify() As String
                Set(value As String)
                    _ReplaceReceiveChallanModify = value
                End Set
                Get
                    Return _ReplaceReceiveChallanModify
                End Get
            End Property
            ''' <summary>
            ''' Price-difference sale debit note New text.
            ''' </summary>
            Property PriceDiffSaleDebitNoteNew() As String
                Set(value As String)
                    _PriceDiffSaleDebitNoteNew = value
                End Set
                Get
                    Return _PriceDiffSaleDebitNoteNew
                End Get
            End Property
            Property PriceDiffSaleCreditNoteNew() As String
                Set(value As String)
                    _PriceDiffSaleCreditNoteNew = value
                End Set
                Get
                    Return _PriceDiffSaleCreditNoteNew
                End Get
            End Property
            Property PriceDiffSaleDebitNoteModify() As String
                Set(value As String)
                    _PriceDiffSaleDebitNoteModify = value
                End Set
                Get
                    Return _PriceDiffSaleDebitNoteModify
                End Get
            End Property
            Property PriceDiffSaleCreditNoteModify() As String
                Set(value As String)
                    _PriceDiffSaleCreditNoteModify = value
                End Set
                Get
                    Return _PriceDiffSaleCreditNoteModify
                End Get
            End Property
            ''' <summary>
            ''' Price-difference purchase credit note New text.
            ''' </summary>
            Property PriceDiffPurchCreditNoteNew() As String
                Set(value As String)
                    _PriceDiffPurchCreditNoteNew = value
                End Set
                Get
                    Return _PriceDiffPurchCreditNoteNew
                End Get
            End Property
            Property PriceDiffPurchDebitNoteNew() As String
                Set(value As String)
                    _PriceDiffPurchDebitNoteNew = value
                End Set
                Get
                    Return _PriceDiffPurchDebitNoteNew
                End Get
            End Property
            Property PriceDiffPurchCreditNoteModify() As String
                Set(value As String)
                    _PriceDiffPurchCreditNoteModify = value
                End Set
                Get
                    Return _PriceDiffPurchCreditNoteModify
                End Get
            End Property
            Property PriceDiffPurchDebitNoteModify() As String
                Set(value As String)
                    _PriceDiffPurchDebitNoteModify = value
                End Set
                Get
                    Return _PriceDiffPurchDebitNoteModify
                End Get
            End Property
            ''' <summary>
            ''' Other issue New text.
            ''' </summary>
            Property OtherIssueNew() As String
                Set(value As String)
                    _OtherIssueNew = value
                End Set
                Get
                    Return _OtherIssueNew
                End Get
            End Property
            Property OtherIssueModify() As String
                Set(value As String)
                    _OtherIssueModify = value
                End Set
                Get
                    Return _OtherIssueModify
                End Get
            End Property
            Property OtherReceiveNew() As String
                Set(value As String)
                    _OtherReceiveNew = value
                End Set
                Get
                    Return _OtherReceiveNew
                End Get
            End Property
            Property OtherReceiveModify() As String
                Set(value As String)
                    _OtherReceiveModify = value
                End Set
                Get
                    Return _OtherReceiveModify
                End Get
            End Property
            ''' <summary>
            ''' Sale order New text.
            ''' </summary>
            Property SaleOrderNew() As String
                Set(value As String)
                    _SaleOrderNew = value
                End Set
                Get
                    Return _SaleOrderNew
                End Get
            End Property
            Property SaleOrderModify() As String
                Set(value As String)
                    _SaleOrderModify = value
                End Set
                Get
                    Return _SaleOrderModify
                End Get
            End Property
            ''' <summary>
            ''' Purchase order New text.
            ''' </summary>
            Property PurchaseOrderNew() As String
                Set(value As String)
                    _PurchaseOrderNew = value
                End Set
                Get
                    Return _PurchaseOrderNew
                End Get
            End Property
            Property PurchaseOrderModify() As String
                Set(value As String)
                    _PurchaseOrderModify = value
                End Set
                Get
                    Return _PurchaseOrderModify
                End Get
            End Property

            ''' <summary>
            ''' Visibility text for this menu holder. It is stored without affecting any New, Modify
            ''' or Delete text.
            ''' </summary>
            Property TransactionVisible() As String
                Set(value As String)
                    ' Stores the given text unchanged.
                    _TransactionVisible = value
                End Set
                Get
                    ' Returns the stored text.
                    Return _TransactionVisible
                End Get
            End Property
            ''' <summary>
            ''' Sale bill Delete text, stored separately from SaleBillModify.
            ''' </summary>
            Property SaleBillDelete() As String
                Set(value As String)
                    _SaleBillDelete = value
                End Set
                Get
                    Return _SaleBillDelete
                End Get
            End Property
            ''' <summary>
            ''' The property name is used exactly as spelled by callers. Renaming it breaks every
            ''' caller and any data binding that refers to it by name.
            ''' </summary>
            Property SaleChallaDelete() As String
                Set(value As String)
                    _SaleChallaDelete = value
                End Set
                Get
                    Return _SaleChallaDelete
                End Get
            End Property

            ''' <summary>
            ''' Purchase bill Delete text.
            ''' </summary>
            Property PurchaseBillDelete() As String
                Set(value As String)
                    _PurchaseBillDelete = value
                End Set
                Get
                    Return _PurchaseBillDelete
                End Get
            End Property

            Property PurchaseChallanDelete() As String
                Set(value As String)
                    _PurchaseChallanDelete = value
                End Set
                Get
                    Return _PurchaseChallanDelete
                End Get
            End Property

            ''' <summary>
            ''' Delete text for the Sr bill. It pairs with SRBillNew and SRBillModify, which use a
            ''' different capitalization.
            ''' </summary>
            Property SrBillDelete() As String
                Set(value As String)
                    _SrBillDelete = value
                End Set
                Get
                    Return _SrBillDelete
                End Get
            End Property

            Property SrChallanDelete() As String
                Set(value As String)
                    _SrChallanDelete = value
                End Set
                Get
                    Return _SrChallanDelete
                End Get
            End Property

            ''' <summary>
            ''' Delete text for the Pr bill, paired with PRBillNew and PRBillModify.
            ''' </summary>
            Property PrBillDelete() As String
                Set(value As String)
                    _PrBillDelete = value
                End Set
                Get
                    Return _PrBillDelete
                End Get
            End Property

            Property PrChallanDelete() As String
                Set(value As String)
                    _PrChallanDelete = value
                End Set
                Get
                    Return _PrChallanDelete
                End Get
            End Property

            ''' <summary>
            ''' Delete text for the SrWs bill.
            ''' </summary>
            Property SrWsBillDelete() As String
                Set(value As String)
                    _SrWsBillDelete = value
                End Set
                Get
                    Return _SrWsBillDelete
                End Get
            End Property

            Property SrWsChallanDelete() As String
                Set(value As String)
                    _SrWsChallanDelete = value
                End Set
                Get
                    Return _SrWsChallanDelete
                End Get
            End Property
            Property PrWsBillDelete() As String
                Set(value As String)
                    _PrWsBillDelete = value
                End Set
                Get
                    Return _PrWsBillDelete
                End Get
            End Property
            Property PrWsChallanDelete() As String
                Set(value As String)
                    _PrWsChallanDelete = value
                End Set
                Get
                    Return _PrWsChallanDelete
                End Get
            End Property

            ''' <summary>
            ''' Delete text for the RpIs bill. It pairs with the ReplaceIssue New and Modify texts.
            ''' </summary>
            Property RpIsBillDelete() As String
                Set(value As String)
                    _RpIsBillDelete = value
                End Set
                Get
                    Return _RpIsBillDelete
                End Get
            End Property
            Property RpIsChallanDelete() As String
                Set(value As String)
                    _RpIsChallanDelete = value
                End Set
                Get
                    Return _RpIsChallanDelete
                End Get
            End Property
            ''' <summary>
            ''' Delete text for the RpRc bill, paired with the ReplaceReceive texts.
            ''' </summary>
            Property RpRcBillDelete() As String
                Set(value As String)
                    _RpRcBillDelete = value
                End Set
                Get
                    Return _RpRcBillDelete
                End Get
            End Property
            Property RpRcChallanDelete() As String
                Set(value As String)
                    _RpRcChallanDelete = value
                End Set
                Get
                    Return _RpRcChallanDelete
                End Get
            End Property
            ''' <summary>
            ''' Other issue Delete text.
            ''' </summary>
            Property OtherIssueDelete() As String
                Set(value As String)
                    _OtherIssueDelete = value
                End Set
                Get
                    Return _OtherIssueDelete
                End Get
            End Property
            Property OtherReceiveDelete() As String
                Set(value As String)
                    _OtherReceiveDelete = value
                End Set
                Get
                    Return _OtherReceiveDelete
                End Get
            End Property
            ''' <summary>
            ''' Sale order Delete text.
            ''' </summary>
            Property SaleOrderDelete() As String
                Set(value As String)
                    _SaleOrderDelete = value
                End Set
                Get
                    Return _SaleOrderDelete
                End Get
            End Property

            ''' <summary>
            ''' Purchase order Delete text, the last member of this class.
            ''' </summary>
            Property PurchaseOrderDelete() As String
                Set(value As String)
                    _PurchaseOrderDelete = value
                End Set
                Get
                    Return _PurchaseOrderDelete
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Four members per voucher type (New, Book, Days and Delete), plus AccountsVisible and the
        ''' voucher number and date edit flags. All are text starting empty, and the Days members
        ''' are text rather than numbers.
        ''' </summary>
        Public Class AccountsMenuClass
            ''' <summary>
            ''' Backing text for AccountsVisible, independent of every voucher member.
            ''' </summary>
            Private _AccountsVisible As String = String.Empty
            ''' <summary>
            ''' Each voucher type has four fields: New, Book, Days and Delete. They are listed in
            ''' that order for each type.
            ''' </summary>
            Private _ReceiptNew As String = String.Empty
            Private _ReceiptBook As String = String.Empty
            ''' <summary>
            ''' Stored as text like the other Days members, and empty until loaded. The same care
            ''' applies when converting it to a number.
            ''' </summary>
            Private _ReceiptDays As String = String.Empty
            ''' <summary>
            ''' Receipt delete text.
            ''' </summary>
            Private _ReceiptDelete As String = String.Empty
            ''' <summary>
            ''' Payment fields follow the same four-field pattern as Receipt.
            ''' </summary>
            Private _PaymentNew As String = String.Empty
            Private _PaymentBook As String = String.Empty
            ''' <summary>
            ''' Payment days text. Converted with Val, "30" gives 30 and the empty default gives 0.
            ''' </summary>
            Private _PaymentDays As String = String.Empty
            Private _PaymentDelete As String = String.Empty
            ''' <summary>
            ''' Journal fields, in the same four-field pattern.
            ''' </summary>
            Private _JournalNew As String = String.Empty
            Private _JournalBook As String = String.Empty
            Private _JournalDays As String = String.Empty
            Private _JournalDelete As String = String.Empty
            ''' <summary>
            ''' Contra fields.
            ''' </summary>
            Private _ContraNew As String = String.Empty
            Private _ContraBook As String = String.Empty
            Private _ContraDays As String = String.Empty
            Private _ContraDelete As String = String.Empty
            ''' <summary>
            ''' Debit note fields.
            ''' </summary>
            Private _DebitNoteNew As String = String.Empty
            Private _DebitNoteBook As String = String.Empty
            Private _DebitNoteDays As String = String.Empty
            Private _DebitNoteDelete As String = String.Empty
            ''' <summary>
            ''' Credit note fields.
            ''' </summary>
            Private _CreditNoteNew As String = String.Empty
            Private _CreditNoteBook As String = String.Empty
            Private _CreditNoteDays As String = String.Empty
            Private _CreditNoteDelete As String = String.Empty
            ''' <summary>
            ''' Sales fields in this menu holder. They are separate from TransactionMenuClass's sale
            ''' texts.
            ''' </summary>
            Private _SalesNew As String = String.Empty
            Private _SalesBook As String = String.Empty
            Private _SalesDays As String = String.Empty
            Private _SalesDelete As String = String.Empty
            ''' <summary>
            ''' Purchase fields in this menu holder.
            ''' </summary>
            Private _PurchaseNew As String = String.Empty
            Private _PurchaseBook As String = String.Empty
            Private _PurchaseDays As String = String.Empty
            Private _PurchaseDelete As String = String.Empty
            ''' <summary>
            ''' Interest journal fields.
            ''' </summary>
            Private _InterestJourNew As String = String.Empty
            Private _InterestJourBook As String = String.Empty
            Private _InterestJourDays As String = String.Empty
            Private _InterestJourDelete As String = String.Empty
            ''' <summary>
            ''' TDS journal fields.
            ''' </summary>
            Private _TDSJourNew As String = String.Empty
            Private _TDSJourBook As String = String.Empty
            Private _TDSJourDays As String = String.Empty
            Private _TDSJourDelete As String = String.Empty
            ''' <summary>
            ''' Voucher number and date edit texts are standalone. They belong to no voucher type.
            ''' </summary>
            Private _VoucherNumberEdit As String = String.Empty
            Private _VoucherDateEdit As String = String.Empty
            ''' <summary>
            ''' Input GST voucher fields. They follow the four-field pattern even though they are
            ''' declared after the edit texts.
            ''' </summary>
            Private _InputGSTVoucherNew As String = String.Empty
            Private _InputGSTVoucherBook As String = String.Empty
            Private _InputGSTVoucherDays As String = String.Empty
            Private _InputGSTVoucherDelete As String = String.Empty

            ''' <summary>
            ''' Like the other members here, the value is stored and returned unchanged and starts
            ''' empty.
            ''' </summary>
            Property ReceiptNew() As String
                Set(value As String)
                    ' Stores the Receipt New text.
                    _ReceiptNew = value
                End Set
                Get
                    ' Returns the Receipt New text.
                    Return _ReceiptNew
                End Get
            End Property
            ''' <summary>
            ''' Receipt Book text.
            ''' </summary>
            Property ReceiptBook() As String
                Set(value As String)
                    _ReceiptBook = value
                End Set
                Get
                    Return _ReceiptBook
                End Get
            End Property
            ''' <summary>
            ''' Receipt days text, stored without parsing.
            ''' </summary>
            Property ReceiptDays() As String
                Set(value As String)
                    _ReceiptDays = value
                End Set
                Get
                    ' Returns the days text. Conversion to a number is the caller's job.
                    Return _ReceiptDays
                End Get
            End Property
            ''' <summary>
            ''' Menu visibility text. It sits among the Receipt members but is independent of them.
            ''' </summary>
            Property AccountsVisible() As String
                Set(value As String)
                    _AccountsVisible = value
                End Set
                Get
                    Return _AccountsVisible
                End Get
            End Property
            ''' <summary>
            ''' Receipt Delete text.
            ''' </summary>
            Property ReceiptDelete() As String
                Set(value As String)
                    _ReceiptDelete = value
                End Set
                Get
                    Return _ReceiptDelete
                End Get
            End Property
            ''' <summary>
            ''' Payment New text.
            ''' </summary>
            Property PaymentNew() As String
                Set(value As String)
                    _PaymentNew = value
                End Set
                Get
                    Return _PaymentNew
                End Get
            End Property
            Property PaymentBook() As String
                Set(value As String)
                    _PaymentBook = value
                End Set
                Get
                    Return _PaymentBook
                End Get
            End Property
            ''' <summary>
            ''' Payment days text. It is independent of ReceiptDays.
            ''' </summary>
            Property PaymentDays() As String
                Set(value As String)
                    _PaymentDays = value
                End Set
                Get
                    Return _PaymentDays
                End Get
            End Property
            Property PaymentDelete() As String
                Set(value As String)
                    _PaymentDelete = value
                End Set
                Get
                    Return _PaymentDelete
                End Get
            End Property
            ''' <summary>
            ''' Journal New text.
            ''' </summary>
            Property JournalNew() As String
                Set(value As String)
                    _JournalNew = value
                End Set
                Get
                    Return _JournalNew
                End Get
            End Property
            Property JournalBook() As String
                Set(value As String)
                    _JournalBook = value
                End Set
                Get
                    Return _JournalBook
                End Get
            End Property
            ''' <summary>
            ''' Journal days text.
            ''' </summary>
            Property JournalDays() As String
                Set(value As String)
                    _JournalDays = value
                End Set
                Get
                    Return _JournalDays
                End Get
            End Property
            Property JournalDelete() As String
                Set(value As String)
                    _JournalDelete = value
                End Set
                Get
                    Return _JournalDelete
                End Get
            End Property
            ''' <summary>
            ''' Contra New text.
            ''' </summary>
            Property ContraNew() As String
                Set(value As String)
                    _ContraNew = value
                End Set
                Get
                    Return _ContraNew
                End Get
            End Property
            Property ContraBook() As String
                Set(value As String)
                    _ContraBook = value
                End Set
                Get
                    Return _ContraBook
                End Get
            End Property
            ''' <summary>
            ''' Contra days text.
            ''' </summary>
            Property ContraDays() As String
                Set(value As String)
                    _ContraDays = value
                End Set
                Get
                    Return _ContraDays
                End Get
            End Property
            Property ContraDelete() As String
                Set(value As String)
                    _ContraDelete = value
                End Set
                Get
                    Return _ContraDelete
                End Get
            End Property
            ''' <summary>
            ''' Debit note New text.
            ''' </summary>
            Property DebitNoteNew() As String
                Set(value As String)
                    _DebitNoteNew = value
                End Set
                Get
                    Return _DebitNoteNew
                End Get
            End Property
            Property DebitNoteBook() As String
                Set(value As String)
                    _DebitNoteBook = value
                End Set
                Get
                    Return _DebitNoteBook
                End Get
            End Property
            ''' <summary>
            ''' Debit note days text.
            ''' </summary>
            Property DebitNoteDays() As String
                Set(value As String)
                    _DebitNoteDays = value
                End Set
                Get
                    Return _DebitNoteDays
                End Get
            End Property
            Property DebitNoteDelete() As String
                Set(value As String)
                    _DebitNoteDelete = value
                End Set
                Get
                    Return _DebitNoteDelete
                End Get
            End Property
            ''' <summary>
            ''' Credit note New text.
            ''' </summary>
            Property CreditNoteNew() As String
                Set(value As String)
                    _CreditNoteNew = value
                End Set
                Get
                    Return _CreditNoteNew
                End Get
            End Property
            Property CreditNoteBook() As String
                Set(value As String)
                    _CreditNoteBook = value
                End Set
                Get
                    Return _CreditNoteBook
                End Get
            End Property
            ''' <summary>
            ''' Credit note days text.
            ''' </summary>
            Property CreditNoteDays() As String
                Set(value As String)
                    _CreditNoteDays = value
                End Set
                Get
                    Return _CreditNoteDays
                End Get
            End Property
            Property CreditNoteDelete() As String
                Set(value As String)
                    _CreditNoteDelete = value
                End Set
                Get
                    Return _CreditNoteDelete
                End Get
            End Property
            ''' <summary>
            ''' Sales New text.
            ''' </summary>
            Property SalesNew() As String
                Set(value As String)
                    _SalesNew = value
                End Set
                Get
                    Return _SalesNew
                End Get
            End Property
            Property SalesBook() As String
                Set(value As String)
                    _SalesBook = value
                End Set
                Get
                    Return _SalesBook
                End Get
            End Property
            ''' <summary>
            ''' Sales days text.
            ''' </summary>
            Property SalesDays() As String
                Set(value As String)
                    _SalesDays = value
                End Set
                Get
                    Return _SalesDays
                End Get
            End Property
            Property SalesDelete() As String
                Set(value As String)
                    _SalesDelete = value
                End Set
                Get
                    Return _SalesDelete
                End Get
            End Property
            ''' <summary>
            ''' Purchase New text.
            ''' </summary>
            Property PurchaseNew() As String
                Set(value As String)
                    _PurchaseNew = value
                End Set
                Get
                    Return _PurchaseNew
                End Get
            End Property
            Property PurchaseBook() As String
                Set(value As String)
                    _PurchaseBook = value
                End Set
                Get
                    Return _PurchaseBook
                End Get
            End Property
            ''' <summary>
            ''' Purchase days text.
            ''' </summary>
            Property PurchaseDays() As String
                Set(value As String)
                    _PurchaseDays = value
                End Set
                Get
                    Return _PurchaseDays
                End Get
            End Property
            Property PurchaseDelete() As String
                Set(value As String)
                    _PurchaseDelete = value
                End Set
                Get
                    Return _PurchaseDelete
                End Get
            End Property
            ''' <summary>
            ''' Interest journal New text.
            ''' </summary>
            Property InterestJourNew() As String
                Set(value As String)
                    _InterestJourNew = value
                End Set
                Get
                    Return _InterestJourNew
                End Get
            End Property
            Property InterestJourBook() As String
                Set(value As String)
                    _InterestJourBook = value
                End Set
                Get
                    Return _InterestJourBook
                End Get
            End Property
            ''' <summary>
            ''' Interest journal days text.
            ''' </summary>
            Property InterestJourDays() As String
                Set(value As String)
                    _InterestJourDays = value
                End Set
                Get
                    Return _InterestJourDays
                End Get
            End Property
            Property InterestJourDelete() As String
                Set(value As String)
                    _InterestJourDelete = value
                End Set
                Get
                    Return _InterestJourDelete
                End Get
            End Property
            ''' <summary>
            ''' TDS journal New text.
            ''' </summary>
            Property TDSJourNew() As String
                Set(value As String)
                    _TDSJourNew = value
                End Set
                Get
                    Return _TDSJourNew
                End Get
            End Property
            Property TDSJourBook() As String
                Set(value As String)
                    _TDSJourBook = value
                End Set
                Get
                    Return _TDSJourBook
                End Get
            End Property
            ''' <summary>
            ''' TDS journal days text.
            ''' </summary>
            Property TDSJourDays() As String
                Set(value As String)
                    _TDSJourDays = value
                End Set
                Get
                    Return _TDSJourDays
                End Get
            End Property
            Property TDSJourDelete() As String
                Set(value As String)
                    _TDSJourDelete = value
                End Set
                Get
                    Return _TDSJourDelete
                End Get
            End Property
            ''' <summary>
            ''' Voucher number edit text, independent of VoucherDateEdit.
            ''' </summary>
            Property VoucherNumberEdit() As String
                Set(value As String)
                    _VoucherNumberEdit = value
                End Set
                Get
                    Return _VoucherNumberEdit
                End Get
            End Property
            ''' <summary>
            ''' Voucher date edit text.
            ''' </summary>
            Property VoucherDateEdit() As String
                Set(value As String)
                    _VoucherDateEdit = value
                End Set
                Get
                    Return _VoucherDateEdit
                End Get
            End Property
            ''' <summary>
            ''' Input GST voucher New text.
            ''' </summary>
            Property InputGSTVoucherNew() As String
                Set(value As String)
                    _InputGSTVoucherNew = value
                End Set
                Get
                    Return _InputGSTVoucherNew
                End Get
            End Property
            Property InputGSTVoucherBook() As String
                Set(value As String)
                    _InputGSTVoucherBook = value
                End Set
                Get
                    Return _InputGSTVoucherBook
                End Get
            End Property
            ''' <summary>
            ''' Input GST voucher days text.
            ''' </summary>
            Property InputGSTVoucherDays() As String
                Set(value As String)
                    _InputGSTVoucherDays = value
                End Set
                Get
                    Return _InputGSTVoucherDays
                End Get
            End Property
            ''' <summary>
            ''' Input GST voucher Delete text, the last member of this class.
            ''' </summary>
            Property InputGSTVoucherDelete() As String
                Set(value As String)
                    _InputGSTVoucherDelete = value
                End Set
                Get
                    Return _InputGSTVoucherDelete
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Three independent text flags, each starting empty.
        ''' </summary>
        Public Class DailyAnalysisMenuClass
            ''' <summary>
            ''' Backing text for ProductImportIEMS.
            ''' </summary>
            Private _ProductImportIEMS As String = String.Empty
            ''' <summary>
            ''' Backing text for PurchaseImportIEMS.
            ''' </summary>
            Private _PurchaseImportIEMS As String = String.Empty
            ''' <summary>
            ''' Backing text for ImportFromWelsaVel.
            ''' </summary>
            Private _ImportFromWelsaVel As String = String.Empty
            ''' <summary>
            ''' Stored and returned unchanged; starts empty.
            ''' </summary>
            Property ProductImportIEMS() As String
                Set(value As String)
                    ' Stores the text as given.
                    _ProductImportIEMS = value
                End Set
                Get
                    Return _ProductImportIEMS
                End Get
            End Property
            ''' <summary>
            ''' Separate from ProductImportIEMS. Setting one leaves the other unchanged.
            ''' </summary>
            Property PurchaseImportIEMS() As String
                Set(value As String)
                    _PurchaseImportIEMS = value
                End Set
                Get
                    Return _PurchaseImportIEMS
                End Get
            End Property
            ''' <summary>
            ''' Independent of both IEMS texts.
            ''' </summary>
            Property ImportFromWelsaVel() As String
                Set(value As String)
                    _ImportFromWelsaVel = value
                End Set
                Get
                    Return _ImportFromWelsaVel
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Two independent text flags, each starting empty.
        ''' </summary>
        Public Class SetupsMenuClass
            ''' <summary>
            ''' Backing text for the inventory merge member.
            ''' </summary>
            Private _UtilityMergeInventoryMenu As String = String.Empty
            ''' <summary>
            ''' Backing text for the accounts merge member.
            ''' </summary>
            Private _UtilityMergeAccountsMenu As String = String.Empty
            ''' <summary>
            ''' Stored and returned unchanged; starts empty.
            ''' </summary>
            Property UtilityMergeInventoryMenu() As String
                Set(value As String)
                    ' Stores the text as given.
                    _UtilityMergeInventoryMenu = value
                End Set
                Get
                    Return _UtilityMergeInventoryMenu
                End Get
            End Property
            ''' <summary>
            ''' Independent of UtilityMergeInventoryMenu.
            ''' </summary>
            Property UtilityMergeAccountsMenu() As String
                Set(value As String)
                    _UtilityMergeAccountsMenu = value
                End Set
                Get
                    Return _UtilityMergeAccountsMenu
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Report-access flags, each text starting empty and stored independently.
        ''' </summary>
        Public Class ReportsMenuClass
            ''' <summary>
            ''' Each report text below is its own field and starts empty.
            ''' </summary>
            Private _parchaTotalReport As String = String.Empty
            Private _rdReport As String = String.Empty
            Private _discountReport As String = String.Empty
            Private _gpAnalysis As String = String.Empty
            Private _dispatchReport As String = String.Empty
            Private _operatorReport As String = String.Empty
            Private _liftingReport As String = String.Empty

            ''' <summary>
            ''' Stored and returned unchanged; starts empty.
            ''' </summary>
            Property ParchaTotalReport() As String
                Set(value As String)
                    ' Stores the text as given.
                    _parchaTotalReport = value
                End Set
                Get
                    Return _parchaTotalReport
                End Get
            End Property
            ''' <summary>
            ''' RdReport text.
            ''' </summary>
            Property RdReport() As String
                Set(value As String)
                    _rdReport = value
                End Set
                Get
                    Return _rdReport
                End Get
            End Property
            ''' <summary>
            ''' Discount report text.
            ''' </summary>
            Property DiscountReport() As String
                Set(value As String)
                    _discountReport = value
                End Set
                Get
                    Return _discountReport
                End Get
            End Property
            ''' <summary>
            ''' GpAnalysis text.
            ''' </summary>
            Property GpAnalysis() As String
                Set(value As String)
                    _gpAnalysis = value
                End Set
                Get
                    Return _gpAnalysis
                End Get
            End Property
            ''' <summary>
            ''' Dispatch report text.
            ''' </summary>
            Property DispatchReport() As String
                Set(value As String)
                    _dispatchReport = value
                End Set
                Get
                    Return _dispatchReport
                End Get
            End Property
            ''' <summary>
            ''' Operator report text.
            ''' </summary>
            Property OperatorReport() As String
                Set(value As String)
                    _operatorReport = value
                End Set
                Get
                    Return _operatorReport
                End Get
            End Property
            ''' <summary>
            ''' Lifting report text, the last member of this class.
            ''' </summary>
            Property LiftingReport() As String
                Set(value As String)
                    _liftingReport = value
                End Set
                Get
                    Return _liftingReport
                End Get
            End Property
        End Class


        ''' <summary>
        ''' The per-user settings below are all text starting empty, except the Date, Double and
        ''' menu-holder members. A caller that needs a number or a yes/no value must convert it and
        ''' decide what an empty value means.
        ''' </summary>
        Private _UserMobileNo As String = String.Empty
        ''' <summary>
        ''' All of these day limits are held as text that starts empty. A caller that converts them
        ''' with CInt or CDbl gets InvalidCastException on an empty or non-numeric value, while Val
        ''' returns 0 for the same input. Pick the conversion with that difference in mind.
        ''' </summary>
        Private _SaleBillModifyUptoDays As String = String.Empty
        ''' <summary>
        ''' Each day limit here is its own field. Setting SaleBillModifyUptoDays leaves this one and
        ''' every other limit unchanged.
        ''' </summary>
        Private _SaleChallanModifyUptoDays As String = String.Empty
        Private _PurchaseBillModifyUptoDays As String = String.Empty
        Private _PurchaseChallanModifyUptoDays As String = String.Empty
        ''' <summary>
        ''' Backing text for JoblModifyUptoDays.
        ''' </summary>
        Private _JoblModifyUptoDays As String = String.Empty
        Private _SaleRetBillModifyUptoDays As String = String.Empty
        Private _SaleRetChallanModifyUptoDays As String = String.Empty
        ''' <summary>
        ''' The SaleRetExp limits sit next to the SaleRet limits as separate fields.
        ''' </summary>
        Private _SaleRetExpBillModifyUptoDays As String = String.Empty
        Private _SaleRetExpChallanModifyUptoDays As String = String.Empty
        ''' <summary>
        ''' RepIssu limits for bill and challan.
        ''' </summary>
        Private _RepIssuBillModifyUptoDays As String = String.Empty
        Private _RepIssuChallanModifyUptoDays As String = String.Empty
        ''' <summary>
        ''' PurchaseRet limits, then the PurchaseRetExp limits.
        ''' </summary>
        Private _PurchaseRetBillModifyUptoDays As String = String.Empty
        Private _PurchaseRetChallanModifyUptoDays As String = String.Empty
        Private _PurchaseRetExpBillModifyUptoDays As String = String.Empty
        Private _PurchaseRetExpChallanModifyUptoDays As String = String.Empty
        ''' <summary>
        ''' RepRec limits for bill and challan.
        ''' </summary>
        Private _RepRecBillModifyUptoDays As String = String.Empty
        Private _RepRecChallanModifyUptoDays As String = String.Empty
        ''' <summary>
        ''' Other issue and receive limits.
        ''' </summary>
        Private _OtherIssueModifyUptoDays As String = String.Empty
        Private _OtherRecModifyUptoDays As String = String.Empty
        ''' <summary>
        ''' Order limits for sale and purchase, the last of the day-limit fields.
        ''' </summary>
        Private _SaleOrderModifyUptoDays As String = String.Empty
        Private _PurchaseOrderModifyUptoDays As String = String.Empty
        ''' <summary>
        ''' Has no initializer, so until it is set it holds Date.MinValue, the default for Date.
        ''' Code that reads it before loading gets that value, not an error.
        ''' </summary>
        Private _LedFrom As Date
        ''' <summary>
        ''' Same as LedFrom: Date.MinValue until assigned. Nothing here checks that LedTo is not
        ''' earlier than LedFrom.
        ''' </summary>
        Private _LedTo As Date
        ''' <summary>
        ''' Backing text for BalSheetViewStyel. It starts empty.
        ''' </summary>
        Private _BalSheetViewStyel As String = String.Empty
        ''' <summary>
        ''' Backing text for LogOffDef. It starts empty.
        ''' </summary>
        Private _LogOffDef As String = String.Empty
        ''' <summary>
        ''' Held as a Double starting at 0, while LogOffDef next to it is text. The two are stored
        ''' independently, and nothing here keeps them consistent.
        ''' </summary>
        Private _LogOff As Double = 0
        ''' <summary>
        ''' Backing Double for LogOffPassword. It starts at 0 and is separate from _LogOff.
        ''' </summary>
        Private _LogOffPassword As Double = 0
        ''' <summary>
        ''' Backing text for ChangeIDPass. It starts empty.
        ''' </summary>
        Private _ChangeIDPass As String = String.Empty
        ''' <summary>
        ''' Backing text for this class's Godwon.
        ''' </summary>
        Private _Godwon As String = String.Empty
        ''' <summary>
        ''' Backing text for UserType, separate from UserClass.Usertype and TypeId.
        ''' </summary>
        Private _UserType As String = String.Empty
        Private _Desktop As String = String.Empty
        ''' <summary>
        ''' Backing text for ShowTransaction.
        ''' </summary>
        Private _ShowTransaction As String = String.Empty
        Private _LedgerView As String = String.Empty
        ''' <summary>
        ''' Backing text for LedgerViewPeriod, stored apart from the LedFrom and LedTo dates.
        ''' </summary>
        Private _LedgerViewPeriod As String = String.Empty
        ''' <summary>
        ''' Backing text for SalesPrintUptoDays, declared among the flags but holding a day count as
        ''' text.
        ''' </summary>
        Private _SalesPrintUptoDays As String = String.Empty
        ''' <summary>
        ''' The flag texts from here on each start empty and are set only through their own
        ''' property.
        ''' </summary>
        Private _BackDateBillingAllowed As String = String.Empty
        Private _EditItemAfterEntry As String = String.Empty
        Private _EditDatesInPUC As String = String.Empty
        Private _UserInLoop As String = String.Empty
        Private _UserPrintBill As String = String.Empty
        Private _UserWiseSeries As String = String.Empty
        Private _OnEnterSave As String = String.Empty
        ''' <summary>
        ''' Backing text for BarcodeWaitQty. Val turns "3" into 3 and the empty default into 0.
        ''' </summary>
        Private _BarcodeWaitQty As String = String.Empty
        ''' <summary>
        ''' Backing text for UserWiseCashAccount, stored apart from the matching Code field below.
        ''' </summary>
        Private _UserWiseCashAccount As String = String.Empty
        ''' <summary>
        ''' Code text for the cash account. Nothing here keeps it consistent with
        ''' UserWiseCashAccount.
        ''' </summary>
        Private _UserWiseCashAccountCode As String = String.Empty
        Private _UserEditBillEntryDate As String = String.Empty
        Private _UserExportReportInExcel As String = String.Empty
        ''' <summary>
        ''' Backing text for UserForSingleCompany, independent of the Year text after it.
        ''' </summary>
        Private _UserForSingleCompany As String = String.Empty
        Private _UserForSingleCompanyYear As String = String.Empty
        Private _UserCanDecreaseSalesRate As String = String.Empty
        Private _PrintAskInERPBilling As String = String.Empty
        ''' <summary>
        ''' Backing text for SuperUser. It starts empty.
        ''' </summary>
        Private _SuperUser As String = String.Empty
        Private _UserCanChangeDiscountInBilling As String = String.Empty
        Private _SaveOnlyBill As String = String.Empty
        ''' <summary>
        ''' The Notification texts are four separate fields, for accounts and inventory, each with
        ''' modify and delete.
        ''' </summary>
        Private _NotificationAccountsModify As String = String.Empty
        Private _NotificationAccountsDelete As String = String.Empty
        Private _UserCanDirectPrintFromModify As String = String.Empty
        Private _NotificationInventoryModify As String = String.Empty
        Private _NotificationInventoryDelete As String = String.Empty
        ''' <summary>
        ''' Held as a Double that starts at 0. The setter accepts any value, including negative
        ''' ones, and does no clamping or rounding.
        ''' </summary>
        Private _MaximumDiscount As Double = 0
        ''' <summary>
        ''' Notification text for the maximum discount. It is separate from the numeric limits.
        ''' </summary>
        Private _MaxDiscountNotificationToOwner As String = String.Empty
        ''' <summary>
        ''' Backing text for ModificationDaysAsTimeInMinutes. It starts empty.
        ''' </summary>
        Private _ModificationDaysAsTimeInMinutes As String = String.Empty
        Private _ChangeStatusCashCredit As String = String.Empty
        Private _ChangeLedgerOtherAddLess As String = String.Empty
        ''' <summary>
        ''' Backing text for F7ShowAllLedger. It starts empty.
        ''' </summary>
        Private _F7ShowAllLedger As String = String.Empty
        ''' <summary>
        ''' A separate limit from MaximumDiscount, also starting at 0. Setting one never changes the
        ''' other.
        ''' </summary>
        Private _MaximumDiscountPurchReceive As Double = 0
        ''' <summary>
        ''' Backing text for FreezeData. It starts empty.
        ''' </summary>
        Private _FreezeData As String = String.Empty
        ''' <summary>
        ''' A third independent limit with the same 0 default and no range check on set.
        ''' </summary>
        Private _MaximumDiscountOtherIssueRec As Double = 0
        ''' <summary>
        ''' Backing text for DiscountOTPtoCustomer.
        ''' </summary>
        Private _DiscountOTPtoCustomer As String = String.Empty
        Private _ShowAllSeries As String = String.Empty
        Private _LessThan99AsChangeQty As String = String.Empty
        ''' <summary>
        ''' Backing text for VehicleSearchOnMobile, the last settings field before the menu holders.
        ''' </summary>
        Private _VehicleSearchOnMobile As String = String.Empty

        ''' <summary>
        ''' Each menu holder is created up front, so a new UserPowersClass can be read through
        ''' MasterMenu, TransactionMenu and the rest without a null check. That only holds until a
        ''' caller assigns Nothing through one of the menu setters.
        ''' </summary>
        Private _masterMenu As MasterMenuClass = New MasterMenuClass()
        ''' <summary>
        ''' Created with the outer object, so every UserPowersClass gets its own
        ''' TransactionMenuClass. Two users built separately never share these texts unless a caller
        ''' assigns one holder to both.
        ''' </summary>
        Private _transactionMenu As TransactionMenuClass = New TransactionMenuClass()
        ''' <summary>
        ''' Own AccountsMenuClass instance, created at construction.
        ''' </summary>
        Private _accountsMenu As AccountsMenuClass = New AccountsMenuClass()
        ''' <summary>
        ''' Own DailyAnalysisMenuClass instance, created at construction.
        ''' </summary>
        Private _dailyAnalysisMenu As DailyAnalysisMenuClass = New DailyAnalysisMenuClass()
        ''' <summary>
        ''' Own SetupsMenuClass instance, created at construction.
        ''' </summary>
        Private _setupsMenu As SetupsMenuClass = New SetupsMenuClass()
        ''' <summary>
        ''' Own ReportsMenuClass instance, created at construction.
        ''' </summary>
        Private _reportsMenu As ReportsMenuClass = New ReportsMenuClass()
        ''' <summary>
        ''' Stored as given, with no format check on the number text. It is independent of
        ''' UserClass.Mobile.
        ''' </summary>
        Property UserMobileNo() As String
            Set(value As String)
                ' Stores the text as given.
                _UserMobileNo = value
            End Set
            Get
                ' Returns the stored text, String.Empty until set.
                Return _UserMobileNo
            End Get
        End Property
        ''' <summary>
        ''' Text day limit that starts empty. An empty value must be handled before numeric
        ''' conversion.
        ''' </summary>
        Property SaleBillModifyUptoDays() As String
            Set(value As String)
                ' Stores the day text without parsing it.
                _SaleBillModifyUptoDays = value
            End Set
            Get
                ' Returns the text unchanged. "07" reads back as "07".
                Return _SaleBillModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' Independent day limit for sale challans.
        ''' </summary>
        Property SaleChallanModifyUptoDays() As String
            Set(value As String)
                _SaleChallanModifyUptoDays = value
            End Set
            Get
                Return _SaleChallanModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' Purchase bill day limit, stored as text.
        ''' </summary>
        Property PurchaseBillModifyUptoDays() As String
            Set(value As String)
                _PurchaseBillModifyUptoDays = value
            End Set
            Get
                Return _PurchaseBillModifyUptoDays
            End Get
        End Property
        Property PurchaseChallanModifyUptoDays() As String
            Set(value As String)
                _PurchaseChallanModifyUptoDays = value
            End Set
            Get
                Return _PurchaseChallanModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' Day limit stored as text under the name JoblModifyUptoDays.
        ''' </summary>
        Property JoblModifyUptoDays() As String
            Set(value As String)
                _JoblModifyUptoDays = value
            End Set
            Get
                Return _JoblModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' Sale return bill day limit.
        ''' </summary>
        Property SaleRetBillModifyUptoDays() As String
            Set(value As String)
                _SaleRetBillModifyUptoDays = value
            End Set
            Get
                Return _SaleRetBillModifyUptoDays
            End Get
        End Property
        Property SaleRetChallanModifyUptoDays() As String
            Set(value As String)
                _SaleRetChallanModifyUptoDays = value
            End Set
            Get
                Return _SaleRetChallanModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' SaleRetExp bill day limit.
        ''' </summary>
        Property SaleRetExpBillModifyUptoDays() As String
            Set(value As String)
                _SaleRetExpBillModifyUptoDays = value
            End Set
            Get
                Return _SaleRetExpBillModifyUptoDays
            End Get
        End Property
        Property SaleRetExpChallanModifyUptoDays() As String
            Set(value As String)
                _SaleRetExpChallanModifyUptoDays = value
            End Set
            Get
                Return _SaleRetExpChallanModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' RepIssu bill day limit.
        ''' </summary>
        Property RepIssuBillModifyUptoDays() As String
            Set(value As String)
                _RepIssuBillModifyUptoDays = value
            End Set
            Get
                Return _RepIssuBillModifyUptoDays
            End Get
        End Property
        Property RepIssuChallanModifyUptoDays() As String
            Set(value As String)
                _RepIssuChallanModifyUptoDays = value
            End Set
            Get
                Return _RepIssuChallanModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' PurchaseRet bill day limit.
        ''' </summary>
        Property PurchaseRetBillModifyUptoDays() As String
            Set(value As String)
                _PurchaseRetBillModifyUptoDays = value
            End Set
            Get
                Return _PurchaseRetBillModifyUptoDays
            End Get
        End Property
        Property PurchaseRetChallanModifyUptoDays() As String
            Set(value As String)
                _PurchaseRetChallanModifyUptoDays = value
            End Set
            Get
                Return _PurchaseRetChallanModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' PurchaseRetExp bill day limit.
        ''' </summary>
        Property PurchaseRetExpBillModifyUptoDays() As String
            Set(value As String)
                _PurchaseRetExpBillModifyUptoDays = value
            End Set
            Get
                Return _PurchaseRetExpBillModifyUptoDays
            End Get
        End Property
        Property PurchaseRetExpChallanModifyUptoDays() As String
            Set(value As String)
                _PurchaseRetExpChallanModifyUptoDays = value
            End Set
            Get
                Return _PurchaseRetExpChallanModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' RepRec bill day limit.
        ''' </summary>
        Property RepRecBillModifyUptoDays() As String
            Set(value As String)
                _RepRecBillModifyUptoDays = value
            End Set
            Get
                Return _RepRecBillModifyUptoDays
            End Get
        End Property
        Property RepRecChallanModifyUptoDays() As String
            Set(value As String)
                _RepRecChallanModifyUptoDays = value
            End Set
            Get
                Return _RepRecChallanModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' Other issue day limit.
        ''' </summary>
        Property OtherIssueModifyUptoDays() As String
            Set(value As String)
                _OtherIssueModifyUptoDays = value
            End Set
            Get
                Return _OtherIssueModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' Other receive day limit.
        ''' </summary>
        Property OtherRecModifyUptoDays() As String
            Set(value As String)
                _OtherRecModifyUptoDays = value
            End Set
            Get
                Return _OtherRecModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' Sale order day limit.
        ''' </summary>
        Property SaleOrderModifyUptoDays() As String
            Set(value As String)
                _SaleOrderModifyUptoDays = value
            End Set
            Get
                Return _SaleOrderModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' Purchase order day limit, the last of the Modify limits.
        ''' </summary>
        Property PurchaseOrderModifyUptoDays() As String
            Set(value As String)
                _PurchaseOrderModifyUptoDays = value
            End Set
            Get
                Return _PurchaseOrderModifyUptoDays
            End Get
        End Property
        ''' <summary>
        ''' Stores the date as given, with no check against LedTo.
        ''' </summary>
        Property LedFrom() As Date
            Set(value As Date)
                ' Stores any Date, including one later than LedTo.
                _LedFrom = value
            End Set
            Get
                ' Returns the stored Date. Under VB rules, comparing it with = to Nothing gives
                ' True while it still holds the default value.
                Return _LedFrom
            End Get
        End Property
        ''' <summary>
        ''' End date of the pair. With both dates unset, LedFrom = LedTo is True and LedFrom &lt;
        ''' LedTo is False.
        ''' </summary>
        Property LedTo() As Date
            Set(value As Date)
                ' Stores the given Date without comparing it with LedFrom.
                _LedTo = value
            End Set
            Get
                ' Returns the stored Date, Date.MinValue until assigned.
                Return _LedTo
            End Get
        End Property

        ''' <summary>
        ''' The property name is used as spelled. Renaming it breaks callers and any binding that
        ''' refers to it by name.
        ''' </summary>
        Property BalSheetViewStyel() As String
            Set(value As String)
                ' Stores the text as given.
                _BalSheetViewStyel = value
            End Set
            Get
                ' Returns the stored text.
                Return _BalSheetViewStyel
            End Get
        End Property

        ''' <summary>
        ''' Text store that is independent of the numeric LogOff.
        ''' </summary>
        Property LogOffDef() As String
            Set(value As String)
                ' Stores the text as given.
                _LogOffDef = value
            End Set
            Get
                ' Returns the stored text.
                Return _LogOffDef
            End Get
        End Property
        ''' <summary>
        ''' Accepts any Double, including 0 and negative values. Nothing here gives 0 a special
        ''' meaning.
        ''' </summary>
        Property LogOff() As Double
            Set(value As Double)
                ' Stores the value with no rounding. NaN is accepted, and any comparison against
                ' NaN, such as elapsed > LogOff, is False.
                _LogOff = value
            End Set
            Get
                ' Returns the stored Double, 0 until set.
                Return _LogOff
            End Get
        End Property

        ''' <summary>
        ''' A separate Double from LogOff with the same 0 default. The two are never synchronized
        ''' here.
        ''' </summary>
        Property LogOffPassword() As Double
            Set(value As Double)
                ' Stores any Double unchanged.
                _LogOffPassword = value
            End Set
            Get
                ' Returns the stored Double.
                Return _LogOffPassword
            End Get
        End Property


        ''' <summary>
        ''' Text store for ChangeIDPass. It starts empty.
        ''' </summary>
        Property ChangeIDPass() As String
            Set(value As String)
                ' Stores the text as given.
                _ChangeIDPass = value
            End Set
            Get
                ' Returns the stored text.
                Return _ChangeIDPass
            End Get
        End Property
        ''' <summary>
        ''' Text that starts empty. It is stored independently of PowersTableClass.Godwon, and
        ''' nothing here copies one into the other.
        ''' </summary>
        Property Godwon() As String
            Set(value As String)
                ' Replaces only this object's Godwon.
                _Godwon = value
            End Set
            Get
                ' Returns this object's Godwon text.
                Return _Godwon
            End Get
        End Property
        ''' <summary>
        ''' Text store, independent of UserClass.Usertype.
        ''' </summary>
        Property UserType() As String
            Set(value As String)
                _UserType = value
            End Set
            Get
                Return _UserType
            End Get
        End Property
        ''' <summary>
        ''' Text store for Desktop. It starts empty.
        ''' </summary>
        Property Desktop() As String
            Set(value As String)
                _Desktop = value
            End Set
            Get
                Return _Desktop
            End Get
        End Property
        ''' <summary>
        ''' Text store for ShowTransaction.
        ''' </summary>
        Property ShowTransaction() As String
            Set(value As String)
                _ShowTransaction = value
            End Set
            Get
                Return _ShowTransaction
            End Get
        End Property
        ''' <summary>
        ''' Text store for LedgerView.
        ''' </summary>
        Property LedgerView() As String
            Set(value As String)
                _LedgerView = value
            End Set
            Get
                Return _LedgerView
            End Get
        End Property
        ''' <summary>
        ''' Text store for LedgerViewPeriod. LedFrom and LedTo are not updated when it is set.
        ''' </summary>
        Property LedgerViewPeriod() As String
            Set(value As String)
                _LedgerViewPeriod = value
            End Set
            Get
                Return _LedgerViewPeriod
            End Get
        End Property
        ''' <summary>
        ''' Stored as text like the Modify limits, with the same empty-string caution on conversion.
        ''' </summary>
        Property SalesPrintUptoDays() As String
            Set(value As String)
                ' Stores the day text without parsing it.
                _SalesPrintUptoDays = value
            End Set
            Get
                ' Returns the day text as stored.
                Return _SalesPrintUptoDays
            End Get
        End Property

        ''' <summary>
        ''' Text flag that starts empty; stored unchanged.
        ''' </summary>
        Property BackDateBillingAllowed() As String
            Set(value As String)
                ' Stores the flag text as given.
                _BackDateBillingAllowed = value
            End Set
            Get
                ' Returns the flag text.
                Return _BackDateBillingAllowed
            End Get
        End Property
        ''' <summary>
        ''' Text store for EditItemAfterEntry.
        ''' </summary>
        Property EditItemAfterEntry() As String
            Set(value As String)
                _EditItemAfterEntry = value
            End Set
            Get
                Return _EditItemAfterEntry
            End Get
        End Property
        ''' <summary>
        ''' Text store for EditDatesInPUC.
        ''' </summary>
        Property EditDatesInPUC() As String
            Set(value As String)
                _EditDatesInPUC = value
            End Set
            Get
                Return _EditDatesInPUC
            End Get
        End Property
        ''' <summary>
        ''' Text store for UserInLoop.
        ''' </summary>
        Property UserInLoop() As String
            Set(value As String)
                _UserInLoop = value
            End Set
            Get
                Return _UserInLoop
            End Get
        End Property
        ''' <summary>
        ''' Text store for UserPrintBill.
        ''' </summary>
        Property UserPrintBill() As String
            Set(value As String)
                _UserPrintBill = value
            End Set
            Get
                Return _UserPrintBill
            End Get
        End Property
        ''' <summary>
        ''' Text store for UserWiseSeries.
        ''' </summary>
        Property UserWiseSeries() As String
            Set(value As String)
                _UserWiseSeries = value
            End Set
            Get
                Return _UserWiseSeries
            End Get
        End Property
        ''' <summary>
        ''' Text store for OnEnterSave.
        ''' </summary>
        Property OnEnterSave() As String
            Set(value As String)
                _OnEnterSave = value
            End Set
            Get
                Return _OnEnterSave
            End Get
        End Property
        ''' <summary>
        ''' Text store whose value a caller may convert to a number. CInt("2.5") rounds half to even
        ''' to 2, while Val("2.5") gives 2.5.
        ''' </summary>
        Property BarcodeWaitQty() As String
            Set(value As String)
                _BarcodeWaitQty = value
            End Set
            Get
                Return _BarcodeWaitQty
            End Get
        End Property
        ''' <summary>
        ''' Text store for the cash account. It does not update UserWiseCashAccountCode.
        ''' </summary>
        Property UserWiseCashAccount() As String
            Set(value As String)
                _UserWiseCashAccount = value
            End Set
            Get
                Return _UserWiseCashAccount
            End Get
        End Property
        ''' <summary>
        ''' Text store for the cash account code.
        ''' </summary>
        Property UserWiseCashAccountCode() As String
            Set(value As String)
                _UserWiseCashAccountCode = value
            End Set
            Get
                Return _UserWiseCashAccountCode
            End Get
        End Property
        ''' <summary>
        ''' Text store for UserEditBillEntryDate. It holds text, not a Date.
        ''' </summary>
        Property UserEditBillEntryDate() As String
            Set(value As String)
                _UserEditBillEntryDate = value
            End Set
            Get
                Return _UserEditBillEntryDate
            End Get
        End Property
        ''' <summary>
        ''' Text store for UserExportReportInExcel.
        ''' </summary>
        Property UserExportReportInExcel() As String
            Set(value As String)
                _UserExportReportInExcel = value
            End Set
            Get
                Return _UserExportReportInExcel
            End Get
        End Property
        ''' <summary>
        ''' Text store for UserForSingleCompany.
        ''' </summary>
        Property UserForSingleCompany() As String
            Set(value As String)
                _UserForSingleCompany = value
            End Set
            Get
                Return _UserForSingleCompany
            End Get
        End Property
        ''' <summary>
        ''' Text store for the single-company year, kept as text.
        ''' </summary>
        Property UserForSingleCompanyYear() As String
            Set(value As String)
                _UserForSingleCompanyYear = value
            End Set
            Get
                Return _UserForSingleCompanyYear
            End Get
        End Property
        ''' <summary>
        ''' Text store for UserCanDecreaseSalesRate.
        ''' </summary>
        Property UserCanDecreaseSalesRate() As String
            Set(value As String)
                _UserCanDecreaseSalesRate = value
            End Set
            Get
                Return _UserCanDecreaseSalesRate
            End Get
        End Property
        ''' <summary>
        ''' Text store for PrintAskInERPBilling.
        ''' </summary>
        Property PrintAskInERPBilling() As String
            Set(value As String)
                _PrintAskInERPBilling = value
            End Set
            Get
                Return _PrintAskInERPBilling
            End Get
        End Property
        ''' <summary>
        ''' Text flag stored unchanged. Nothing in this class lets it override any other flag.
        ''' </summary>
        Property SuperUser() As String
            Set(value As String)
                ' Stores the text as given.
                _SuperUser = value
            End Set
            Get
                ' Returns the stored text.
                Return _SuperUser
            End Get
        End Property
        ''' <summary>
        ''' Stored independently of the MaximumDiscount values.
        ''' </summary>
        Property UserCanChangeDiscountInBilling() As String
            Set(value As String)
                ' Stores the text as given.
                _UserCanChangeDiscountInBilling = value
            End Set
            Get
                ' Returns the stored text.
                Return _UserCanChangeDiscountInBilling
            End Get
        End Property
        ''' <summary>
        ''' Text store for SaveOnlyBill.
        ''' </summary>
        Property SaveOnlyBill() As String
            Set(value As String)
                _SaveOnlyBill = value
            End Set
            Get
                Return _SaveOnlyBill
            End Get
        End Property
        ''' <summary>
        ''' Accounts modify notification text.
        ''' </summary>
        Property NotificationAccountsModify() As String
            Set(value As String)
                _NotificationAccountsModify = value
            End Set
            Get
                Return _NotificationAccountsModify
            End Get
        End Property
        ''' <summary>
        ''' Accounts delete notification text.
        ''' </summary>
        Property NotificationAccountsDelete() As String
            Set(value As String)
                _NotificationAccountsDelete = value
            End Set
            Get
                Return _NotificationAccountsDelete
            End Get
        End Property
        ''' <summary>
        ''' Text store for UserCanDirectPrintFromModify.
        ''' </summary>
        Property UserCanDirectPrintFromModify() As String
            Set(value As String)
                _UserCanDirectPrintFromModify = value
            End Set
            Get
                Return _UserCanDirectPrintFromModify
            End Get
        End Property
        ''' <summary>
        ''' Inventory modify notification text.
        ''' </summary>
        Property NotificationInventoryModify() As String
            Set(value As String)
                _NotificationInventoryModify = value
            End Set
            Get
                Return _NotificationInventoryModify
            End Get
        End Property
        ''' <summary>
        ''' Inventory delete notification text.
        ''' </summary>
        Property NotificationInventoryDelete() As String
            Set(value As String)
                _NotificationInventoryDelete = value
            End Set
            Get
                Return _NotificationInventoryDelete
            End Get
        End Property
        ''' <summary>
        ''' Returns whatever was last set, or 0 if it was never set.
        ''' </summary>
        Property MaximumDiscount() As Double
            Set(value As Double)
                ' Stores the value unchanged. Because of Double rounding, a computed discount of
                ' 0.1 + 0.2 compares greater than a stored limit of 0.3.
                _MaximumDiscount = value
            End Set
            Get
                ' Returns the stored Double.
                Return _MaximumDiscount
            End Get
        End Property
        ''' <summary>
        ''' Text store, independent of the numeric MaximumDiscount.
        ''' </summary>
        Property MaxDiscountNotificationToOwner() As String
            Set(value As String)
                _MaxDiscountNotificationToOwner = value
            End Set
            Get
                Return _MaxDiscountNotificationToOwner
            End Get
        End Property
        ''' <summary>
        ''' Stored as text that starts empty, like the day-limit members. Nothing in this class
        ''' reads it or applies it to the other limits.
        ''' </summary>
        Property ModificationDaysAsTimeInMinutes() As String
            Set(value As String)
                ' Stores the text as given.
                _ModificationDaysAsTimeInMinutes = value
            End Set
            Get
                ' Returns the stored text.
                Return _ModificationDaysAsTimeInMinutes
            End Get
        End Property
        ''' <summary>
        ''' Text store for ChangeStatusCashCredit.
        ''' </summary>
        Property ChangeStatusCashCredit() As String
            Set(value As String)
                _ChangeStatusCashCredit = value
            End Set
            Get
                Return _ChangeStatusCashCredit
            End Get
        End Property
        ''' <summary>
        ''' Text store for ChangeLedgerOtherAddLess.
        ''' </summary>
        Property ChangeLedgerOtherAddLess() As String
            Set(value As String)
                _ChangeLedgerOtherAddLess = value
            End Set
            Get
                Return _ChangeLedgerOtherAddLess
            End Get
        End Property
        ''' <summary>
        ''' Text store for F7ShowAllLedger.
        ''' </summary>
        Property F7ShowAllLedger() As String
            Set(value As String)
                _F7ShowAllLedger = value
            End Set
            Get
                Return _F7ShowAllLedger
            End Get
        End Property
        ''' <summary>
        ''' Separate Double limit, 0 until set.
        ''' </summary>
        Property MaximumDiscountPurchReceive() As Double
            Set(value As Double)
                ' Stores any Double, including negative values.
                _MaximumDiscountPurchReceive = value
            End Set
            Get
                ' Returns the stored Double.
                Return _MaximumDiscountPurchReceive
            End Get
        End Property
        ''' <summary>
        ''' The setter stores the reference it is given. If the same menu object is assigned to two
        ''' UserPowersClass instances, a change through one is seen by the other. Assigning Nothing
        ''' makes later member access through this property throw NullReferenceException.
        ''' </summary>
        Property MasterMenu() As MasterMenuClass
            Set(value As MasterMenuClass)
                ' Stores the reference as given.
                _masterMenu = value
            End Set
            Get
                ' Returns the same object on every read, so changes made through one read are
                ' visible through the next.
                Return _masterMenu
            End Get
        End Property

        ''' <summary>
        ''' Stores the given reference without copying it. The same sharing and Nothing rules apply
        ''' as for MasterMenu.
        ''' </summary>
        Property TransactionMenu() As TransactionMenuClass
            Set(value As TransactionMenuClass)
                ' Stores the reference as given.
                _transactionMenu = value
            End Set
            Get
                ' Returns the held TransactionMenuClass instance.
                Return _transactionMenu
            End Get
        End Property
        ''' <summary>
        ''' Stores the given reference without copying it. The same sharing and Nothing rules apply
        ''' as for MasterMenu.
        ''' </summary>
        Property AccountsMenu() As AccountsMenuClass
            Set(value As AccountsMenuClass)
                ' Stores the reference as given.
                _accountsMenu = value
            End Set
            Get
                ' Returns the held AccountsMenuClass instance.
                Return _accountsMenu
            End Get
        End Property
        ''' <summary>
        ''' Stores the given reference without copying it. The same sharing and Nothing rules apply
        ''' as for MasterMenu.
        ''' </summary>
        Property DailyAnalysisMenu() As DailyAnalysisMenuClass
            Set(value As DailyAnalysisMenuClass)
                ' Stores the reference as given.
                _dailyAnalysisMenu = value
            End Set
            Get
                ' Returns the held DailyAnalysisMenuClass instance.
                Return _dailyAnalysisMenu
            End Get
        End Property
        ''' <summary>
        ''' Stores the given reference without copying it. The same sharing and Nothing rules apply
        ''' as for MasterMenu.
        ''' </summary>
        Property SetupsMenu() As SetupsMenuClass
            Set(value As SetupsMenuClass)
                ' Stores the reference as given.
                _setupsMenu = value
            End Set
            Get
                ' Returns the held SetupsMenuClass instance.
                Return _setupsMenu
            End Get
        End Property
        ''' <summary>
        ''' Text that starts empty. Nothing here acts on it.
        ''' </summary>
        Property FreezeData() As String
            Set(value As String)
                ' Stores the text as given.
                _FreezeData = value
            End Set
            Get
                ' Returns the stored text.
                Return _FreezeData
            End Get
        End Property
        ''' <summary>
        ''' Third discount limit, stored apart from the other two.
        ''' </summary>
        Property MaximumDiscountOtherIssueRec() As Double
            Set(value As Double)
                ' Stores the Double unchanged.
                _MaximumDiscountOtherIssueRec = value
            End Set
            Get
                ' Returns the stored Double, 0 until set.
                Return _MaximumDiscountOtherIssueRec
            End Get
        End Property
        ''' <summary>
        ''' Text flag that starts empty; stored unchanged.
        ''' </summary>
        Property DiscountOTPtoCustomer() As String
            Set(value As String)
                ' Stores the text as given.
                _DiscountOTPtoCustomer = value
            End Set
            Get
                ' Returns the stored text.
                Return _DiscountOTPtoCustomer
            End Get
        End Property
        ''' <summary>
        ''' Text store for ShowAllSeries. It does not change UserWiseSeries.
        ''' </summary>
        Property ShowAllSeries() As String
            Set(value As String)
                _ShowAllSeries = value
            End Set
            Get
                Return _ShowAllSeries
            End Get
        End Property
        ''' <summary>
        ''' Stored as text that starts empty. Nothing here acts on the value.
        ''' </summary>
        Property LessThan99AsChangeQty() As String
            Set(value As String)
                ' Stores the text as given.
                _LessThan99AsChangeQty = value
            End Set
            Get
                ' Returns the stored text.
                Return _LessThan99AsChangeQty
            End Get
        End Property
        ''' <summary>
        ''' Stores the given reference without copying it. The same sharing and Nothing rules apply
        ''' as for MasterMenu.
        ''' </summary>
        Property ReportsMenu() As ReportsMenuClass
            Set(value As ReportsMenuClass)
                ' Stores the reference as given.
                _reportsMenu = value
            End Set
            Get
                ' Returns the held ReportsMenuClass instance.
                Return _reportsMenu
            End Get
        End Property

        ''' <summary>
        ''' Text store for VehicleSearchOnMobile. It starts empty.
        ''' </summary>
        Property VehicleSearchOnMobile() As String
            Set(value As String)
                ' Stores the text as given.
                _VehicleSearchOnMobile = value
            End Set
            Get
                ' Returns the stored text.
                Return _VehicleSearchOnMobile
            End Get
        End Property
    End Class


End Class
