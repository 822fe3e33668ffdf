' Creates one ledgername row for a party linked to an order and fills most columns with blank or
' zero defaults. The single routine builds a positional OleDb INSERT and binds the order number,
' party code, name and audit stamps. It then opens the supplied connection, runs the insert and
' closes the connection even when the insert fails.
Imports System.Data.OleDb

Partial Module TransactionsModule

    Public Sub InsertInto_SupportAll_SalesPurchLedgers(ByVal myCon2 As OleDbConnection, ByVal ordno As String, ByVal salescode As String, ByVal salesname As String)
        Dim ledgerCmd As New OleDbCommand
        ledgerCmd = New OleDbCommand
        ledgerCmd.Connection = myCon2
        ' OleDb ignores the parameter names and binds values to the ? markers in the order they
        ' are added, so any column added or moved here needs its AddWithValue call in the same
        ' position below.
        ledgerCmd.CommandText = "INSERT INTO ledgername(MISC,ordno, ID, ordnoid, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt,syncs)VALUES(?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?, ?, ?, ?, ?,?,?)"
        ledgerCmd.Parameters.AddWithValue("@misc", "NO")
        ledgerCmd.Parameters.AddWithValue("@ordno", ordno)
        ledgerCmd.Parameters.AddWithValue("@ID", salescode)
        ' The composite key is the plain concatenation of order number and party code, for example
        ' ordno "25" with salescode "S01" gives "25S01".
        ledgerCmd.Parameters.AddWithValue("@ordnoid", ordno + salescode.ToString())
        ledgerCmd.Parameters.AddWithValue("@lname", salesname)
        ledgerCmd.Parameters.AddWithValue("@ref", "O")
        ledgerCmd.Parameters.AddWithValue("@add", "")
        ledgerCmd.Parameters.AddWithValue("@add1", "")
        ledgerCmd.Parameters.AddWithValue("@city", "")
        ledgerCmd.Parameters.AddWithValue("@paradd", "")
        ledgerCmd.Parameters.AddWithValue("@paradd1", "")
        ledgerCmd.Parameters.AddWithValue("@office", "")
        ledgerCmd.Parameters.AddWithValue("@office1", "")
        ledgerCmd.Parameters.AddWithValue("@mobile", "")
        ledgerCmd.Parameters.AddWithValue("@phone", "")
        ledgerCmd.Parameters.AddWithValue("@Email", "")
        ledgerCmd.Parameters.AddWithValue("@Web", "")
        ledgerCmd.Parameters.AddWithValue("@confir", "")
        ledgerCmd.Parameters.AddWithValue("@desi", "")
        ledgerCmd.Parameters.AddWithValue("@sthed", "")
        ledgerCmd.Parameters.AddWithValue("@stno", "")
        ledgerCmd.Parameters.AddWithValue("@csthed", "")
        ledgerCmd.Parameters.AddWithValue("@cstno", "")
        ledgerCmd.Parameters.AddWithValue("@dlhed", "")
        ledgerCmd.Parameters.AddWithValue("@dlno", "")
        ' A new ledger starts with a zero opening and zero debit, credit and balance, all marked
        ' Dr and passed as text.
        ledgerCmd.Parameters.AddWithValue("@optype", "Dr")
        ledgerCmd.Parameters.AddWithValue("@opening", "0.00")
        ledgerCmd.Parameters.AddWithValue("@debit", "0.00")

        ledgerCmd.Parameters.AddWithValue("@credit", "0.00")
        ledgerCmd.Parameters.AddWithValue("@balance", "0.00")
        ledgerCmd.Parameters.AddWithValue("@baltype", "Dr")
        ledgerCmd.Parameters.AddWithValue("@group", "")
        ledgerCmd.Parameters.AddWithValue("@image", "")
        ledgerCmd.Parameters.AddWithValue("@trans", "")
        ledgerCmd.Parameters.AddWithValue("@type", "")
        ledgerCmd.Parameters.AddWithValue("@price", "")
        ledgerCmd.Parameters.AddWithValue("@duedays", "0")
        ledgerCmd.Parameters.AddWithValue("@tax", "0")
        ' These limit and discount values are bound as integers, while duedays and tax above are
        ' bound as the text "0".
        ledgerCmd.Parameters.AddWithValue("@limit", 0)
        ledgerCmd.Parameters.AddWithValue("@no1", 0)
        ledgerCmd.Parameters.AddWithValue("@no2", 0)
        ledgerCmd.Parameters.AddWithValue("@con", "")
        ledgerCmd.Parameters.AddWithValue("@rate", "")
        ledgerCmd.Parameters.AddWithValue("@form", "")
        ledgerCmd.Parameters.AddWithValue("@addis", 0)
        ledgerCmd.Parameters.AddWithValue("@bddis", 0)
        ledgerCmd.Parameters.AddWithValue("@disc1", 0)
        ledgerCmd.Parameters.AddWithValue("@disc2", 0)
        ledgerCmd.Parameters.AddWithValue("@mr", "")
        ledgerCmd.Parameters.AddWithValue("@area", "")
        ledgerCmd.Parameters.AddWithValue("@rout", "")
        ledgerCmd.Parameters.AddWithValue("@reasion", "")
        ledgerCmd.Parameters.AddWithValue("@mob2", "")
        ledgerCmd.Parameters.AddWithValue("@mob3", "")
        ledgerCmd.Parameters.AddWithValue("@mob4", "")
        ledgerCmd.Parameters.AddWithValue("@email2", "")
        ledgerCmd.Parameters.AddWithValue("@email3", "")
        ledgerCmd.Parameters.AddWithValue("@email4", "")
        ' Creation stamps hold the current user and a dd-MM-yyyy HH:mm:ss timestamp, each passed
        ' through MainModule.EncryptData.
        ledgerCmd.Parameters.AddWithValue("@ceby", MainModule.EncryptData(MainModule.currentuserNAME))
        ledgerCmd.Parameters.AddWithValue("@cedt", MainModule.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
        ' The modified-by and modified-date fields have no value yet, so they store the encrypted
        ' form of an empty string.
        ledgerCmd.Parameters.AddWithValue("@cmby", MainModule.EncryptData(""))
        ledgerCmd.Parameters.AddWithValue("@cmdt", MainModule.EncryptData(""))
        ' This is the date alone without its time, unlike the encrypted creation timestamp.
        ledgerCmd.Parameters.AddWithValue("@edt", Now.Date)
        ledgerCmd.Parameters.AddWithValue("@syncs", "N")
        ' The caller must pass a closed connection, because OleDbConnection.Open throws on one
        ' that is already open.
        myCon2.Open()
        Try
            ledgerCmd.ExecuteNonQuery()
        Finally
            ' The connection is closed whether or not the insert succeeds, and any insert
            ' exception still reaches the caller after this.
            myCon2.Close()
        End Try

    End Sub

End Module
