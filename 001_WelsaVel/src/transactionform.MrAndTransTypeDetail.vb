' Loads a salesman ledger by id and works out the transaction type of an existing voucher, so the
' form can be set up to modify it. Get_MrDetail reads the ledgername table and fills MyPartyMr and
' txtSalesMan. getTransTypeDetail takes the type and account either from its arguments or from the
' mdis table. It writes them into the per-slot arrays at TFindex and into MyTransTitle, and for
' converted challans reads the dis table for the linked number and date. MeAsChallan and TFindex
' must be set before the call, because they choose the lookup column, the title set and the array
' slot.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports Ionic.Zip
Imports System.IO.Ports
Imports System.Math
Imports System.Drawing.Imaging
Imports WelsaVel.AI
Imports MaterialSkin
Imports Google.Apis.Gmail.v1.Data
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Looks up one ledger by id. When no row matches, MyPartyMr and txtSalesMan keep whatever
    ''' values they already held.
    ''' </summary>
    Public Sub Get_MrDetail(ByVal mycode As String)
        Dim com As OleDbCommand

        Dim cn1 As OleDbConnection
        cn1 = New OleDbConnection

        cn1.ConnectionString = CompanyModule.connectionString
        cn1.Open()

        Dim str As String
        str = "select id,lname from ledgername where id=? "

        Dim da As OleDbDataAdapter

        Dim ds As DataSet
        com = New OleDbCommand
        com = New OleDbCommand

        com.Connection = cn1
        com.CommandText = str
        ' OleDb binds "?" placeholders by position, so this single parameter fills the only
        ' placeholder. A Nothing code is sent as an empty string, not as DBNull.
        com.Parameters.AddWithValue("?", If(mycode, String.Empty))
        da = New OleDbDataAdapter(com)
        ds = New DataSet()

        da.Fill(ds, "mr")

        cn1.Close()
        Dim mrow As DataRow
        ' Only the first matching row is used, even if the id matches more than one.
        If ds.Tables("mr").Rows.Count > 0 Then
            mrow = ds.Tables("mr").Rows(0)
            MyPartyMr = mrow("id")
            txtSalesMan.Text = mrow("lname")
        End If

    End Sub
    ''' <summary>
    ''' When types is empty, the type and account come from mdis, keyed by voucher plus either the
    ''' challan or the vcn column. Otherwise the passed types and account are used directly and no
    ''' query runs for this step. vch is concatenated into the SQL text, while entryno is bound as a
    ''' parameter.
    ''' </summary>
    Public Sub getTransTypeDetail(ByVal vch As Double, ByVal entryno As String, ByVal types As String, ByVal account As String)
        Dim strFindMdis As String = String.Empty
        Dim typeTrans As String = String.Empty
        If types.Length = 0 Then
            If MeAsChallan Then
                strFindMdis = "select TYPE,vcn,account from mdis where voucher=" & vch & " and challan=?"
            Else
                strFindMdis = "select TYPE,vcn,account from mdis where voucher=" & vch & " and vcn=?"
            End If
            Dim acdb1 As OleDbConnection = New OleDbConnection
            acdb1.ConnectionString = CompanyModule.connectionString
            acdb1.Open()
            Dim cmd As OleDbCommand = New OleDbCommand
            Dim da As OleDbDataAdapter
            Dim ds As DataSet
            cmd = New OleDbCommand
            cmd.Connection = acdb1
            cmd.CommandText = strFindMdis
            cmd.Parameters.AddWithValue("?", If(entryno, String.Empty))
            da = New OleDbDataAdapter(cmd)
            ds = New DataSet()
            da.Fill(ds, "mdis_table")
            acdb1.Close()
            ' If mdis has no matching row, typeTrans stays empty and meChallanConverted keeps its
            ' previous value.
            If ds.Tables("mdis_table").Rows.Count > 0 Then
                typeTrans = Trim(ds.Tables("mdis_table").Rows(0)("Type").ToString())
                meChallanConverted = Trim(ds.Tables("mdis_table").Rows(0)("account").ToString)
            End If
        Else
            typeTrans = types
            meChallanConverted = account
        End If
        ' Every result is stored in the TFindex slot, so TFindex must already index a valid
        ' element of these arrays.
        mdistype(TFindex) = typeTrans
        ' Maps the type code to a disType1/disType2 pair. "S" gives G/9. P, R, W, C, D, V and X
        ' keep their own letter with 5. B, Q, O and L keep their letter with 9. Lowercase "v", DS
        ' and CS give V/5, and DP and CP give X/5. For example, "DS" yields "V" and "5". Any other
        ' code leaves both slots unchanged.
        If (typeTrans = "S") Then
            disType1(TFindex) = "G"
            disType2(TFindex) = "9"
        ElseIf ((Trim(typeTrans) = "P") Or (Trim(typeTrans) = "R") Or (Trim(typeTrans) = "W") Or (Trim(typeTrans) = "C") Or (Trim(typeTrans) = "D") Or (Trim(typeTrans) = "V") Or (Trim(typeTrans) = "X")) Then
            disType1(TFindex) = Trim(typeTrans)
            disType2(TFindex) = "5"
        ElseIf ((Trim(typeTrans) = "B") Or ((Trim(typeTrans) = "Q") Or (Trim(typeTrans) = "O") Or (Trim(typeTrans) = "L"))) Then
            disType1(TFindex) = Trim(typeTrans)
            disType2(TFindex) = "9"
        ElseIf ((Trim(typeTrans) = "v") Or (Trim(typeTrans) = "DS") Or (Trim(typeTrans) = "CS")) Then
            disType1(TFindex) = "V"
            disType2(TFindex) = "5"
        ElseIf ((Trim(typeTrans) = "DP") Or (Trim(typeTrans) = "CP")) Then
            disType1(TFindex) = "X"
            disType2(TFindex) = "5"
        End If
        ' Challan titles cover thirteen codes, and invoice titles add DS, CS, CP and DP. A code
        ' with no match produces an empty title. "v" and "V" are separate branches with different
        ' titles.
        If MeAsChallan Then
            transactionType(TFindex) = IIf(Trim(typeTrans) = "S", " MODIFY SALE CHALLAN", IIf(Trim(typeTrans) = "P", " MODIFY PURCHASE CHALLAN", IIf(Trim(typeTrans) = "R", " MODIFY SALE RETURN CHALLAN", IIf(Trim(typeTrans) = "B", " MODIFY PURCHASE RETURN CHALLAN", IIf(Trim(typeTrans) = "W", " MODIFY SALE RETURN CHALLAN(WASTE)", IIf(Trim(typeTrans) = "Q", " MODIFY PURCHASE RETURN CHALLAN(WASTE)", IIf(Trim(typeTrans) = "O", " MODIFY REPL.ISSUE CHALLAN", IIf(Trim(typeTrans) = "C", " MODIFY REPL.RECEIVE CHALLAN", IIf(Trim(typeTrans) = "L", " MODIFY STOCK ISSUE", IIf(Trim(typeTrans) = "D", " MODIFY STOCK RECEIVE", IIf(Trim(typeTrans) = "v", " MODIFY QUATATION", IIf(Trim(typeTrans) = "V", " MODIFY SALE ORDER", IIf(Trim(typeTrans) = "X", " MODIFY PURHCASE ORDER", "")))))))))))))
            MyTransTitle = transactionType(TFindex)
        Else
            transactionType(TFindex) = IIf(Trim(typeTrans) = "S", " MODIFY SALE INVOICE", IIf(Trim(typeTrans) = "P", " MODIFY PURCHASE INVOICE", IIf(Trim(typeTrans) = "R", " MODIFY SALE RETURN(CREDIT NOTE)", IIf(Trim(typeTrans) = "B", " MODIFY PURCHASE RETURN(DEBIT NOTE)", IIf(Trim(typeTrans) = "W", " MODIFY SALE RETURN(CREDIT NOTE)(WASTE)", IIf(Trim(typeTrans) = "Q", " MODIFY PURCHASE RETURN(DEBIT NOTE)(WASTE)", IIf(Trim(typeTrans) = "O", " MODIFY REPL.ISSUE(DEBIT NOTE)", IIf(Trim(typeTrans) = "C", " MODIFY REPL.RECEIVE(CREDIT NOTE)", IIf(Trim(typeTrans) = "L", " MODIFY STOCK ISSUE", IIf(Trim(typeTrans) = "D", " MODIFY STOCK RECEIVE", IIf(Trim(typeTrans) = "v", " MODIFY QUATATION", IIf(Trim(typeTrans) = "V", " MODIFY SALE ORDER", IIf(Trim(typeTrans) = "X", " MODIFY PURHCASE ORDER", IIf(Trim(typeTrans) = "DS", " MODIFY DEBIT NOTE (SALE)", IIf(Trim(typeTrans) = "CS", " MODIFY CREDIT NOTE (SALE)", IIf(Trim(typeTrans) = "CP", " MODIFY CREDIT NOTE (PURCHASE)", IIf(Trim(typeTrans) = "DP", " MODIFY DEBIT NOTE (PURCHASE)", "")))))))))))))))))
            MyTransTitle = transactionType(TFindex)
        End If


        ' An account value of "C" marks a converted challan. The dis table is searched by challan
        ' number to fetch the number and date it became. If no row is found, both stored values
        ' stay as they were.
        If meChallanConverted = "C" Then
            Dim ccn As OleDbConnection
            ccn = New OleDbConnection
            ccn.ConnectionString = CompanyModule.connectionString
            ccn.Open()
            strFindMdis = "select vcn,date from dis where voucher=" & vch & " and challan=?"
            Dim cmd As OleDbCommand = New OleDbCommand
            Dim da As OleDbDataAdapter
            Dim ds As DataSet
            cmd = New OleDbCommand
            cmd.Connection = ccn
            cmd.CommandText = strFindMdis
            cmd.Parameters.AddWithValue("?", If(entryno, String.Empty))
            da = New OleDbDataAdapter(cmd)
            ds = New DataSet()
            da.Fill(ds, "dis")
            ccn.Close()
            If ds.Tables("dis").Rows.Count > 0 Then
                meChallanConvertedInToNO = ds.Tables("dis").Rows(0)("vcn").ToString()
                meChallanConvertedInToDT = ds.Tables("dis").Rows(0)("date").ToString()
            End If
        End If
    End Sub
End Class
