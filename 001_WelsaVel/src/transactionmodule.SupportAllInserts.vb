' Writes rows into two tables of an OLE DB database through a connection the caller supplies. One
' sub adds a tax and sale-type row to supportall. The other adds a ledger account to ledgername
' unless a row with the same id is already there. Both follow the same connection rule: a
' connection that arrives closed is opened, used and closed again, and one that arrives open is
' left open, so a caller can run several inserts on one open connection. Values are always bound
' as parameters rather than placed in the SQL text.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports MaterialSkin
Imports System.Web.Script.Serialization
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.Net.Http
Imports System.Web
Imports Newtonsoft.Json
Imports System.Net.Http.Headers

Partial Module transactionmodule
    ''' <summary>
    ''' Adds one supportall row whose columns come straight from the arguments; the GST arguments
    ''' land in the generic columns misc1, misc2, misc3 and iper, and stype goes to misc4.
    ''' </summary>
    Public Sub InsertInto_SupportAll_SaleTypes(myCon2 As OleDbConnection, saleshortcode As String, parnam As String,
                                                sgcode As String, scode As String, sname As String, tgcode As String, tcode As String, tname As String, tax As Double,
                                                taxtype As String, syncs As String, onbases As String, gstgcode As String, gstlcode As String, gstper As Double, gstname As String, stype As String)
        Try
            ' OLE DB ignores the parameter names and binds each ? by position, so the 17
            ' AddWithValue calls below must stay in the order of this column list; for example
            ' gstname is added before gstper because misc3 precedes iper here.
            Dim strQuery As String = "Insert into supportall(code,parnam,sgcode,scode,sname,tgcode,tcode,tname,tax,[type],syncs,onbases,misc1,misc2,misc3,iper,misc4) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

            Using cmd As New OleDbCommand(strQuery, myCon2)
                cmd.Parameters.AddWithValue("@code", saleshortcode)
                cmd.Parameters.AddWithValue("@parnam", parnam)
                cmd.Parameters.AddWithValue("@sgcode", sgcode)
                cmd.Parameters.AddWithValue("@scode", scode)
                cmd.Parameters.AddWithValue("@sname", sname)
                cmd.Parameters.AddWithValue("@tgcode", tgcode)
                cmd.Parameters.AddWithValue("@tcode", tcode)
                cmd.Parameters.AddWithValue("@tname", tname)
                cmd.Parameters.AddWithValue("@tax", tax)
                cmd.Parameters.AddWithValue("@type", taxtype)
                cmd.Parameters.AddWithValue("@syncs", syncs)
                cmd.Parameters.AddWithValue("@onbases", onbases)
                cmd.Parameters.AddWithValue("@misc1", gstgcode)
                cmd.Parameters.AddWithValue("@misc2", gstlcode)
                cmd.Parameters.AddWithValue("@misc3", gstname)
                cmd.Parameters.AddWithValue("@iper", gstper)
                cmd.Parameters.AddWithValue("@misc4", stype)
                ' st records whether this sub opened the connection, so the Finally closes only a
                ' connection it opened itself and never one the caller is still using.
                Dim st As Boolean = False
                If myCon2.State = ConnectionState.Closed Then
                    myCon2.Open()
                    st = True
                End If
                ' The inner Finally closes the connection even when the insert throws, before the
                ' exception reaches the outer Catch.
                Try
                    cmd.ExecuteNonQuery()
                Finally
                    If st = True Then
                        myCon2.Close()
                    End If
                End Try
            End Using
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Ensures a ledgername entry exists for salescode, creating one with blank contact fields,
    ''' zero balances and Dr balance type when no row has that id.
    ''' </summary>
    Public Sub InsertInto_SupportAll_SalesPurchLedgers(myCon2 As OleDbConnection, ordno As String, salescode As String, salesname As String)
        ' The connection is opened before the Try, so if Open fails there is nothing to close;
        ' wasClosed limits the closing in Finally to a connection this sub opened.
        Dim wasClosed As Boolean = (myCon2.State = ConnectionState.Closed)
        If wasClosed Then myCon2.Open()

        Try
            Dim exists As Boolean = False

            ' Check if id exists in ledgername
            Using checkCmd As New OleDbCommand("SELECT 1 FROM ledgername WHERE id=?", myCon2)
                checkCmd.Parameters.AddWithValue("@id", salescode)
                ' ExecuteScalar returns Nothing when no row matches, so exists stays False only
                ' for an id not yet present; the check uses id alone, so a salescode already
                ' stored under another ordno is not inserted again.
                Dim result = checkCmd.ExecuteScalar()
                If result IsNot Nothing AndAlso Not DBNull.Value.Equals(result) Then
                    exists = True
                End If
            End Using

            ' This sub has no Catch, so a failure in the check or the insert reaches the caller
            ' after the Finally has run.
            If Not exists Then
                ' Binding is positional here too: the parameters below follow this column list one
                ' for one, so adding or removing a column means changing the column list, the ?
                ' list and the AddWithValue sequence together.
                Dim strQuery As String = "INSERT INTO ledgername(MISC,ordno, ID, ordnoid, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt,syncs) " &
                                "VALUES(?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?, ?, ?, ?, ?,?,?)"

                Using cmd As New OleDbCommand(strQuery, myCon2)
                    cmd.Parameters.AddWithValue("@misc", "NO")
                    cmd.Parameters.AddWithValue("@ordno", ordno)
                    cmd.Parameters.AddWithValue("@ID", salescode)
                    ' ordnoid is the plain concatenation of order number and code, for example
                    ' ordno "12" and salescode "S3" give "12S3".
                    cmd.Parameters.AddWithValue("@ordnoid", ordno & salescode.ToString)
                    cmd.Parameters.AddWithValue("@lname", salesname)
                    cmd.Parameters.AddWithValue("@ref", "O")

                    cmd.Parameters.AddWithValue("@add", "")
                    cmd.Parameters.AddWithValue("@add1", "")
                    cmd.Parameters.AddWithValue("@city", "")
                    cmd.Parameters.AddWithValue("@paradd", "")
                    cmd.Parameters.AddWithValue("@paradd1", "")
                    cmd.Parameters.AddWithValue("@office", "")
                    cmd.Parameters.AddWithValue("@office1", "")
                    cmd.Parameters.AddWithValue("@mobile", "")
                    cmd.Parameters.AddWithValue("@phone", "")
                    cmd.Parameters.AddWithValue("@Email", "")

                    cmd.Parameters.AddWithValue("@Web", "")
                    cmd.Parameters.AddWithValue("@confir", "")
                    cmd.Parameters.AddWithValue("@desi", "")
                    cmd.Parameters.AddWithValue("@sthed", "")
                    cmd.Parameters.AddWithValue("@stno", "")
                    cmd.Parameters.AddWithValue("@csthed", "")
                    cmd.Parameters.AddWithValue("@cstno", "")
                    cmd.Parameters.AddWithValue("@dlhed", "")
                    cmd.Parameters.AddWithValue("@dlno", "")
                    cmd.Parameters.AddWithValue("@optype", "Dr")

                    ' Opening, debit, credit and balance are passed as the text "0.00", while
                    ' limit, no1, no2 and the discount columns are passed as the Integer 0.
                    cmd.Parameters.AddWithValue("@opening", "0.00")
                    cmd.Parameters.AddWithValue("@debit", "0.00")
                    cmd.Parameters.AddWithValue("@credit", "0.00")
                    cmd.Parameters.AddWithValue("@balance", "0.00")
                    cmd.Parameters.AddWithValue("@baltype", "Dr")
                    cmd.Parameters.AddWithValue("@group", "")
                    cmd.Parameters.AddWithValue("@image", "")
                    cmd.Parameters.AddWithValue("@trans", "")
                    cmd.Parameters.AddWithValue("@type", "")
                    cmd.Parameters.AddWithValue("@price", "")
                    cmd.Parameters.AddWithValue("@duedays", "0")
                    cmd.Parameters.AddWithValue("@tax", "0")
                    cmd.Parameters.AddWithValue("@limit", 0)
                    cmd.Parameters.AddWithValue("@no1", 0)
                    cmd.Parameters.AddWithValue("@no2", 0)
                    cmd.Parameters.AddWithValue("@con", "")
                    cmd.Parameters.AddWithValue("@rate", "")
                    cmd.Parameters.AddWithValue("@form", "")
                    cmd.Parameters.AddWithValue("@addis", 0)
                    cmd.Parameters.AddWithValue("@bddis", 0)
                    cmd.Parameters.AddWithValue("@disc1", 0)
                    cmd.Parameters.AddWithValue("@disc2", 0)
                    cmd.Parameters.AddWithValue("@mr", "")
                    cmd.Parameters.AddWithValue("@area", "")
                    cmd.Parameters.AddWithValue("@rout", "")
                    cmd.Parameters.AddWithValue("@reasion", "")
                    cmd.Parameters.AddWithValue("@mob2", "")
                    cmd.Parameters.AddWithValue("@mob3", "")
                    cmd.Parameters.AddWithValue("@mob4", "")
                    cmd.Parameters.AddWithValue("@email2", "")
                    cmd.Parameters.AddWithValue("@email3", "")
                    cmd.Parameters.AddWithValue("@email4", "")
                    ' The audit fields go through EncryptDecrypt.EncryptData: the creator is the
                    ' current user's name, the creation time is formatted as dd-MM-yyyy HH:mm:ss
                    ' text before encryption, and the modifier fields get the encrypted form of an
                    ' empty string.
                    cmd.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd.Parameters.AddWithValue("@cedt", EncryptDecrypt.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
                    cmd.Parameters.AddWithValue("@cmby", EncryptDecrypt.EncryptData(""))
                    cmd.Parameters.AddWithValue("@cmdt", EncryptDecrypt.EncryptData(""))
                    ' edt keeps only the date part of the current time, so a call at 14:30 stores
                    ' midnight of that day.
                    cmd.Parameters.AddWithValue("@edt", Now().Date)
                    ' New rows start with syncs "N", the same flag column the first sub fills from
                    ' its syncs argument.
                    cmd.Parameters.AddWithValue("@syncs", "N")
                    cmd.ExecuteNonQuery()
                End Using
            End If
        Finally
            ' Checking State as well avoids calling Close on a connection that is no longer open.
            If wasClosed AndAlso myCon2.State = ConnectionState.Open Then
                myCon2.Close()
            End If
        End Try
    End Sub


End Module
