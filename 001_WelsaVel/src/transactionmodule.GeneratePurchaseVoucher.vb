' Builds one account voucher line from a source voucher row. Identifiers, audit fields, remarks
' and order number are copied from the row, and debit or credit is set from the amount by side.
' The caller's entry counter is passed ByRef and advanced on each call, so successive calls give
' consecutive entry numbers.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports MaterialSkin
Imports System.Web.UI.WebControls
Imports WelsaVel.AI
Imports CyvaVio.WavesRestClass.WhapiClient
Imports WelsaVel.RestApiClass.HufWaheVMK
Imports WelsaVel.JsonClasses.IrisJson
Imports WavesWhatsApp
Imports System.Data.OleDb
Imports WavesWhatsApp.WhatsAppClass
Partial Module transactionmodule

    Private Function GeneratePurchaseVoucher(dr_Mdis As DataRow, pCode As String, cd As String, amount As Double, pcode1 As String, ByRef eIndex As Double, vchBook As String, vchType As String, Optional icode As Double = 0, Optional iqty As Double = 0, Optional irate As Double = 0, Optional payDate As Date? = Nothing, Optional TempLedgerPcode1 As String = "") As AccountVoucherClass
        Dim temp_data As New AccountVoucherClass()
        ' The counter is raised before use, so a caller starting at 0 gets 1 on the first line and
        ' its own variable also becomes 1.
        eIndex = eIndex + 1
        temp_data.Unid = dr_Mdis("unid").ToString
        temp_data.Voucher = Convert.ToDouble(dr_Mdis("voucher"))
        temp_data.Pcode = pCode
        ' A supplied payDate replaces the row's Date.
        temp_data.E_date = If(payDate.HasValue, payDate.Value, Convert.ToDateTime(dr_Mdis("Date")))
        temp_data.Cd = cd
        ' Only an exact "Dr" or "Cr" sets an amount; any other cd leaves both debit and credit at
        ' 0. The sign is dropped after rounding, so -150.456 with Setting.Deci of 2 gives 150.46.
        temp_data.Debit = If(cd = "Dr", Math.Abs(Math.Round(amount, Setting.Deci)), 0)
        temp_data.Credit = If(cd = "Cr", Math.Abs(Math.Round(amount, Setting.Deci)), 0)
        temp_data.Pcode1 = pcode1
        temp_data.TempLedgerPCode1 = TempLedgerPcode1
        temp_data.Ceby = dr_Mdis("ceby").ToString
        temp_data.Cdt = dr_Mdis("cedt").ToString
        temp_data.Cmby = dr_Mdis("cmby").ToString
        temp_data.Mdt = dr_Mdis("cmdt").ToString
        temp_data.E_no = (eIndex)
        ' E_no and Eno always hold the same counter value.
        temp_data.Eno = (eIndex)
        temp_data.Book = vchBook
        temp_data.Type = vchType
        temp_data.Remark = dr_Mdis("vcn").ToString
        temp_data.Remark1 = ""
        temp_data.Syncs = "N"
        temp_data.Gene1 = dr_Mdis("gene1").ToString
        temp_data.Ccode = dr_Mdis("ccode").ToString
        temp_data.Icode = icode
        temp_data.Iqty = iqty
        temp_data.Irate = irate
        temp_data.No5 = 0
        temp_data.Ordno = dr_Mdis("orn").ToString
        Return temp_data
    End Function

End Module
