Imports System.Data.OleDb

Partial Module TransactionsModule

    Public Sub InsertInto_SupportAll_SalesPurchLedgers(ByVal myCon2 As OleDbConnection, ByVal ordno As String, ByVal salescode As String, ByVal salesname As String)
        Dim RSiLo As New OleDbCommand
        RSiLo = New OleDbCommand
        RSiLo.Connection = myCon2
        ' OLE DB binds the ? placeholders by position and ignores parameter names, so the
        ' AddWithValue calls below must stay in the same order as this column list.
        RSiLo.CommandText = "INSERT INTO ledgername(MISC,ordno, ID, ordnoid, Lname,ref, [Add], add1, city,paradd,paradd1, office, office1, mobile, phone, Email, Web, confir, desi, sthed, stno, csthed, cstno, dlhed, dlno, optype,Opening, debit, credit, balance, baltype, [Group], [Image],trans,type,price,duedays,tax,limit,no1,no2,con,rate,form,addis,bddis,disc1,disc2,mr,area,rout,reasion,mob2,mob3,mob4,email2,email3,email4,ceby,cedt,cmby,cmdt,edt,syncs)VALUES(?,?, ?, ?, ?, ?, ?, ?, ?,?,?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?,?, ?, ?, ?, ?, ?, ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?, ?, ?, ?, ?,?,?)"
        RSiLo.Parameters.AddWithValue("@misc", "NO")
        RSiLo.Parameters.AddWithValue("@ordno", ordno)
        RSiLo.Parameters.AddWithValue("@ID", salescode)
        ' Key is ordno followed directly by salescode with no separator, e.g. "105" and "C7" give
        ' "105C7". A Nothing salescode throws here before anything is inserted.
        RSiLo.Parameters.AddWithValue("@ordnoid", ordno + salescode.ToString())
        RSiLo.Parameters.AddWithValue("@lname", salesname)
        RSiLo.Parameters.AddWithValue("@ref", "O")
        RSiLo.Parameters.AddWithValue("@add", "")
        RSiLo.Parameters.AddWithValue("@add1", "")
        RSiLo.Parameters.AddWithValue("@city", "")
        RSiLo.Parameters.AddWithValue("@paradd", "")
        RSiLo.Parameters.AddWithValue("@paradd1", "")
        RSiLo.Parameters.AddWithValue("@office", "")
        RSiLo.Parameters.AddWithValue("@office1", "")
        RSiLo.Parameters.AddWithValue("@mobile", "")
        RSiLo.Parameters.AddWithValue("@phone", "")
        RSiLo.Parameters.AddWithValue("@Email", "")
        RSiLo.Parameters.AddWithValue("@Web", "")
        RSiLo.Parameters.AddWithValue("@confir", "")
        RSiLo.Parameters.AddWithValue("@desi", "")
        RSiLo.Parameters.AddWithValue("@sthed", "")
        RSiLo.Parameters.AddWithValue("@stno", "")
        RSiLo.Parameters.AddWithValue("@csthed", "")
        RSiLo.Parameters.AddWithValue("@cstno", "")
        RSiLo.Parameters.AddWithValue("@dlhed", "")
        RSiLo.Parameters.AddWithValue("@dlno", "")
        ' New account starts as a zero debit balance, so optype and baltype are both "Dr".
        RSiLo.Parameters.AddWithValue("@optype", "Dr")
        RSiLo.Parameters.AddWithValue("@opening", "0.00")
        RSiLo.Parameters.AddWithValue("@debit", "0.00")

        RSiLo.Parameters.AddWithValue("@credit", "0.00")
        RSiLo.Parameters.AddWithValue("@balance", "0.00")
        RSiLo.Parameters.AddWithValue("@baltype", "Dr")
        RSiLo.Parameters.AddWithValue("@group", "")
        RSiLo.Parameters.AddWithValue("@image", "")
        RSiLo.Parameters.AddWithValue("@trans", "")
        RSiLo.Parameters.AddWithValue("@type", "")
        RSiLo.Parameters.AddWithValue("@price", "")
        RSiLo.Parameters.AddWithValue("@duedays", "0")
        RSiLo.Parameters.AddWithValue("@tax", "0")
        RSiLo.Parameters.AddWithValue("@limit", 0)
        RSiLo.Parameters.AddWithValue("@no1", 0)
        RSiLo.Parameters.AddWithValue("@no2", 0)
        RSiLo.Parameters.AddWithValue("@con", "")
        RSiLo.Parameters.AddWithValue("@rate", "")
        RSiLo.Parameters.AddWithValue("@form", "")
        RSiLo.Parameters.AddWithValue("@addis", 0)
        RSiLo.Parameters.AddWithValue("@bddis", 0)
        RSiLo.Parameters.AddWithValue("@disc1", 0)
        RSiLo.Parameters.AddWithValue("@disc2", 0)
        RSiLo.Parameters.AddWithValue("@mr", "")
        RSiLo.Parameters.AddWithValue("@area", "")
        RSiLo.Parameters.AddWithValue("@rout", "")
        RSiLo.Parameters.AddWithValue("@reasion", "")
        RSiLo.Parameters.AddWithValue("@mob2", "")
        RSiLo.Parameters.AddWithValue("@mob3", "")
        RSiLo.Parameters.AddWithValue("@mob4", "")
        RSiLo.Parameters.AddWithValue("@email2", "")
        RSiLo.Parameters.AddWithValue("@email3", "")
        RSiLo.Parameters.AddWithValue("@email4", "")
        RSiLo.Parameters.AddWithValue("@ceby", MainModule.EncryptData(MainModule.currentuserNAME))
        ' Creation time is formatted as dd-MM-yyyy HH:mm:ss text before encryption, so it is
        ' stored as encrypted text rather than as a date.
        RSiLo.Parameters.AddWithValue("@cedt", MainModule.EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss")))
        ' Modifier fields get an encrypted empty string because the record has not been modified
        ' yet.
        RSiLo.Parameters.AddWithValue("@cmby", MainModule.EncryptData(""))
        RSiLo.Parameters.AddWithValue("@cmdt", MainModule.EncryptData(""))
        ' Now.Date drops the time of day, so edt holds only the entry date.
        RSiLo.Parameters.AddWithValue("@edt", Now.Date)
        RSiLo.Parameters.AddWithValue("@syncs", "N")
        ' The connection must be closed on entry, because Open throws if it is already open.
        myCon2.Open()
        RSiLo.ExecuteNonQuery()
        myCon2.Close()

    End Sub

End Module
