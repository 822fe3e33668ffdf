' Repairs user and permission records in the login database over one OleDb connection built from
' CompanyModule.connectionStringLogin. If the powers table is empty, each login row gets a powers
' row with nine blank permission strings. Otherwise, if no login row has usertype 'group', a group
' user is created through UsersModule.CreateUserWithPowers by copying the powers row of userid 1,
' and logins without a typeid are linked to it. Two separate updates then fix a company type
' spelling and fill in blank user types. Each stage has its own Try, so a failure in one still
' lets the later stages run.
Imports System.Data.Common
Imports System.Data.OleDb

Partial Module WavesSelfDoctor
    Public Sub update_ErrorsIn_HMSLOGIN()
        Dim con As New System.Data.OleDb.OleDbConnection
        con.ConnectionString = CompanyModule.connectionStringLogin
        ' The connection is opened outside any Try, so a failure to open reaches the caller. Every
        ' command below, including those built inside loops, shares this one connection.
        con.Open()

        Try
            Dim sqlstr As String = "select * from powers"
            Dim da As New OleDb.OleDbDataAdapter(sqlstr, con)
            Dim ds As DataSet = New DataSet
            ' The data is loaded under the table name "power". Only its row count is used, plus,
            ' in the Else branch, its row for userid 1.
            da.Fill(ds, "power")
            Dim userid As Double = 0

            ' An empty powers table means no user has permissions yet. Login rows are then loaded
            ' into a fresh DataSet under the same table name.
            If ds.Tables("power").Rows.Count = 0 Then
                sqlstr = "select * from login"
                da = New OleDb.OleDbDataAdapter(sqlstr, con)
                ds = New DataSet
                da.Fill(ds, "power")
                If ds.Tables("power").Rows.Count > 0 Then
                    ' This walks every login row in ascending id order. userid is overwritten on
                    ' each pass, but the insert takes its userid from the row's own id.
                    For Each row As DataRow In ds.Tables("power").Select("", "id")
                        userid = Val(row("id")) + 1

                        ' The placeholders are positional ? marks, so the AddWithValue calls must
                        ' stay in column order. OleDb ignores the parameter names.
                        Dim cmd As New OleDbCommand With {
                            .Connection = con,
                            .CommandText = "insert into powers(userid,pow1,pow2,pow3,pow4,pow5,pow6,pow7,pow8,pow9) values(?,?,?,?,?,?,?,?,?,?)"
                        }
                        cmd.Parameters.AddWithValue("@userid", row("id"))
                        ' Space(50) gives a 50-character string of spaces, so each of the nine pow
                        ' columns starts as that blank string.
                        cmd.Parameters.AddWithValue("@pow1", Space(50))
                        cmd.Parameters.AddWithValue("@pow2", Space(50))
                        cmd.Parameters.AddWithValue("@pow3", Space(50))
                        cmd.Parameters.AddWithValue("@pow4", Space(50))
                        cmd.Parameters.AddWithValue("@pow5", Space(50))
                        cmd.Parameters.AddWithValue("@pow6", Space(50))
                        cmd.Parameters.AddWithValue("@pow7", Space(50))
                        cmd.Parameters.AddWithValue("@pow8", Space(50))
                        cmd.Parameters.AddWithValue("@pow9", Space(50))
                        cmd.ExecuteNonQuery()
                    Next
                End If

            Else

                sqlstr = "select * from login"
                da = New OleDb.OleDbDataAdapter(sqlstr, con)
                Dim dt As New DataTable
                da.Fill(dt)
                Dim isGroup As Boolean = False
                ' With "id desc" the highest id comes first, and the loop exits after one row, so
                ' userid becomes the largest id plus 1. For example, ids 1, 4 and 7 give 8. If
                ' login is empty, userid stays 0.
                For Each row As DataRow In dt.Select("", "id desc")
                    userid = Val(row("id")) + 1
                    Exit For
                Next

                ' Only whether a match exists matters here. isGroup becomes True if any login row
                ' has usertype 'group', and the id that is read is not used.
                For Each row As DataRow In dt.Select("usertype='group'", "id desc")
                    Dim id = row("id")
                    isGroup = True
                    Exit For
                Next


                ' The group user is created only when none exists, so a later run finds one and
                ' skips this block.
                If Not isGroup Then
                    Try
                        ' The template is the powers row with userid 1. If there is no such row,
                        ' the body never runs and no group user is created. Exit For limits the
                        ' work to a single row.
                        For Each row2 As DataRow In ds.Tables("power").Select("userid=1", "userid desc")
                            Dim fUser As New UserModels.UserClass

                            ' The new group takes the largest login id plus 1 as its Id and uses
                            ' that same value as its TypeId.
                            fUser.Id = CInt(userid)
                            fUser.Soft = "WAVES"
                            fUser.Name = "Admin"
                            fUser.Pass = EncryptDecrypt.EncryptData("ksjdf7867sdijh")
                            fUser.Usertype = "group"
                            fUser.Desig = "Group"
                            fUser.Mobile = ""
                            fUser.Senior = 0
                            fUser.TypeId = userid

                            Dim fPowerTable As New UserModels.PowersTableClass

                            fPowerTable.Userid = userid
                            fPowerTable.Username = ""
                            fPowerTable.Userpass = fUser.Pass
                            ' Appending String.Empty turns DBNull into "", so each column is
                            ' copied as a string. If a named column is missing from powers, the
                            ' indexer throws, and the inner Catch drops the whole group creation.
                            fPowerTable.Mainhot = row2("mainhot") & String.Empty
                            fPowerTable.Itemdeleteable = row2("Itemdeleteable") & String.Empty
                            fPowerTable.Ledgerdeleteable = row2("Ledgerdeleteable") & String.Empty
                            fPowerTable.Itemeditable = row2("Itemeditable") & String.Empty
                            fPowerTable.Ledgereditable = row2("Ledgereditable") & String.Empty
                            fPowerTable.Misc1 = row2("misc1") & String.Empty
                            fPowerTable.Misc2 = row2("misc2") & String.Empty
                            fPowerTable.Misc3 = row2("misc3") & String.Empty
                            fPowerTable.Misc4 = row2("misc4") & String.Empty
                            fPowerTable.Misc5 = row2("misc5") & String.Empty
                            fPowerTable.Misc6 = row2("misc6") & String.Empty
                            fPowerTable.Misc7 = row2("misc7") & String.Empty
                            fPowerTable.Pow1 = row2("pow1") & String.Empty
                            fPowerTable.Pow2 = row2("pow2") & String.Empty
                            fPowerTable.Pow3 = row2("pow3") & String.Empty
                            fPowerTable.Pow4 = row2("pow4") & String.Empty
                            fPowerTable.Pow5 = row2("pow5") & String.Empty
                            fPowerTable.Pow6 = row2("pow6") & String.Empty
                            fPowerTable.Pow7 = row2("pow7") & String.Empty
                            fPowerTable.Pow8 = row2("pow8") & String.Empty
                            fPowerTable.Pow9 = row2("pow9") & String.Empty

                            fPowerTable.SbDay = row2("SbDay") & String.Empty
                            fPowerTable.ScDay = row2("ScDay") & String.Empty
                            fPowerTable.PbDay = row2("PbDay") & String.Empty
                            fPowerTable.PcDay = row2("PcDay") & String.Empty
                            fPowerTable.SiDay = row2("SiDay") & String.Empty
                            fPowerTable.SrDay = row2("SrDay") & String.Empty
                            fPowerTable.SoDay = row2("SoDay") & String.Empty
                            fPowerTable.PoDay = row2("PoDay") & String.Empty
                            fPowerTable.SjDay = row2("SjDay") & String.Empty
                            fPowerTable.SrbDay = row2("SrbDay") & String.Empty
                            fPowerTable.SrcDay = row2("SrcDay") & String.Empty
                            fPowerTable.PrbDay = row2("PrbDay") & String.Empty
                            fPowerTable.PrcDay = row2("PrcDay") & String.Empty
                            fPowerTable.SrebDay = row2("SrebDay") & String.Empty
                            fPowerTable.SrecDay = row2("SrecDay") & String.Empty
                            fPowerTable.PrebDay = row2("PrebDay") & String.Empty
                            fPowerTable.PrecDay = row2("PrecDay") & String.Empty
                            fPowerTable.RibDay = row2("RibDay") & String.Empty
                            fPowerTable.RicDay = row2("RicDay") & String.Empty
                            fPowerTable.RrbDay = row2("RrbDay") & String.Empty
                            fPowerTable.RrcDay = row2("RrcDay") & String.Empty
                            fPowerTable.OiDay = row2("OiDay") & String.Empty
                            fPowerTable.OrDay = row2("OrDay") & String.Empty
                            ' Val reads the leading numeric part of the text, so an empty or null
                            ' value becomes 0.
                            fPowerTable.Sstime = Val(row2("Sstime") & String.Empty)
                            fPowerTable.Ssptime = Val(row2("Ssptime") & String.Empty)
                            fPowerTable.Godwon = row2("Godwon") & String.Empty
                            fPowerTable.RecDay = row2("RecDay") & String.Empty
                            fPowerTable.PayDay = row2("PayDay") & String.Empty
                            fPowerTable.JrnDay = row2("JrnDay") & String.Empty
                            fPowerTable.ConDay = row2("ConDay") & String.Empty
                            fPowerTable.DbnDay = row2("DbnDay") & String.Empty
                            fPowerTable.CrnDay = row2("CrnDay") & String.Empty
                            fPowerTable.SlaDay = row2("SlaDay") & String.Empty
                            fPowerTable.PraDay = row2("PraDay") & String.Empty
                            fPowerTable.IntDay = row2("IntDay") & String.Empty
                            fPowerTable.TdsDay = row2("TdsDay") & String.Empty
                            fPowerTable.SlPrnDays = row2("SlPrnDays") & String.Empty
                            ' The user and its powers are saved before the typeid update, so the
                            ' logins updated next point at an id that now exists.
                            UsersModule.CreateUserWithPowers(fUser, fPowerTable)

                            ' Every login whose typeid is null or 0 is assigned the new group's
                            ' id, including the new group's own row if it was saved with typeid 0.
                            ' The single parameter fills the only ? mark.
                            Dim sql As String = "UPDATE LOGIN SET typeid=? where typeId is null or typeId=0 "
                            Dim cmd As New OleDbCommand(sql, con)

                            cmd.Parameters.AddWithValue("@id", userid)
                            cmd.ExecuteNonQuery()

                            Exit For
                        Next

                    Catch ex As Exception

                    End Try

                End If
            End If


        Catch ex As Exception

        End Try


        Try
            'correct the misspelled company type
            Dim update As String = "UPDATE company SET comptype='RESTAURANTS' where comptype='RESTAURENTS'"
            ' This runs even if the user repair above failed. It matches only the exact misspelled
            ' value, so it changes nothing on later runs.
            Dim cmd1 As New OleDbCommand(update, con)
            cmd1.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            'give users without a type the plain user type
            Dim update As String = "UPDATE LOGIN SET usertype='user' where usertype is null or usertype='' "
            ' This runs after the group creation, so the group's usertype of 'group' is not
            ' overwritten. Only null or empty user types become 'user'.
            Dim cmd As New OleDbCommand(update, con)
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try


        ' This line is reached on every path once the connection has opened, because each stage
        ' after the open catches any Exception itself.
        con.Close()

    End Sub


End Module
