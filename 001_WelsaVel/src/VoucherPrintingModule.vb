' Builds a PrintDocument for a voucher, receipt or advice by reading a layout format and the
' voucher's rows from an OleDb database. The format comes from the mdoc table, either by name and
' print type or as the default for a serial number. Its type and name then select every layout row
' of that format into fdt. The voucher rows, joined to their ledger details, go into myDtVch, and
' the page count is taken from them. For laser output the document gets printer, paper and
' orientation settings and the page handler that matches printWhat, while a DMP format is routed
' to the design routines instead.
Imports System.Reflection
Imports Google.Apis.Gmail.v1.Data
Imports System.Drawing.Printing
Imports System.Linq
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports System.Net.NetworkInformation
Imports System.Web
Imports System.Collections.Generic
Imports WelsaVel.VoucherPrintingModule

Partial Module VoucherPrintingModule

    ''' <summary>
    ''' Voucher rows joined to their ledger record, ordered by entry number, filled afresh on each
    ''' format_VoucherAll call.
    ''' </summary>
    Dim myDtVch As DataTable
    Dim x1, y1, x2, y2, LineSize, R, G, B As Short
    Dim picBack As Integer
    Dim linebreak As Integer = 1
    Dim myVoucher As Double
    Friend WithEvents ppc As New PreviewPrintController

    Private isCancel As String
    Dim tranType As String
    Dim have_Returns As Boolean = False
    Dim rateaXqty As Double = 0
    Dim mrpXqty As Double = 0
    Dim mrpXqtyfree As Double = 0
    Dim varAlign As String
    Dim word As String = String.Empty
    Dim variAble As New Dictionary(Of String, String)

    Public Function format_VoucherAll(ByVal sn As Integer, ByVal myBill As String, ByVal myvch As String, ByVal MyUnid As String, ByVal prnCopyNo As Integer, challan As Boolean, Optional format As String = "", Optional printWhat As String = "", Optional dType As String = "") As PrintDocument
        Dim ourcon As New OleDb.OleDbConnection
        Try
            ' A fresh document on every call means the PrintPage handler added below is the only
            ' one attached, so pages are not printed twice by handlers left from earlier calls.
            laserPrintDocument = New System.Drawing.Printing.PrintDocument()

            ourcon.ConnectionString = connectionString
            ourcon.Open()
            printCopiesNo = prnCopyNo
            Dim sQuery As String = String.Empty

            ' A named format is looked up by its print type. If printWhat is none of the three
            ' handled values, sQuery stays empty, Fill throws, and the outer catch shows its
            ' message.
            If format.Length > 0 Then
                If printWhat = "receipt" Then
                    ' Single quotes in the name are doubled so it stays inside the SQL string
                    ' literal.
                    sQuery = "select * from mdoc where frmname='" & Replace(format.Trim(), "'", "''") & "' and sno=1 AND frmtype='RECEIPT FORMAT'"
                ElseIf printWhat = "voucher" Then
                    sQuery = "select * from mdoc where frmname='" & Replace(format.Trim(), "'", "''") & "' and sno=1 AND frmtype='VOUCHER FORMAT'"
                ElseIf printWhat = "advise" Then
                    sQuery = "select * from mdoc where frmname='" & Replace(format.Trim(), "'", "''") & "' and sno=1 AND frmtype='ADVISE FORMAT'"
                End If
            Else
                ' Without a name, the default format row is picked by its serial number, and its
                ' type is then read from misc2 rather than frmtype.
                sQuery = "select * from mdoc where frmtype='DEFAULT' and sno = " & sn & " order by sno"
            End If

            Dim da As New OleDb.OleDbDataAdapter(sQuery, ourcon)
            Dim ds As New DataSet
            da.Fill(ds, "mdoc")
            If ds.Tables("mdoc").Rows.Count > 0 Then
                If format.Length > 0 Then
                    fType = ds.Tables("mdoc").Rows(0)("frmtype").ToString
                Else
                    fType = ds.Tables("mdoc").Rows(0)("misc2").ToString
                End If

                fName = ds.Tables("mdoc").Rows(0)("frmname").ToString
                formatHead = ds.Tables("mdoc").Rows(0)("frmhead").ToString
                FormatName = fName
                formatTyp = fType

                Dim newType As String = Trim(formatTyp)
                Dim newName As String = Trim(FormatName)
                ' Runs before any ftp_ setting below is read, using the trimmed type and name.
                load_fromat_Setups(newType, newName, 0)


                ' The voucher number is rendered with the invariant culture so the SQL text always
                ' uses a dot as the decimal separator.
                Bquery = "select v.*,l.scode,l.lname,l.city,l.[add],l.add1,l.add2,l.city,l.sthed,l.stno,l.csthed,l.cstno,l.dlhed,l.dlno,l.office,l.phone,l.mobile,l.email,l.web,l.area as larea,l.rout as lrout,l.balance,l.baltype,l.confir from vouchers as v,ledgername as l where v.voucher=" & CDbl(myvch).ToString(System.Globalization.CultureInfo.InvariantCulture) & " AND l.id=v.pcode "
                If MyUnid.Length > 0 Then
                    Bquery = Bquery & " and v.unid='" & Replace(MyUnid, "'", "''") & "' "
                End If
                Bquery = Bquery & " order by v.e_no"

                Bda = New OleDbDataAdapter(Bquery, ourcon)
                myDtVch = New DataTable
                Bda.Fill(myDtVch)

                ' All rows of the chosen format, in sno order, not just the sno=1 header row read
                ' above.
                sQuery = "select * from mdoc where frmtype='" & Replace(Trim(fType), "'", "''") & "' and frmname='" & Replace(Trim(fName), "'", "''") & "' order by sno"
                Bda = New OleDbDataAdapter(sQuery, ourcon)
                fdt = New DataTable
                Bda.Fill(fdt)

                If printWhat = "voucher" Then
                    totalItemsInBill = myDtVch.Rows.Count
                Else
                    totalItemsInBill = 1 ' In case of receipt and Advise there is no need  to count items of bill
                End If

                ' With no item-line limit, the item count itself is taken as the page count.
                If ftp_itemLine = 0 Then
                    noOfPage = totalItemsInBill
                Else
                    noOfPage = totalItemsInBill / ftp_itemLine
                End If

                ' Adds a page when the computed pages cannot hold every voucher row. For example,
                ' 20 rows at 10 lines gives 2 pages and 20 is not less than 20, so no page is
                ' added.
                If ftp_itemLine > 0 AndAlso noOfPage * ftp_itemLine < myDtVch.Rows.Count Then noOfPage = noOfPage + 1

                ' DMP formats are handed to the design routines, and the returned document then
                ' has no PrintPage handler attached.
                If ftp_Dmp = "Y" Then
                    formatHead = "D.M.P."
                    If printWhat = "receipt" Then
                        designReceipt_DMPformat(myVoucher, myBill)
                    Else
                        designVoucher_DMPformat(myVoucher, myBill)
                    End If
                Else
                    PrintPriviewForm.totalPage = noOfPage
                    PageNo = 1
                    rowno = 0
                    ' Errors while applying printer, A4 paper or orientation are ignored, so the
                    ' document keeps its default settings.
                    Try
                        laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                        If ftp_PageSize = "A4" Then
                            UseA4Paper(laserPrintDocument)
                        End If
                        If ftp_PageOrt = "LANDSCAPE" Then
                            laserPrintDocument.DefaultPageSettings.Landscape = True
                        Else
                            laserPrintDocument.DefaultPageSettings.Landscape = False
                        End If

                    Catch ex As Exception

                    End Try

                    If printWhat = "receipt" Then
                        _get_Variables_value_Receipt_Voucher()
                        noOfPage = 1 ' As of now only 1 page is fixed for receipt 
                        AddHandler laserPrintDocument.PrintPage, AddressOf Print_ReceiptPage
                    ElseIf printWhat = "voucher" Then
                        If ftp_HsnWiseSummary = "YES" Then
                            ' rowno is set to 1 before GST_TABLE_Message runs, instead of the 0
                            ' set just above.
                            rowno = 1
                            GST_TABLE_Message(myvch, "")
                        End If
                        AddHandler laserPrintDocument.PrintPage, AddressOf Print_VoucherPage
                    ElseIf printWhat = "advise" Then
                        AddHandler laserPrintDocument.PrintPage, AddressOf Print_AdvisePage
                    End If

                    ' The printer name is assigned again after this lookup so that any value it
                    ' leaves in ftp_PrinterName takes effect.
                    Get_Printer_Setting_Name(ftp_PrinterPort)
                    Try
                        laserPrintDocument.PrinterSettings.PrinterName = ftp_PrinterName
                    Catch ex As Exception
                    End Try

                    laserPrintDocument.DocumentName = "WAVES - NO-" & myBill
                End If

                Return laserPrintDocument

            Else
                ' When no format row matches, the user is told, and the new document is returned
                ' with no handler and no settings.
                MsgBox("Format name not defined at Default Setups, Please do this", MsgBoxStyle.Information)
                Return laserPrintDocument
            End If
        Catch ex As Exception
            MsgBox("Format Not found, Please contact software provider")
        Finally
            ' The connection is closed on every path, including after an error.
            ourcon.Close()
        End Try

        ' Reached only after an exception, returning whatever document was created before it.
        Return laserPrintDocument
    End Function

    ''' <summary>
    ''' Gives the document the printer's own A4 paper size, when the printer lists one.
    ''' </summary>
    Public Sub UseA4Paper(ByVal document As PrintDocument)
        For Each ps As PaperSize In document.PrinterSettings.PaperSizes
            If ps.Kind = PaperKind.A4 Then
                document.DefaultPageSettings.PaperSize = ps
                ' Only the first A4 entry is used. Without one, the paper size is left unchanged.
                Exit For
            End If
        Next
    End Sub

End Module
