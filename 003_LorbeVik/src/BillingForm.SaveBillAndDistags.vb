' Turns the billing form's detail rows into transaction objects and drives saving a bill, with a
' small generator of random 16-character names. SaveBill sets ConType, runs
' Update_mainbillfile_New on a worker thread and awaits its Boolean result. On success it either
' prints or shows the OK/Cancel panel, appends MyDtMdis and MyDtDisDGV rows into the shared
' MainModule print tables, then calls Resume_Bill. PrepareDistags reads MyDtDisDGV in misc1 order
' and stamps myUniqueId back onto each row it reads. UniqueRandomString only guarantees uniqueness
' among values produced by the same instance.
Option Infer On
Imports System.Collections.Generic
Imports System.Linq
Imports System.Net.Http
Imports System.Threading.Tasks
Imports System.Data.SqlClient
Imports System.Text
Imports CaldaTro.DataSavingClass
Imports CaldaTro.WavesDataAccessClass
Imports Newtonsoft.Json
Imports CaldaTro.CrossProject
Imports CaldaTro
Imports System.Web
Partial Public Class BillingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps every value it has returned, so a repeat is only avoided within one instance; the
    ''' Random is shared by all instances.
    ''' </summary>
    Public Class UniqueRandomString
        ''' <summary>
        ''' Each entry is a builder created by one Generate call and never touched again, so its
        ''' text stays as returned.
        ''' </summary>
        Private allocated As List(Of StringBuilder)
        Private Shared ReadOnly sharedRnd As New Random()

        Public Sub New()
            allocated = New List(Of StringBuilder)
        End Sub

        Public Function Generate() As String
            Dim CharList As String = _
                "ABCDEFGHIJKLMNOPQRSTUVWXYZ" & "0123456789" & "abcdefghijklmnopqrstuvwxyz"
            Dim rnd_base As Random = sharedRnd
            Dim unique_name As New StringBuilder()
            Dim rndSeed As Integer
            Dim charPos As Integer
            Do
                ' Clearing on each retry keeps the result at exactly 16 characters; without it a
                ' collision would make the next attempt 32 characters long.
                unique_name.Clear()
                For i = 1 To 16
                    ' The upper bound of Next is exclusive, so positions run 0 to 61 over the 62
                    ' characters; for example 26 picks "0" and 61 picks "z".
                    rndSeed = rnd_base.Next(0, CharList.Length)
                    charPos = rndSeed
                    unique_name.Append(CharList.Substring(charPos, 1))

                Next i
            Loop While allocated.Any(Function(b) b.ToString() = unique_name.ToString())
            ' Recorded only after the loop, so the list holds only values that were actually
            ' returned.
            allocated.Add(unique_name)

            Return unique_name.ToString
        End Function
    End Class

    Private Async Function SaveBill() As Task
        ' ConType is only changed in online mode: no network gives "offline", otherwise "server".
        ' Other modes keep whatever ConType already holds.
        If ServerDType = "online" Then
            If My.Computer.Network.IsAvailable = False Then
                ConType = "offline"
            Else
                ConType = "server"
            End If
        End If
        BillSaveStatus = False
        ' The save runs off the UI thread; Await resumes on the form's thread, so the control
        ' changes below are safe to make there.
        BillSaveStatus = Await Task.Run(Function() Update_mainbillfile_New())
        If BillSaveStatus = False Then
            MsgBox("Bill Not Save, Please try again")
        Else
            ' Printing happens only for users allowed to print. Resume_Bill still runs for
            ' everyone after a good save.
            If pwd_UserPrintBill = "Y" Then
                ' In ask mode nothing is printed yet; the OK/Cancel panel is shown with
                ' OkCancle_Task set to "print" and focus on Cancel.
                If PowerModule.pwd_PrintAskInERPBilling = "Y" Then
                    PanelPayments.Visible = False
                    Label16.Text = "Print"
                    PanelProgress.Visible = False
                    OkCancle_Task = "print"
                    PanelOkCancel.Visible = True
                    Cancle_Button.Focus()
                Else
                    PrintTransaction("")
                End If
                ''''''''' Add imported row into printout dt
                If MainModule.DtPrintMdis.Columns.Count = 0 Then
                    MainModule.DtPrintMdis = MyDtMdis.Clone
                    MainModule.DtPrintDis = MyDtDisDGV.Clone
                End If
                If BillSaveStatus = True Then
                    ' Rows are appended, never replaced, so the shared print tables collect the
                    ' rows of every bill printed in the session.
                    For Each rr As DataRow In MyDtMdis.Rows
                        MainModule.DtPrintMdis.ImportRow(rr)
                    Next
                    For Each rr As DataRow In MyDtDisDGV.Rows
                        MainModule.DtPrintDis.ImportRow(rr)
                    Next
                End If
            End If
            Resume_Bill()
        End If
        ' Runs on both outcomes, so after a failed save the payment panel can be used again for a
        ' retry.
        PanelProgress.Visible = False
        PanelPayments.Enabled = True
    End Function
    Private Function PrepareDistags() As List(Of TransactionDataClasses.DisTransactionClass)
        Dim _list As New List(Of TransactionDataClasses.DisTransactionClass)
        ' Renumbers rows one after another whatever their stored values are. For example, stored
        ' misc1 values 2, 5, 9 become 1, 2, 3.
        Dim misc1 As Integer = 1
        ' With stp_DeletedItems other than "Y" the filter reads "misc1>=1 and mfritem<>'DELETE'",
        ' so rows marked DELETE are left out; with "Y" they are kept. Rows with misc1 below 1 are
        ' always skipped, and results come back sorted by misc1.
        Dim flr() As DataRow = MyDtDisDGV.Select("misc1>=1" & IIf(stp_DeletedItems = "Y", "", " and mfritem<>'DELETE'"), "misc1")
        For Each r As DataRow In flr
            Dim disx As New TransactionDataClasses.DisTransactionClass
            With disx
                ''''In det save all detail 
                .Unid = myUniqueId
                ' Also writes the id into the grid's own row, so MyDtDisDGV changes as a side
                ' effect of preparing the list.
                r("unid") = myUniqueId
                ' Appending String.Empty turns a DBNull cell into "" before Trim or Val; Val("")
                ' gives 0 and Val("12abc") gives 12.
                .Flg = Trim(r("flg") & String.Empty)
                .Flag = Trim(r("flag") & String.Empty)
                .Vcn = Trim(MyTranNo)
                ' The Date cell must convert to a date; the result is text in dd-MM-yyyy form,
                ' e.g. 5 March becomes "05-03-yyyy" with the year filled in.
                .Date = Format(Convert.ToDateTime(r("Date")), "dd-MM-yyyy")
                .Voucher = MyVoucherNo
                .Codep = Trim(MyPartyCode)
                .Code = Val(r("code"))
                .Pack = Val(r("pack") & String.Empty)
                With .Quantity
                    .Qty = Val(r("qty") & String.Empty)
                    .Free = Val(r("free") & String.Empty)
                    .WtQty = Val(r("wtQty") & String.Empty)
                    .HtQty = Val(r("htQty") & String.Empty)
                    .LnQty = Val(r("lnQty") & String.Empty)
                    .PcsQty = Val(r("pcsQty") & String.Empty)
                    .QtyOnUnit = Trim(r("qtyOnUnit") & String.Empty)
                End With
                .Sed = Val(r("sed") & String.Empty)
                .Mrp = Val(r("mrp") & String.Empty)
                .Rate = Val(r("Rate") & String.Empty)
                .Sfrate = Val(r("sfRate") & String.Empty)
                .Lprate = Val(r("lpRate") & String.Empty)
                With .Discount
                    .Disc1 = Val(r("disc1") & String.Empty)
                    .Discamo1 = Val(r("discamo1") & String.Empty)
                    .Disc2 = Val(r("disc2") & String.Empty)
                    .Discamo2 = Val(r("discamo2") & String.Empty)
                    .Svdis = Val(r("svdis") & String.Empty)
                    .Svdis1 = Val(r("svdis1") & String.Empty)
                    .VdisT1 = Trim(r("vdisT1") & String.Empty)
                    .VdisT2 = Trim(r("vdisT2") & String.Empty)
                    .Vdisamo = Val(r("vdisamo") & String.Empty)
                    .Addis = Val(r("addis") & String.Empty)
                    .Bddis = Val(r("bddis") & String.Empty)
                    .Addisamo = Val(r("addisamo") & String.Empty)
                    .Bddisamo = Val(r("bddisamo") & String.Empty)
                    .Abcsamo = Val(r("abcsamo") & String.Empty)
                End With
                .Othexp = Trim(r("othexp") & String.Empty)
                .Batch = Trim(r("batch") & String.Empty)
                ' Expiry, manufacture and the cdate column are optional; a missing or non-date
                ' value is stored as an empty string instead of raising an error.
                If IsDate(r("exp")) Then
                    .Exp = Format(Convert.ToDateTime(r("exp")), "dd-MM-yyyy")
                Else
                    .Exp = String.Empty
                End If
                If IsDate(r("mfd")) Then
                    .Mfd = Format(Convert.ToDateTime(r("mfd")), "dd-MM-yyyy")
                Else
                    .Mfd = String.Empty
                End If
                .Mfrmisc1 = Trim(r("mfrmisc1") & String.Empty)
                With .Taxes
                    .Ssta = Val(r("ssta") & String.Empty)
                    .Tax = Trim(r("tax") & String.Empty)
                    .Sstaamo = Val(r("sstaamo") & String.Empty)
                    .Igstp = Val(r("igstp") & String.Empty)
                    .Igstt = Val(r("igstt") & String.Empty)
                    .Sgstp = Val(r("sgstp") & String.Empty)
                    .Sgstt = Val(r("sgstt") & String.Empty)
                    .Cgstp = Val(r("cgstp") & String.Empty)
                    .Cgstt = Val(r("cgstt") & String.Empty)
                    .Lbtp = Val(r("lbtp") & String.Empty)
                    .Lbta = Val(r("lbta") & String.Empty)
                End With
                .Rate_qty = Val(r("rate_qty") & String.Empty)
                .Rate_qty_dis = Val(r("rate_qty_dis") & String.Empty)
                .Amount = Val(r("amount") & String.Empty)
                .Ammmount = Val(r("ammmount") & String.Empty)
                ' Uses the running counter, not the row's own misc1, so the saved lines are
                ' numbered without gaps.
                .Misc1 = misc1
                .Misc2 = Trim(r("misc2") & String.Empty)
                .Misc3 = Trim(r("misc3") & String.Empty)
                .Mfritem = Trim(r("mfritem") & String.Empty)
                .Godwon = Trim(r("godwon") & String.Empty)
                .Clmamt = Val(r("clmamt") & String.Empty)
                .Clmqty = Val(r("clmqty") & String.Empty)
                .Rem1 = Trim(r("rem1") & String.Empty)
                .Rem2 = Trim(r("rem2") & String.Empty)
                .Rem3 = Trim(r("rem3") & String.Empty)
                .Rem4 = Trim(r("rem4") & String.Empty)
                .Rem5 = Trim(r("rem5") & String.Empty)
                .Rem6 = Trim(r("rem6") & String.Empty)
                .Rem7 = Trim(r("rem7") & String.Empty)
                .Rem8 = Trim(r("rem8") & String.Empty)
                .Sph = Trim(r("sph") & String.Empty)
                .Cyl = Trim(r("cyl") & String.Empty)
                .Axis = Trim(r("axis") & String.Empty)
                .Addd = Trim(r("addd") & String.Empty)
                With .ExciseDuty
                    .Bedyn = Trim(r("bedyn") & String.Empty)
                    .Bedonp = Val(r("bedonp") & String.Empty)
                    .Assval = Val(r("assval") & String.Empty)
                    .Bedp = Val(r("bedp") & String.Empty)
                    .Beda = Val(r("beda") & String.Empty)
                    .Ecessp = Val(r("ecessp") & String.Empty)
                    .Ecessa = Val(r("ecessa") & String.Empty)
                    .Hecessp = Val(r("hecessp") & String.Empty)
                    .Hecessa = Val(r("hecessa") & String.Empty)
                    .Exiamo = Val(r("exiamo") & String.Empty)
                End With
                .Mr = Trim(r("mr") & String.Empty)
                .Area = Trim(r("area") & String.Empty)
                .Rout = Trim(r("rout") & String.Empty)
                If IsDate(r("CDate")) Then
                    .Cdate = Format(Convert.ToDateTime(r("cdate")), "dd-MM-yyyy")
                Else
                    .Cdate = String.Empty
                End If
                .Challan = Trim(r("challan") & String.Empty)
                .Uncheck = Trim(r("uncheck") & String.Empty)
                .Ssex = Val(r("ssex") & String.Empty)
                .Nera = Trim(r("nera") & String.Empty)
                .Misc5 = Trim(r("misc5") & String.Empty)
                ' These three values come from the form, not the row, so every line of the bill
                ' gets the same type, card number and flag.
                .Mtype = MyMdisType
                .Cardno = WeldaLioCardNo
                .Isbachat = isWeldaLioInvoice
            End With
            _list.Add(disx)
            ' Advanced only after a row is added, keeping Misc1 equal to the line's 1-based
            ' position in the returned list.
            misc1 += 1
        Next
        Return _list
    End Function

End Class
