''' <summary>
''' Defines plain property classes, with no logic of their own, that hold a return's sections, plus
''' a small module that checks place-of-supply codes and unit codes. The outer Gstr1Json object owns
''' one property per section. Each section class nests its own invoice, note or row classes, which
''' in turn nest item and item-detail classes, so data runs top-down from the document to single
''' rate lines. Only the B2B branch creates its child collections and detail object up front; every
''' other list and nested object starts as Nothing and must be assigned before use.
''' MyGstR1Class.MyB2BcsClass is a separate flat row with non-null defaults. The validator functions
''' do not touch these classes and share only the read-only unit set.
''' </summary>
Public Class GstReturnClass


    ''' <summary>
    ''' Root of the structure: header strings and two Double totals, then one property per section.
    ''' Every section property is a List except hsn, which is a single HsnClass holding its own data
    ''' list. None of them is created by default, so on a new instance every section is Nothing, and
    ''' callers must test for Nothing or assign a new list before adding entries.
    ''' </summary>
    Public Class Gstr1Json

        Public Property gstin As String
        Public Property fp As String
        Public Property version As String
        Public Property hash As String
        Public Property mode As String
        ''' <summary>
        ''' cur_gt and gt are plain Doubles that default to 0 when unset; nothing in this class
        ''' computes them from the section lists.
        ''' </summary>
        Public Property cur_gt As Double
        Public Property gt As Double

        ''' <summary>
        ''' The section lists are independent of each other: nothing links an entry here to an entry
        ''' in its paired amended list, so any matching has to go through the entries' own fields,
        ''' such as inum against oinum.
        ''' </summary>
        Public Property b2b As List(Of B2bClass)
        Public Property b2ba As List(Of B2baClass)
        Public Property b2cl As List(Of B2clClass)
        Public Property b2cla As List(Of B2claClass)
        Public Property b2cs As List(Of B2csClass)
        Public Property b2csa As List(Of B2csaClass)
        Public Property cdnr As List(Of CdnrClass)
        Public Property cdnra As List(Of CdnraClass)
        Public Property cdnur As List(Of CdnurClass)
        Public Property cdnura As List(Of CdnuraClass)
        Public Property exp As List(Of ExpClass)
        Public Property expa As List(Of ExpaClass)
        Public Property at As List(Of AtClass)
        Public Property ata As List(Of AtaClass)
        Public Property nil As List(Of NilClass)
        ''' <summary>
        ''' hsn is an object rather than a list, so a missing HSN section is a Nothing object, not
        ''' an empty list.
        ''' </summary>
        Public Property hsn As HsnClass
        Public Property doc_issue As List(Of DocIssueClass)
        Public Property txpda As List(Of TxpdaClass)
        Public Property txpd As List(Of TxpdClass)


        ''' <summary>
        ''' The B2B branch is the only part of Gstr1Json whose children exist as soon as the parent
        ''' is built: inv, each invoice's itms and each item's itm_det. Code can therefore call
        ''' inv.Add or set itm_det.rt without creating anything first.
        ''' </summary>
        Public Class B2bClass
            Public Property ctin As String
            Public Property inv As New List(Of InvClass)

            Public Class InvClass
                Public Property inum As String
                ''' <summary>
                ''' Here idt is a String, while the amendment, large-invoice, note and export
                ''' classes declare their dates as Date, so copying between them needs an explicit
                ''' text-to-date conversion.
                ''' </summary>
                Public Property idt As String
                Public Property val As Double
                Public Property pos As String
                Public Property rchrg As String
                Public Property inv_typ As String
                Public Property itms As List(Of Itm) = New List(Of Itm)

                Public Class Itm
                    Public Property num As Integer
                    Public Property itm_det As ItmDet = New ItmDet()

                    Public Class ItmDet
                        Public Property rt As Double
                        Public Property txval As Double
                        Public Property iamt As Double
                        Public Property camt As Double
                        Public Property samt As Double
                        Public Property csamt As Double
                    End Class
                End Class
            End Class
        End Class

        ''' <summary>
        ''' Amendment counterpart of B2bClass. Unlike the B2B branch, inv and each invoice's itms
        ''' and itm_det are Nothing until assigned, so building one needs New List and New
        ''' B2baItemDet calls at every level.
        ''' </summary>
        Public Class B2baClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property ctin As String
            Public Property cfs As String
            Public Property inv As List(Of B2baInv)

            Public Class B2baInv
                Public Property flag As String
                Public Property oinum As String
                Public Property chksum As String
                Public Property itms As List(Of B2baItm)
                ''' <summary>
                ''' idt and oidt are Date values; when left unset they hold Date.MinValue, which
                ''' cannot be told apart from a date that was deliberately set to that value.
                ''' </summary>
                Public Property idt As Date
                Public Property val As Double
                Public Property pos As String
                Public Property oidt As Date
                Public Property inum As String
                Public Property etin As String
                Public Property inv_typ As String
                Public Property diff_percent As Double
                Public Property updby As String
                Public Property cflag As String
                Public Property opd As String
                Public Property rchrg As String

                Public Class B2baItm
                    Public Property num As Integer
                    Public Property itm_det As B2baItemDet

                    Public Class B2baItemDet
                        Public Property rt As Double
                        Public Property txval As Double
                        Public Property iamt As Double
                        Public Property camt As Double
                        Public Property samt As Double
                        Public Property csamt As Double
                    End Class
                End Class
            End Class
        End Class


        ''' <summary>
        ''' Flat row: each B2csClass is one rate line with its amounts on the object itself and no
        ''' item list. Its names mix lowercase (error_cd, samt, camt, iamt) with capitalised ones
        ''' (Rt, Pos, Txval and the rest). Visual Basic ignores that case difference, but anything
        ''' that matches property names by exact case would not treat Rt and rt alike.
        ''' </summary>
        Public Class B2csClass
            Public Property error_cd As String
            Public Property samt As Double
            Public Property camt As Double
            Public Property iamt As Double
            Public Property Rt As Double
            Public Property Pos As String
            Public Property Etin As String
            Public Property Typ As String
            Public Property Txval As Double
            Public Property Sply_ty As String
            Public Property Flag As String
            Public Property Chksum As String
            Public Property Diff_percent As Double
            Public Property Error_msg As String
            Public Property Csamt As Double
        End Class

        ''' <summary>
        ''' Unlike B2csClass, which carries one rate and its amounts directly, this form groups rate
        ''' lines in itms, so one entry can hold several rates. itms is Nothing until assigned, and
        ''' omon sits on the entry, not on the items.
        ''' </summary>
        Public Class B2csaClass
            Public Property error_cd As String
            Public Property diff_percent As Double
            Public Property pos As String
            Public Property etin As String
            Public Property typ As String
            Public Property error_msg As String
            Public Property itms As List(Of B2csaItm)
            Public Property chksum As String
            Public Property flag As String
            Public Property sply_ty As String
            Public Property omon As String

            Public Class B2csaItm
                Public Property txval As Double
                Public Property rt As Double
                Public Property iamt As Double
                Public Property camt As Double
                Public Property samt As Double
                Public Property csamt As Double
            End Class
        End Class


        ''' <summary>
        ''' Large-invoice entries are grouped by Pos. Each invoice's items use ItmDet2, which has
        ''' rt, txval, iamt and csamt but no camt or samt, so those two amounts cannot be stored on
        ''' these items.
        ''' </summary>
        Public Class B2clClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property Pos As String
            Public Property Inv As List(Of Inv2)

            Public Class Inv2
                Public Property flag As String
                Public Property inv_typ As String
                Public Property diff_percent As Double
                Public Property etin As String
                Public Property val As Double
                Public Property itms As List(Of Itm2)
                Public Property chksum As String
                Public Property inum As String
                Public Property idt As Date

                Public Class Itm2
                    Public Property num As Integer
                    Public Property itm_det As ItmDet2

                    Public Class ItmDet2
                        Public Property rt As Double
                        Public Property txval As Double
                        Public Property iamt As Double
                        Public Property csamt As Double
                    End Class
                End Class
            End Class
        End Class


        ''' <summary>
        ''' B2claItmDet likewise has only rt, txval, iamt and csamt. oinum and oidt sit beside inum
        ''' and idt on the same invoice object, so one object carries both the earlier and the
        ''' current number and date.
        ''' </summary>
        Public Class B2claClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property pos As String
            Public Property inv As List(Of B2claInv)

            Public Class B2claInv
                Public Property flag As String
                Public Property inv_typ As String
                Public Property diff_percent As Double
                Public Property etin As String
                Public Property val As Double
                Public Property idt As Date
                Public Property inum As String
                Public Property itms As List(Of B2claItm)
                Public Property chksum As String
                Public Property oinum As String
                Public Property oidt As Date

                Public Class B2claItm
                    Public Property num As Integer
                    Public Property itm_det As B2claItmDet

                    Public Class B2claItmDet
                        Public Property rt As Double
                        Public Property txval As Double
                        Public Property iamt As Double
                        Public Property csamt As Double
                    End Class
                End Class
            End Class
        End Class

        ''' <summary>
        ''' Unlike CdnrClass, these notes are stored directly in the section list, with no holder
        ''' that has its own nt list. The note and invoice fields sit on this class, and nt_dt, idt
        ''' and irngendate are Date values that default to Date.MinValue.
        ''' </summary>
        Public Class CdnurClass
            Public Property error_cd As String
            Public Property typ As String
            Public Property flag As String
            Public Property chksum As String
            Public Property itms As List(Of Itm7)
            Public Property error_msg As String
            Public Property nt_dt As Date
            Public Property p_gst As String
            Public Property inum As String
            Public Property idt As Date
            Public Property nt_num As String
            Public Property pos As String
            Public Property d_flag As String
            Public Property val As Double
            Public Property diff_percent As Double
            Public Property srctyp As String
            Public Property irn As String
            Public Property irngendate As Date
            Public Property ntty As String

            Public Class Itm7
                Public Property num As Integer
                Public Property itm_det As ItmDet4

                Public Class ItmDet4
                    Public Property rt As Double
                    Public Property txval As Double
                    Public Property iamt As Double
                    Public Property camt As Double
                    Public Property samt As Double
                    Public Property csamt As Double
                End Class
            End Class
        End Class

        ''' <summary>
        ''' Shares CdnrClass's layout: ctin and cfs on the holder, notes in nt, items in itms and
        ''' detail in itm_det, each Nothing until assigned. CdnraNt adds ont_num and ont_dt beside
        ''' nt_num and nt_dt.
        ''' </summary>
        Public Class CdnraClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property ctin As String
            Public Property nt As List(Of CdnraNt)
            Public Property cfs As String

            Public Class CdnraNt
                Public Property flag As String
                Public Property ont_num As String
                Public Property chksum As String
                Public Property itms As List(Of CdnraItm)
                Public Property nt_num As String
                Public Property nt_dt As Date
                Public Property p_gst As String
                Public Property inum As String
                Public Property ont_dt As Date
                Public Property idt As Date
                Public Property ntty As String
                Public Property rchrg As String
                Public Property inv_typ As String
                Public Property d_flag As String
                Public Property val As Double
                Public Property diff_percent As Double
                Public Property cflag As String
                Public Property opd As String
                Public Property updby As String
                Public Property pos As String

                Public Class CdnraItm
                    Public Property num As Integer

                    Public Property itm_det As CdnraItmDet

                    ''' <summary>
                    ''' CdnraItmDet declares txval before rt; declaration order does not change how
                    ''' the properties are read or set by name.
                    ''' </summary>
                    Public Class CdnraItmDet
                        Public Property txval As Double
                        Public Property rt As Double
                        Public Property iamt As Double
                        Public Property camt As Double
                        Public Property samt As Double
                        Public Property csamt As Double

                    End Class
                End Class
            End Class
        End Class


        Public Class CdnrClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property ctin As String
            Public Property nt As List(Of NtClass)
            Public Property cfs As String

            ''' <summary>
            ''' NtClass carries the note's own number and date (nt_num, nt_dt) and also the invoice
            ''' fields inum and idt, with irn and irngendate besides; every date here is Date-typed.
            ''' </summary>
            Public Class NtClass
                Public Property chksum As String
                Public Property p_gst As String
                Public Property nt_dt As Date
                Public Property nt_num As String
                Public Property ntty As String
                Public Property itms As List(Of Itm3)
                Public Property flag As String
                Public Property pos As String
                Public Property rchrg As String
                Public Property inv_typ As String
                Public Property d_flag As String
                Public Property etin As String
                Public Property val As Double
                Public Property diff_percent As Double
                Public Property cflag As String
                Public Property opd As String
                Public Property srctyp As String
                Public Property irn As String
                Public Property irngendate As Date
                Public Property updby As String
                Public Property inum As String
                Public Property idt As Date

                Public Class Itm3
                    Public Property num As Integer
                    Public Property itm_det As ItmDet3

                    Public Class ItmDet3
                        Public Property txval As Double
                        Public Property rt As Double
                        Public Property iamt As Double
                        Public Property camt As Double
                        Public Property samt As Double
                        Public Property csamt As Double
                    End Class
                End Class

            End Class
        End Class

        ''' <summary>
        ''' TxpdaClass, TxpdClass, AtaClass and AtClass share one item shape (rt, ad_amt and four
        ''' amount fields), but each declares its own item class. An item of one type therefore
        ''' cannot be added to another's list without copying field by field. Only the amended forms
        ''' carry omon.
        ''' </summary>
        Public Class TxpdaClass
            Public Property error_msg As String
            Public Property diff_percent As Double
            Public Property sply_ty As String
            Public Property pos As String
            Public Property itms As List(Of TxpdaItm)
            Public Property error_cd As String
            Public Property chksum As String
            Public Property flag As String
            Public Property omon As String

            Public Class TxpdaItm
                Public Property rt As Double
                Public Property ad_amt As Double
                Public Property iamt As Double
                Public Property camt As Double
                Public Property samt As Double
                Public Property csamt As Double
            End Class

        End Class

        Public Class TxpdClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property chksum As String
            Public Property flag As String
            Public Property pos As String
            Public Property sply_ty As String
            Public Property diff_percent As Double
            Public Property itms As List(Of Itm5)

            Public Class Itm5
                Public Property rt As Double
                Public Property ad_amt As Double
                Public Property iamt As Double
                Public Property camt As Double
                Public Property samt As Double
                Public Property csamt As Double
            End Class
        End Class

        ''' <summary>
        ''' A single object on Gstr1Json rather than a list; its rows live in data, which is Nothing
        ''' until assigned.
        ''' </summary>
        Public Class HsnClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property flag As String
            Public Property data As List(Of DataClass)

            ''' <summary>
            ''' Each DataClass row holds its own num and fp alongside the amounts, qty and uqc;
            ''' IsValidUQC in GstReturnValidator accepts the codes a uqc value could be checked
            ''' against.
            ''' </summary>
            Public Class DataClass
                Public Property hsn_sc As String
                Public Property samt As Double
                Public Property camt As Double
                Public Property iamt As Double
                Public Property txval As Double
                ''' <summary>
                ''' The brackets around val and desc only escape the identifiers; the property names
                ''' are still val and desc.
                ''' </summary>
                Public Property [val] As Double
                Public Property qty As Double
                Public Property uqc As String
                Public Property [desc] As String
                Public Property rt As Double
                Public Property num As Integer
                Public Property fp As String
                Public Property csamt As Double
            End Class
        End Class

        Public Class AtaClass
            Public Property error_msg As String
            Public Property diff_percent As Double
            Public Property sply_ty As String
            Public Property pos As String
            Public Property itms As List(Of AtaItm)
            Public Property error_cd As String
            Public Property chksum As String
            Public Property flag As String
            Public Property omon As String

            Public Class AtaItm
                Public Property rt As Double
                Public Property ad_amt As Double
                Public Property iamt As Double
                Public Property camt As Double
                Public Property samt As Double
                Public Property csamt As Double
            End Class
        End Class

        ''' <summary>
        ''' Stored flat like CdnurClass, with ont_num and ont_dt added. Its detail class
        ''' CnduraItmDet has no camt or samt, so only rt, txval, iamt and csamt can be recorded per
        ''' item.
        ''' </summary>
        Public Class CdnuraClass
            Public Property error_cd As String
            Public Property typ As String
            Public Property flag As String
            Public Property chksum As String
            Public Property itms As List(Of CdnuraItm)
            Public Property error_msg As String
            Public Property ont_dt As Date
            Public Property nt_num As String
            Public Property ntty As String
            Public Property ont_num As String
            Public Property p_gst As String
            Public Property inum As String
            Public Property idt As Date
            Public Property pos As String
            Public Property d_flag As String
            Public Property val As Double
            Public Property diff_percent As Double
            Public Property nt_dt As Date

            Public Class CdnuraItm
                Public Property num As Integer
                Public Property itm_det As CnduraItmDet

                Public Class CnduraItmDet
                    Public Property rt As Double
                    Public Property txval As Double
                    Public Property iamt As Double
                    Public Property csamt As Double
                End Class
            End Class
        End Class


        Public Class AtClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property chksum As String
            Public Property flag As String
            Public Property pos As String
            Public Property sply_ty As String
            Public Property diff_percent As Double
            Public Property itms As List(Of Itm6)

            Public Class Itm6
                Public Property rt As Double
                Public Property ad_amt As Double
                Public Property iamt As Double
                Public Property camt As Double
                Public Property samt As Double
                Public Property csamt As Double
            End Class
        End Class

        ''' <summary>
        ''' Export invoices are grouped by exp_typ. Each Inv3 keeps its items directly in itms as
        ''' Itm4, with no num or itm_det wrapper as the invoice classes above have. sbdt is a Date,
        ''' while sbnum and sbpcode are strings.
        ''' </summary>
        Public Class ExpClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property exp_typ As String
            Public Property inv As List(Of Inv3)

            Public Class Inv3
                Public Property chksum As String
                Public Property irngendate As Date
                Public Property irn As String
                Public Property srctyp As String
                Public Property diff_percent As Double
                Public Property sbdt As Date
                Public Property sbnum As String
                Public Property sbpcode As String
                Public Property val As Double
                Public Property idt As Date
                Public Property inum As String
                Public Property flag As String
                Public Property itms As List(Of Itm4)

                Public Class Itm4
                    Public Property txval As Double
                    Public Property rt As Double
                    Public Property iamt As Double
                    Public Property csamt As Double
                End Class
            End Class
        End Class

        ''' <summary>
        ''' Each Inv4 is three Double amounts labelled by sply_ty, with no rate or item level below
        ''' it.
        ''' </summary>
        Public Class NilClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property chksum As String
            Public Property flag As String
            Public Property inv As List(Of Inv4)

            Public Class Inv4
                Public Property nil_amt As Double
                Public Property expt_amt As Double
                Public Property ngsup_amt As Double
                Public Property sply_ty As String
            End Class
        End Class

        ''' <summary>
        ''' Matches ExpClass with oinum and oidt added, but ExpaInv lacks the irn, irngendate and
        ''' srctyp fields that Inv3 carries, so those values are lost when copying an Inv3 into one.
        ''' </summary>
        Public Class ExpaClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property exp_typ As String
            Public Property inv As List(Of ExpaInv)

            Public Class ExpaInv
                Public Property chksum As String
                Public Property diff_percent As Double
                Public Property sbdt As Date
                Public Property sbnum As String
                Public Property sbpcode As String
                Public Property val As Double
                Public Property idt As Date
                Public Property inum As String
                Public Property oidt As Date
                Public Property oinum As String
                Public Property flag As String
                Public Property itms As List(Of ExpaItm)

                Public Class ExpaItm
                    Public Property txval As Double
                    Public Property rt As Double
                    Public Property iamt As Double
                    Public Property csamt As Double
                End Class
            End Class
        End Class
        ''' <summary>
        ''' Three levels: the holder, doc_det entries each with a doc_num and doc_typ, and the docs
        ''' ranges under them. Nothing in DocClass ties net_issue to totnum and cancel, so whatever
        ''' fills these objects has to keep them consistent.
        ''' </summary>
        Public Class DocIssueClass
            Public Property error_msg As String
            Public Property error_cd As String
            Public Property flag As String
            Public Property chksum As String
            Public Property doc_det As List(Of Doc_DetClass)

            Public Class Doc_DetClass
                Public Property doc_num As Integer
                Public Property doc_typ As String
                Public Property docs As List(Of DocClass)

                Public Class DocClass
                    Public Property num As Integer
                    Public Property from As String
                    ''' <summary>
                    ''' [to] must stay bracketed because To is a reserved word in Visual Basic. The
                    ''' brackets are not part of the name, and from needs none.
                    ''' </summary>
                    Public Property [to] As String
                    Public Property totnum As Integer
                    Public Property cancel As Integer
                    Public Property net_issue As Integer
                End Class
            End Class
        End Class
    End Class


    ''' <summary>
    ''' Kept apart from Gstr1Json and shares no types with it; moving data between the two means
    ''' copying each field by hand.
    ''' </summary>
    Public Class MyGstR1Class

        ''' <summary>
        ''' Every member is initialised to String.Empty or 0, so a new instance never holds Nothing
        ''' and can be read without null checks.
        ''' </summary>
        Public Class MyB2BcsClass
            Public Property Type As String = String.Empty
            Public Property PleaseOfSupply As String = String.Empty
            ''' <summary>
            ''' TaxRate is text while GstRate is a Double. Nothing here keeps them in step, so code
            ''' that sets one must also set the other if both are read later.
            ''' </summary>
            Public Property TaxRate As String = String.Empty
            Public Property GstRate As Double = 0
            Public Property TaxableValue As Double = 0
            Public Property CessAmount As Double = 0
            Public Property Ecomtin As String = String.Empty
        End Class

    End Class

End Class

''' <summary>
''' Stateless checks; the only shared data is ValidUQCs, which is created once when the module is
''' first used and is not changed anywhere in this module.
''' </summary>
Module GstReturnValidator

    ''' <summary>
    ''' A HashSet built with the default comparer matches case-sensitively, and every entry is
    ''' upper-case, which is why IsValidUQC upper-cases its input before the lookup. ReadOnly fixes
    ''' only the reference, so calling Add or Remove on this set would still change it for every
    ''' caller.
    ''' </summary>
    Public ReadOnly ValidUQCs As New HashSet(Of String)({
        "BAG", "BAL", "BDL", "BKL", "BOU", "BOX", "BTL", "BUN", "CAN", "CBM", "CCM", "CMS", "CTN", "DOZ", "DRM", "GGK", "GMS", "GRS",
        "GYD", "KGS", "KLR", "KME", "LTR", "MLT", "MTR", "MTS", "NOS", "PAC", "PCS", "PRS", "QTL", "ROL", "SET", "SQF", "SQM", "SQY",
        "TBS", "TGM", "THD", "TON", "TUB", "UGS", "UNT", "YDS", "OTH", "NA"
    })

    ''' <summary>
    ''' Returns True only for a two-character, all-digit code whose value is 1 to 38, 96 or 97. For
    ''' example, "07" gives 7 and passes, "7" fails the pattern, "00" gives 0 and fails, "39" fails,
    ''' and "97" passes. No trimming is done, so " 07" is rejected by the pattern.
    ''' </summary>
    Public Function IsValidPOS(pos As String) As Boolean
        ' Returning early here keeps Nothing away from Regex.IsMatch, which throws on a null
        ' input.
        If String.IsNullOrWhiteSpace(pos) Then Return False

        ' Must be exactly 2 digits (e.g. "07", "33")
        If Not System.Text.RegularExpressions.Regex.IsMatch(pos, "^[0-9]{2}$") Then
            Return False
        End If

        ' Integer.Parse cannot fail here because the pattern has already required two digits,
        ' which limits the value to 0 to 99 before the range test.
        Dim intPos As Integer = Integer.Parse(pos)

        ' Valid GST state codes: 01 to 38, plus 96 and 97
        Return (intPos >= 1 And intPos <= 38) Or intPos = 96 Or intPos = 97
    End Function

    ''' <summary>
    ''' Returns True when the trimmed, upper-cased code is an entry of ValidUQCs. For example, " kgs
    ''' " becomes "KGS" and passes, while "KG" matches no entry and fails.
    ''' </summary>
    Public Function IsValidUQC(uqc As String) As Boolean
        ' Without this check, Nothing would reach uqc.Trim() on the next line and throw a
        ' NullReferenceException; whitespace-only input is also rejected here rather than trimmed
        ' to an empty string.
        If String.IsNullOrWhiteSpace(uqc) Then Return False
        ' Trim must run before ToUpper and the lookup, because set entries contain no spaces and a
        ' padded code would never match.
        Return ValidUQCs.Contains(uqc.Trim().ToUpper())
    End Function


End Module
