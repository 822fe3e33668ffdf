' Holds shared transaction state: customer-display settings, empty-schema tables for the bill
' header (mdis) and bill line (slhssktt) grids, SMS API URL templates, and a routine that posts a
' finished bill to accounts according to its type. DataTable_Mdis and DataTable_Dis rebuild their
' module-level tables on each call, so callers should reload them rather than keep old references.
' Get_SmsApi fills three URL strings from a per-company text file or from built-in defaults.
' Database errors are shown in a message box and not rethrown.
Imports System.Data.OleDb
Imports System.IO
Imports CaldaTro.AccountsModule
Imports CaldaTro.clsBusinessLogic
Imports CaldaTro.MainModule
Imports CaldaTro.UserAuthentication

Partial Module TransactionsModule
    Public CustomerDisplay As Boolean = False
    Public CustomerDisplayItemList As New List(Of CustomerDisplayItemClass)
    Public CustomerDisplayScreen As Integer = 0
    Public MyDisFlag As String
    Public MyDisFlg As String
    ''' <summary>
    ''' Column list for the line-grid query; it sets the order of dtDisDGV's first columns. Date is
    ''' bracketed so the SQL parser reads it as a column name. Names added later in DataTable_Dis
    ''' must not repeat any name here, or Columns.Add throws.
    ''' </summary>
    Public Const DisField_ListString As String = "unid,flg,flag,vcn,[date],voucher,codep,code,pack,ssex,nera,qty,free,wtQty,htQty,lnQty,pcsQty,qtyOnUnit,sed,mrp,rate,lprate,sfrate,disc1,discamo1,disc2,discamo2,vdisT1,svdis,vdisT2,svdis1,vdisamo,othexp,addis,bddis,addisamo,bddisamo,abcsamo,batch,exp,mfd,mfrmisc1,ssta,tax,sstaamo,igstt,igstp,sgstt,sgstp,cgstt,cgstp,lbtp,lbta,rate_qty,rate_qty_dis,amount,ammmount,misc1,misc2,misc3,mfritem,godwon,clmamt,clmqty,rem1,rem2,rem3,rem4,rem5,rem6,rem7,rem8,sph,cyl,axis,addd,bedyn,bedonp,assval,bedp,beda,ecessp,ecessa,hecessp,hecessa,exiamo,mr,area,rout,asm,rsm,misc4,misc5,ceby,cedt,cmby,cmdt,uncheck,challan,cdate,isbachat"
    Public MyMdisType As String = "S"
    Public dtMdis As New DataTable
    Public dtDisDGV As New DataTable
    Public printDtPayModes As New DataTable
    Public PbValue As Double = 0.0
    ''' <summary>
    ''' Only rows with voucher 0 are loaded, so dtMdis mainly carries the mdis columns. A fresh
    ''' DataTable replaces the old one on every call.
    ''' </summary>
    Public Sub DataTable_Mdis()
        Try
            Using con1 As New OleDb.OleDbConnection
                con1.ConnectionString = connectionString
                con1.Open()
                Dim cmd1 As New OleDb.OleDbCommand
                cmd1.Connection = con1
                cmd1.CommandText = "select * from mdis where voucher=0"
                Dim da2 As New OleDb.OleDbDataAdapter(cmd1)
                dtMdis = New DataTable
                da2.Fill(dtMdis)
            End Using


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Sub DataTable_Dis()
        Try

            Using con1 As New OleDb.OleDbConnection
                con1.ConnectionString = connectionString

                con1.Open()

                ' WHERE 1=0 matches no rows, but Fill still creates every listed column with its
                ' database type.
                Dim str1 As String = "select " & DisField_ListString & " from slhssktt WHERE 1=0 "

                Dim da2 As New OleDb.OleDbDataAdapter(str1, con1)
                ' If the fill fails after this line, the error is shown and dtDisDGV stays an
                ' empty table with no columns.
                dtDisDGV = New DataTable
                da2.Fill(dtDisDGV)
            End Using
            ' These columns do not come from slhssktt. They are added after the connection closes,
            ' and each is a String except sfrateqty, which is Double. A second call starts from a
            ' new table, so the names never collide with earlier ones.
            dtDisDGV.Columns.Add("sname")
            dtDisDGV.Columns.Add("categName")
            dtDisDGV.Columns.Add("name")
            dtDisDGV.Columns.Add("billname")
            dtDisDGV.Columns.Add("packing")
            dtDisDGV.Columns.Add("schh")
            dtDisDGV.Columns.Add("narco")
            dtDisDGV.Columns.Add("schh1")
            dtDisDGV.Columns.Add("decimal")
            dtDisDGV.Columns.Add("sfrateqty", GetType(Double))
            dtDisDGV.Columns.Add("unit")
            dtDisDGV.Columns.Add("unit2")
            dtDisDGV.Columns.Add("rackno")
            dtDisDGV.Columns.Add("secondName")
            dtDisDGV.Columns.Add("sec1")
            dtDisDGV.Columns.Add("sec2")
            dtDisDGV.Columns.Add("sec3")
            dtDisDGV.Columns.Add("sec4")
            dtDisDGV.Columns.Add("sec5")
            dtDisDGV.Columns.Add("sec6")
            dtDisDGV.Columns.Add("sec7")
            dtDisDGV.Columns.Add("sec8")
            dtDisDGV.Columns.Add("gcode")


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public mySmsApi As String
    Public mySmsApiChangePassword As String
    Public mySmsApiBalanceSms As String
    Public mySmsApiFound As Boolean = False
    Public Sub Get_SmsApi()
        If File.Exists(MyPath & "\" & "SMSAPI" & CompId & ".TXT") = True Then

            ' FileOpen is outside both Try blocks, so an error opening file number 27 reaches the
            ' caller.
            FileOpen(27, MyPath & "\" & "SMSAPI" & CompId & ".TXT", OpenMode.Input)
            Try
                mySmsApi = LineInput(27)
                mySmsApiFound = True
            Catch ex As Exception
                mySmsApi = "https://smscgateway.com/messageapi.asp?username=[USERNAME]&password=[PASSWORD]&sender=[SENDERID]&mobile=[MOBILENO]&message=[MYMESSAGE]"
                mySmsApiFound = False
            End Try
            Try
                mySmsApiChangePassword = LineInput(27)
                mySmsApiBalanceSms = LineInput(27)
            Catch ex As Exception
                mySmsApiBalanceSms = "https://smscgateway.com/balanceapi.asp?username=[USERNAME]&password=[PASSWORD]"
                mySmsApiChangePassword = "https://smscgateway.com/changepasswordapi.asp?username=[USERNAME]&oldpassword=[PASSWORD]&newpassword=[NEWPASSWORD]"
            End Try


            FileClose(27)
        Else
            mySmsApi = "https://smscgateway.com/messageapi.asp?username=[USERNAME]&password=[PASSWORD]&sender=[SENDERID]&mobile=[MOBILENO]&message=[MYMESSAGE]"
            mySmsApiBalanceSms = "https://smscgateway.com/balanceapi.asp?username=[USERNAME]&password=[PASSWORD]"
            mySmsApiChangePassword = "https://smscgateway.com/changepasswordapi.asp?username=[USERNAME]&oldpassword=[PASSWORD]&newpassword=[NEWPASSWORD]"
        End If

    End Sub

    ''' <summary>
    ''' Posting depends only on the Type of the first header row. "S" goes to the GST sales posting.
    ''' "L" is posted only when stp_OtherIssueInAccounts is "Y". Any other type, or an empty header
    ''' table, posts nothing. voucherno is passed by reference only to the sales call.
    ''' </summary>
    Public Sub BillUpdate_Accounts_Old(ByRef voucherno As Double, entryno As String, mdistype As String, myDtMdisForVoucher As DataTable, myDtDisForVoucher As DataTable, myDtPayModesVoucher As DataTable)


        Try


            Dim str1 As String = String.Empty
            Dim cmd1 As New OleDb.OleDbCommand
            Dim ds1 As New DataSet

            If myDtMdisForVoucher.Rows.Count > 0 Then
                Dim lRow As DataRow = myDtMdisForVoucher.Rows(0)
                ' If myDtMdisForVoucher has no Type column, this throws, and the error is shown by
                ' the Catch below.
                If lRow("Type").ToString = "S" Then
                    BillUpdate_Accounts_Sales_GST(myDtMdisForVoucher, myDtDisForVoucher, voucherno, entryno, myDtPayModesVoucher)
                ElseIf lRow("Type").ToString = "L" And stp_OtherIssueInAccounts = "Y" Then
                    BillUpdate_Accounts_OthersIssue(myDtMdisForVoucher, voucherno, entryno)
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Module
