' Writes user rows to the login table and their powers rows to the powers table, reads a user's
' senior back as JSON, and copies butpath rows into every database named by selected CompDT rows.
' Each write method opens its own OleDbConnection, runs all of its statements inside one
' ReadCommitted transaction and commits only after the last one, so a failure part-way leaves that
' connection's changes uncommitted. Exceptions are caught and discarded, and the write methods
' never assign their message, so they return an empty string whether or not the statements ran.
' GetSeniorMobile builds on GetSeniorUserDetails, which hands the senior record over as
' JavaScriptSerializer JSON text.
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports System.IO
Imports CaldaTro.Models

''' <summary>
''' All statements use OleDb positional ? placeholders, so the provider ignores the names given to
''' AddWithValue and binds values strictly in the order they are added. Any change to a column list
''' must reorder the AddWithValue calls to match, or values land in the wrong columns with no error
''' whenever their types happen to convert.
''' </summary>
Module UsersModule
    ''' <summary>
    ''' Inserts one login row without any powers row. The id comes from user.Id rather than being
    ''' generated here, so choosing a fresh id is the caller's job.
    ''' </summary>
    Public Function CreateUserOnly(ByVal user As UserModels.UserClass) As String
        Dim message As String = String.Empty
        Try

            ' Each method here that touches login or powers opens a new connection from
            ' connectionStringLogin and releases it at End Using, so no connection or transaction
            ' is shared between calls.
            Using conn As New OleDbConnection(connectionStringLogin)
                conn.Open()
                ' Disposing the transaction without reaching Commit rolls it back, so an exception
                ' from ExecuteNonQuery undoes the insert before the catch block runs.
                Using sqlTrans As OleDbTransaction = conn.BeginTransaction(IsolationLevel.ReadCommitted)


                    Using sqlcmd As OleDbCommand = New OleDbCommand
                        sqlcmd.Connection = conn
                        sqlcmd.Transaction = sqlTrans
                        ' Eleven columns and eleven placeholders; the AddWithValue calls below
                        ' follow this exact column order, id first and typeId last.
                        sqlcmd.CommandText = "insert into login(id,soft,[name],pass,remark,used,usertype,desig,mobile,senior,typeId) values(?,?,?,?,?,?,?,?,?,?,?)"
                        sqlcmd.Parameters.AddWithValue("@id", user.Id)
                        sqlcmd.Parameters.AddWithValue("@soft", user.Soft)
                        sqlcmd.Parameters.AddWithValue("@name", user.Name)
                        sqlcmd.Parameters.AddWithValue("@pass", user.Pass)
                        sqlcmd.Parameters.AddWithValue("@remark", user.Remark)
                        sqlcmd.Parameters.AddWithValue("@used", user.Used)
                        sqlcmd.Parameters.AddWithValue("@usertype", user.Usertype)
                        sqlcmd.Parameters.AddWithValue("@desig", user.Desig)
                        sqlcmd.Parameters.AddWithValue("@mobile", user.Mobile)
                        sqlcmd.Parameters.AddWithValue("@senior", user.Senior)
                        sqlcmd.Parameters.AddWithValue("@typeid", user.TypeId)
                        sqlcmd.ExecuteNonQuery()

                    End Using

                    ' Reached only if the insert did not throw; until this point the row is not
                    ' committed.
                    sqlTrans.Commit()
                End Using
                conn.Close()
            End Using
        Catch ex As Exception

        End Try
        ' Still String.Empty here, whether the insert committed or the catch swallowed an
        ' exception.
        Return message
    End Function
    ''' <summary>
    ''' Creates the login row and replaces the powers row in one transaction, so either both tables
    ''' change or neither does. Nothing here ties Power.Userid to user.Id; the caller must set them
    ''' to the same value for the powers row to belong to the new login row.
    ''' </summary>
    Public Function CreateUserWithPowers(ByVal user As UserModels.UserClass, ByVal Power As UserModels.PowersTableClass) As String
        Dim message As String = String.Empty
        Try

            Using conn As New OleDbConnection(connectionStringLogin)
                conn.Open()
                Using sqlTrans As OleDbTransaction = conn.BeginTransaction(IsolationLevel.ReadCommitted)


                    Using sqlcmd As OleDbCommand = New OleDbCommand
                        sqlcmd.Connection = conn
                        sqlcmd.Transaction = sqlTrans
                        sqlcmd.CommandText = "insert into login(id,soft,[name],pass,remark,used,usertype,desig,mobile,senior,typeId) values(?,?,?,?,?,?,?,?,?,?,?)"
                        sqlcmd.Parameters.AddWithValue("@id", user.Id)
                        sqlcmd.Parameters.AddWithValue("@soft", user.Soft)
                        sqlcmd.Parameters.AddWithValue("@name", user.Name)
                        sqlcmd.Parameters.AddWithValue("@pass", user.Pass)
                        sqlcmd.Parameters.AddWithValue("@remark", user.Remark)
                        sqlcmd.Parameters.AddWithValue("@used", user.Used)
                        sqlcmd.Parameters.AddWithValue("@usertype", user.Usertype)
                        sqlcmd.Parameters.AddWithValue("@desig", user.Desig)
                        sqlcmd.Parameters.AddWithValue("@mobile", user.Mobile)
                        sqlcmd.Parameters.AddWithValue("@senior", user.Senior)
                        sqlcmd.Parameters.AddWithValue("@typeid", user.TypeId)
                        sqlcmd.ExecuteNonQuery()

                    End Using

                    ' Clears any existing powers row for this userid before the insert below, so
                    ' calling this for an id that already had powers replaces them instead of
                    ' leaving two rows. When no row exists the delete simply affects zero rows.
                    Using sqlcmd As OleDbCommand = New OleDbCommand
                        sqlcmd.Connection = conn
                        sqlcmd.Transaction = sqlTrans
                        sqlcmd.CommandText = "delete from powers where userid=? "
                        sqlcmd.Parameters.AddWithValue("@userid", Power.Userid)
                        sqlcmd.ExecuteNonQuery()

                    End Using
                    Using sqlcmd As OleDbCommand = New OleDbCommand
                        sqlcmd.Connection = conn
                        sqlcmd.Transaction = sqlTrans
                        ' Lists 61 columns, userid first and slPrnDays last; the 61 AddWithValue
                        ' calls that follow must keep this order because the ? marks bind by
                        ' position.
                        sqlcmd.CommandText = "INSERT INTO powers
           (userid,username,userpass,mainhot,itemdeleteable,ledgerdeleteable,itemeditable,ledgereditable,
           misc1,misc2,misc3,misc4,misc5,misc6,misc7,pow1,pow2,pow3,pow4,pow5,pow6,pow7,pow8,pow9,
           sbDay,scDay,pbDay,pcDay,siDay,srDay,soDay,poDay,sjDay,srbDay,srcDay,prbDay,prcDay,
           srebDay,srecDay,prebDay,precDay,ribDay,ricDay,rrbDay,rrcDay,
           oiDay,orDay,sstime,ssptime,godwon,recDay,payDay,jrnDay,conDay,
           dbnDay,crnDay,slaDay,praDay,intDay,tdsDay,slPrnDays) 
            values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,
           ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        ' Power.Userid binds both the delete above and this insert, so the removed
                        ' row and the new row share one key.
                        sqlcmd.Parameters.AddWithValue("@userid", Power.Userid)
                        sqlcmd.Parameters.AddWithValue("@username", Power.Username)
                        sqlcmd.Parameters.AddWithValue("@userpass", Power.Userpass)
                        sqlcmd.Parameters.AddWithValue("@mainhot", Power.Mainhot)
                        sqlcmd.Parameters.AddWithValue("@itemdeleteable", Power.Itemdeleteable)
                        sqlcmd.Parameters.AddWithValue("@ledgerdeleteable", Power.Ledgerdeleteable)
                        sqlcmd.Parameters.AddWithValue("@itemeditable", Power.Itemeditable)
                        sqlcmd.Parameters.AddWithValue("@ledgereditable", Power.Ledgereditable)
                        sqlcmd.Parameters.AddWithValue("@misc1", Power.Misc1)
                        sqlcmd.Parameters.AddWithValue("@misc2", Power.Misc2)
                        sqlcmd.Parameters.AddWithValue("@misc3", Power.Misc3)
                        sqlcmd.Parameters.AddWithValue("@misc4", Power.Misc4)
                        sqlcmd.Parameters.AddWithValue("@misc5", Power.Misc5)
                        sqlcmd.Parameters.AddWithValue("@misc6", Power.Misc6)
                        sqlcmd.Parameters.AddWithValue("@misc7", Power.Misc7)
                        sqlcmd.Parameters.AddWithValue("@pow1", Power.Pow1)
                        sqlcmd.Parameters.AddWithValue("@pow2", Power.Pow2)
                        sqlcmd.Parameters.AddWithValue("@pow3", Power.Pow3)
                        sqlcmd.Parameters.AddWithValue("@pow4", Power.Pow4)
                        sqlcmd.Parameters.AddWithValue("@pow5", Power.Pow5)
                        sqlcmd.Parameters.AddWithValue("@pow6", Power.Pow6)
                        sqlcmd.Parameters.AddWithValue("@pow7", Power.Pow7)
                        sqlcmd.Parameters.AddWithValue("@pow8", Power.Pow8)
                        sqlcmd.Parameters.AddWithValue("@pow9", Power.Pow9)
                        sqlcmd.Parameters.AddWithValue("@sbDay", Power.SbDay)
                        sqlcmd.Parameters.AddWithValue("@scDay", Power.ScDay)
                        sqlcmd.Parameters.AddWithValue("@pbDay", Power.PbDay)
                        sqlcmd.Parameters.AddWithValue("@pcDay", Power.PcDay)
                        sqlcmd.Parameters.AddWithValue("@siDay", Power.SiDay)
                        sqlcmd.Parameters.AddWithValue("@srDay", Power.SrDay)
                        sqlcmd.Parameters.AddWithValue("@soDay", Power.SoDay)
                        sqlcmd.Parameters.AddWithValue("@poDay", Power.PoDay)
                        sqlcmd.Parameters.AddWithValue("@sjDay", Power.SjDay)
                        sqlcmd.Parameters.AddWithValue("@srbDay", Power.SrbDay)
                        sqlcmd.Parameters.AddWithValue("@srcDay", Power.SrcDay)
                        sqlcmd.Parameters.AddWithValue("@prbDay", Power.PrbDay)
                        sqlcmd.Parameters.AddWithValue("@prcDay", Power.PrcDay)
                        sqlcmd.Parameters.AddWithValue("@srebDay", Power.SrebDay)
                        sqlcmd.Parameters.AddWithValue("@srecDay", Power.SrecDay)
                        sqlcmd.Parameters.AddWithValue("@prebDay", Power.PrebDay)
                        sqlcmd.Parameters.AddWithValue("@precDay", Power.PrecDay)
                        sqlcmd.Parameters.AddWithValue("@ribDay", Power.RibDay)
                        sqlcmd.Parameters.AddWithValue("@ricDay", Power.RicDay)
                        sqlcmd.Parameters.AddWithValue("@rrbDay", Power.RrbDay)
                        sqlcmd.Parameters.AddWithValue("@rrcDay", Power.RrcDay)
                        sqlcmd.Parameters.AddWithValue("@oiDay", Power.OiDay)
                        sqlcmd.Parameters.AddWithValue("@orDay", Power.OrDay)
                        sqlcmd.Parameters.AddWithValue("@sstime", Power.Sstime)
                        sqlcmd.Parameters.AddWithValue("@ssptime", Power.Ssptime)
                        sqlcmd.Parameters.AddWithValue("@godwon", Power.Godwon)
                        sqlcmd.Parameters.AddWithValue("@recDay", Power.RecDay)
                        sqlcmd.Parameters.AddWithValue("@payDay", Power.PayDay)
                        sqlcmd.Parameters.AddWithValue("@jrnDay", Power.JrnDay)
                        sqlcmd.Parameters.AddWithValue("@conDay", Power.ConDay)
                        sqlcmd.Parameters.AddWithValue("@dbnDay", Power.DbnDay)
                        sqlcmd.Parameters.AddWithValue("@crnDay", Power.CrnDay)
                        sqlcmd.Parameters.AddWithValue("@slaDay", Power.SlaDay)
                        sqlcmd.Parameters.AddWithValue("@praDay", Power.PraDay)
                        sqlcmd.Parameters.AddWithValue("@intDay", Power.IntDay)
                        sqlcmd.Parameters.AddWithValue("@tdsDay", Power.TdsDay)
                        sqlcmd.Parameters.AddWithValue("@slPrnDays", Power.SlPrnDays)

                        sqlcmd.ExecuteNonQuery()

                    End Using

                    ' Commits the login insert, the delete and the powers insert together; if any
                    ' of the three threw, none of them is kept.
                    sqlTrans.Commit()
                End Using
                conn.Close()
            End Using
        Catch ex As Exception

        End Try
        ' Returns the empty message in every case, as CreateUserOnly does.
        Return message
    End Function
    ''' <summary>
    ''' Overwrites an existing login row and its powers row in one transaction. The login update
    ''' sets every column except id and soft, so soft keeps its stored value. An update whose where
    ''' clause matches no row changes nothing and raises no error, so a user without a powers row is
    ''' left without one, whereas CreateUserWithPowers inserts.
    ''' </summary>
    Public Function UpdateUserWithPowers(ByVal user As UserModels.UserClass, ByVal Power As UserModels.PowersTableClass) As String
        Dim message As String = String.Empty
        Try

            Using conn As New OleDbConnection(connectionStringLogin)
                conn.Open()
                Using sqlTrans As OleDbTransaction = conn.BeginTransaction(IsolationLevel.ReadCommitted)

                    Using sqlcmd As OleDbCommand = New OleDbCommand
                        sqlcmd.Connection = conn
                        sqlcmd.Transaction = sqlTrans
                        ' Nine set columns plus the id in the where clause make ten placeholders,
                        ' so @id is added last to match its position at the end of the text;
                        ' moving the id test elsewhere in the statement would require moving its
                        ' AddWithValue call too.
                        sqlcmd.CommandText = "update login set [name]=?,pass=?,remark=?,used=?,usertype=?,desig=?,mobile=?,senior=?,typeId=? where id=? "

                        sqlcmd.Parameters.AddWithValue("@name", user.Name)
                        sqlcmd.Parameters.AddWithValue("@pass", user.Pass)
                        sqlcmd.Parameters.AddWithValue("@remark", user.Remark)
                        sqlcmd.Parameters.AddWithValue("@used", user.Used)
                        sqlcmd.Parameters.AddWithValue("@usertype", user.Usertype)
                        sqlcmd.Parameters.AddWithValue("@desig", user.Desig)
                        sqlcmd.Parameters.AddWithValue("@mobile", user.Mobile)
                        sqlcmd.Parameters.AddWithValue("@senior", user.Senior)
                        sqlcmd.Parameters.AddWithValue("@typeid", user.TypeId)
                        sqlcmd.Parameters.AddWithValue("@id", user.Id)

                        sqlcmd.ExecuteNonQuery()

                    End Using

                    Using sqlcmd As OleDbCommand = New OleDbCommand
                        sqlcmd.Connection = conn
                        sqlcmd.Transaction = sqlTrans
                        ' Sets 60 columns and filters on userid, giving 61 values: the set values
                        ' in column order, then Power.Userid last for the where clause. The userid
                        ' column itself is never changed.
                        sqlcmd.CommandText = "update powers set username=?,userpass=?,mainhot=?,itemdeleteable=?,ledgerdeleteable=?,itemeditable=?,ledgereditable=?
                        ,misc1=?,misc2=?,misc3=?,misc4=?,misc5=?,misc6=?,misc7=?
                        ,pow1=?,pow2=?,pow3=?,pow4=?,pow5=?,pow6=?,pow7=?,pow8=?,pow9=?
                        ,sbDay=?,scDay=?,pbDay=?,pcDay=?,siDay=?,srDay=?,soDay=?,poDay=?,sjDay=?,srbDay=?,srcDay=?
                        ,prbDay=?,prcDay=?,srebDay=?,srecDay=?,prebDay=?,precDay=?,ribDay=?,ricDay=?,rrbDay=?,rrcDay=?
                        ,oiDay=?,orDay=?,sstime=?,ssptime=?,godwon=?,recDay=?,payDay=?,jrnDay=?,conDay=?
                        ,dbnDay=?,crnDay=?,slaDay=?,praDay=?,intDay=?,tdsDay=?,slPrnDays=? 
                        where userid=?"
                        sqlcmd.Parameters.AddWithValue("@username", Power.Username)
                        sqlcmd.Parameters.AddWithValue("@userpass", Power.Userpass)
                        sqlcmd.Parameters.AddWithValue("@mainhot", Power.Mainhot)
                        sqlcmd.Parameters.AddWithValue("@itemdeleteable", Power.Itemdeleteable)
                        sqlcmd.Parameters.AddWithValue("@ledgerdeleteable", Power.Ledgerdeleteable)
                        sqlcmd.Parameters.AddWithValue("@itemeditable", Power.Itemeditable)
                        sqlcmd.Parameters.AddWithValue("@ledgereditable", Power.Ledgereditable)
                        sqlcmd.Parameters.AddWithValue("@misc1", Power.Misc1)
                        sqlcmd.Parameters.AddWithValue("@misc2", Power.Misc2)
                        sqlcmd.Parameters.AddWithValue("@misc3", Power.Misc3)
                        sqlcmd.Parameters.AddWithValue("@misc4", Power.Misc4)
                        sqlcmd.Parameters.AddWithValue("@misc5", Power.Misc5)
                        sqlcmd.Parameters.AddWithValue("@misc6", Power.Misc6)
                        sqlcmd.Parameters.AddWithValue("@misc7", Power.Misc7)
                        sqlcmd.Parameters.AddWithValue("@pow1", Power.Pow1)
                        sqlcmd.Parameters.AddWithValue("@pow2", Power.Pow2)
                        sqlcmd.Parameters.AddWithValue("@pow3", Power.Pow3)
                        sqlcmd.Parameters.AddWithValue("@pow4", Power.Pow4)
                        sqlcmd.Parameters.AddWithValue("@pow5", Power.Pow5)
                        sqlcmd.Parameters.AddWithValue("@pow6", Power.Pow6)
                        sqlcmd.Parameters.AddWithValue("@pow7", Power.Pow7)
                        sqlcmd.Parameters.AddWithValue("@pow8", Power.Pow8)
                        sqlcmd.Parameters.AddWithValue("@pow9", Power.Pow9)
                        sqlcmd.Parameters.AddWithValue("@sbDay", Power.SbDay)
                        sqlcmd.Parameters.AddWithValue("@scDay", Power.ScDay)
                        sqlcmd.Parameters.AddWithValue("@pbDay", Power.PbDay)
                        sqlcmd.Parameters.AddWithValue("@pcDay", Power.PcDay)
                        sqlcmd.Parameters.AddWithValue("@siDay", Power.SiDay)
                        sqlcmd.Parameters.AddWithValue("@srDay", Power.SrDay)
                        sqlcmd.Parameters.AddWithValue("@soDay", Power.SoDay)
                        sqlcmd.Parameters.AddWithValue("@poDay", Power.PoDay)
                        sqlcmd.Parameters.AddWithValue("@sjDay", Power.SjDay)
                        sqlcmd.Parameters.AddWithValue("@srbDay", Power.SrbDay)
                        sqlcmd.Parameters.AddWithValue("@srcDay", Power.SrcDay)
                        sqlcmd.Parameters.AddWithValue("@prbDay", Power.PrbDay)
                        sqlcmd.Parameters.AddWithValue("@prcDay", Power.PrcDay)
                        sqlcmd.Parameters.AddWithValue("@srebDay", Power.SrebDay)
                        sqlcmd.Parameters.AddWithValue("@srecDay", Power.SrecDay)
                        sqlcmd.Parameters.AddWithValue("@prebDay", Power.PrebDay)
                        sqlcmd.Parameters.AddWithValue("@precDay", Power.PrecDay)
                        sqlcmd.Parameters.AddWithValue("@ribDay", Power.RibDay)
                        sqlcmd.Parameters.AddWithValue("@ricDay", Power.RicDay)
                        sqlcmd.Parameters.AddWithValue("@rrbDay", Power.RrbDay)
                        sqlcmd.Parameters.AddWithValue("@rrcDay", Power.RrcDay)
                        sqlcmd.Parameters.AddWithValue("@oiDay", Power.OiDay)
                        sqlcmd.Parameters.AddWithValue("@orDay", Power.OrDay)
                        sqlcmd.Parameters.AddWithValue("@sstime", Power.Sstime)
                        sqlcmd.Parameters.AddWithValue("@ssptime", Power.Ssptime)
                        sqlcmd.Parameters.AddWithValue("@godwon", Power.Godwon)
                        sqlcmd.Parameters.AddWithValue("@recDay", Power.RecDay)
                        sqlcmd.Parameters.AddWithValue("@payDay", Power.PayDay)
                        sqlcmd.Parameters.AddWithValue("@jrnDay", Power.JrnDay)
                        sqlcmd.Parameters.AddWithValue("@conDay", Power.ConDay)
                        sqlcmd.Parameters.AddWithValue("@dbnDay", Power.DbnDay)
                        sqlcmd.Parameters.AddWithValue("@crnDay", Power.CrnDay)
                        sqlcmd.Parameters.AddWithValue("@slaDay", Power.SlaDay)
                        sqlcmd.Parameters.AddWithValue("@praDay", Power.PraDay)
                        sqlcmd.Parameters.AddWithValue("@intDay", Power.IntDay)
                        sqlcmd.Parameters.AddWithValue("@tdsDay", Power.TdsDay)
                        sqlcmd.Parameters.AddWithValue("@slPrnDays", Power.SlPrnDays)
                        sqlcmd.Parameters.AddWithValue("@userid", Power.Userid)
                        sqlcmd.ExecuteNonQuery()

                    End Using

                    ' Both updates commit together; an exception in the powers update also rolls
                    ' back the login change made just before it.
                    sqlTrans.Commit()
                End Using
                conn.Close()
            End Using
        Catch ex As Exception

        End Try
        Return message
    End Function
    ''' <summary>
    ''' Updates one powers row alone, leaving login untouched, using the same 61-value statement as
    ''' UpdateUserWithPowers. A userid with no powers row stays without one, because the update
    ''' inserts nothing.
    ''' </summary>
    Public Function UpdateUserPowers(ByVal Power As UserModels.PowersTableClass) As String
        Dim message As String = String.Empty
        Try

            Using conn As New OleDbConnection(connectionStringLogin)
                conn.Open()
                Using sqlTrans As OleDbTransaction = conn.BeginTransaction(IsolationLevel.ReadCommitted)


                    Using sqlcmd As OleDbCommand = New OleDbCommand
                        sqlcmd.Connection = conn
                        sqlcmd.Transaction = sqlTrans
                        sqlcmd.CommandText = "update powers set username=?,userpass=?,mainhot=?,itemdeleteable=?,ledgerdeleteable=?,itemeditable=?,ledgereditable=?
                        ,misc1=?,misc2=?,misc3=?,misc4=?,misc5=?,misc6=?,misc7=?
                        ,pow1=?,pow2=?,pow3=?,pow4=?,pow5=?,pow6=?,pow7=?,pow8=?,pow9=?
                        ,sbDay=?,scDay=?,pbDay=?,pcDay=?,siDay=?,srDay=?,soDay=?,poDay=?,sjDay=?,srbDay=?,srcDay=?
                        ,prbDay=?,prcDay=?,srebDay=?,srecDay=?,prebDay=?,precDay=?,ribDay=?,ricDay=?,rrbDay=?,rrcDay=?
                        ,oiDay=?,orDay=?,sstime=?,ssptime=?,godwon=?,recDay=?,payDay=?,jrnDay=?,conDay=?
                        ,dbnDay=?,crnDay=?,slaDay=?,praDay=?,intDay=?,tdsDay=?,slPrnDays=? 
                        where userid=?"
                        sqlcmd.Parameters.AddWithValue("@username", Power.Username)
                        sqlcmd.Parameters.AddWithValue("@userpass", Power.Userpass)
                        sqlcmd.Parameters.AddWithValue("@mainhot", Power.Mainhot)
                        sqlcmd.Parameters.AddWithValue("@itemdeleteable", Power.Itemdeleteable)
                        sqlcmd.Parameters.AddWithValue("@ledgerdeleteable", Power.Ledgerdeleteable)
                        sqlcmd.Parameters.AddWithValue("@itemeditable", Power.Itemeditable)
                        sqlcmd.Parameters.AddWithValue("@ledgereditable", Power.Ledgereditable)
                        sqlcmd.Parameters.AddWithValue("@misc1", Power.Misc1)
                        sqlcmd.Parameters.AddWithValue("@misc2", Power.Misc2)
                        sqlcmd.Parameters.AddWithValue("@misc3", Power.Misc3)
                        sqlcmd.Parameters.AddWithValue("@misc4", Power.Misc4)
                        sqlcmd.Parameters.AddWithValue("@misc5", Power.Misc5)
                        sqlcmd.Parameters.AddWithValue("@misc6", Power.Misc6)
                        sqlcmd.Parameters.AddWithValue("@misc7", Power.Misc7)
                        sqlcmd.Parameters.AddWithValue("@pow1", Power.Pow1)
                        sqlcmd.Parameters.AddWithValue("@pow2", Power.Pow2)
                        sqlcmd.Parameters.AddWithValue("@pow3", Power.Pow3)
                        sqlcmd.Parameters.AddWithValue("@pow4", Power.Pow4)
                        sqlcmd.Parameters.AddWithValue("@pow5", Power.Pow5)
                        sqlcmd.Parameters.AddWithValue("@pow6", Power.Pow6)
                        sqlcmd.Parameters.AddWithValue("@pow7", Power.Pow7)
                        sqlcmd.Parameters.AddWithValue("@pow8", Power.Pow8)
                        sqlcmd.Parameters.AddWithValue("@pow9", Power.Pow9)
                        sqlcmd.Parameters.AddWithValue("@sbDay", Power.SbDay)
                        sqlcmd.Parameters.AddWithValue("@scDay", Power.ScDay)
                        sqlcmd.Parameters.AddWithValue("@pbDay", Power.PbDay)
                        sqlcmd.Parameters.AddWithValue("@pcDay", Power.PcDay)
                        sqlcmd.Parameters.AddWithValue("@siDay", Power.SiDay)
                        sqlcmd.Parameters.AddWithValue("@srDay", Power.SrDay)
                        sqlcmd.Parameters.AddWithValue("@soDay", Power.SoDay)
                        sqlcmd.Parameters.AddWithValue("@poDay", Power.PoDay)
                        sqlcmd.Parameters.AddWithValue("@sjDay", Power.SjDay)
                        sqlcmd.Parameters.AddWithValue("@srbDay", Power.SrbDay)
                        sqlcmd.Parameters.AddWithValue("@srcDay", Power.SrcDay)
                        sqlcmd.Parameters.AddWithValue("@prbDay", Power.PrbDay)
                        sqlcmd.Parameters.AddWithValue("@prcDay", Power.PrcDay)
                        sqlcmd.Parameters.AddWithValue("@srebDay", Power.SrebDay)
                        sqlcmd.Parameters.AddWithValue("@srecDay", Power.SrecDay)
                        sqlcmd.Parameters.AddWithValue("@prebDay", Power.PrebDay)
                        sqlcmd.Parameters.AddWithValue("@precDay", Power.PrecDay)
                        sqlcmd.Parameters.AddWithValue("@ribDay", Power.RibDay)
                        sqlcmd.Parameters.AddWithValue("@ricDay", Power.RicDay)
                        sqlcmd.Parameters.AddWithValue("@rrbDay", Power.RrbDay)
                        sqlcmd.Parameters.AddWithValue("@rrcDay", Power.RrcDay)
                        sqlcmd.Parameters.AddWithValue("@oiDay", Power.OiDay)
                        sqlcmd.Parameters.AddWithValue("@orDay", Power.OrDay)
                        sqlcmd.Parameters.AddWithValue("@sstime", Power.Sstime)
                        sqlcmd.Parameters.AddWithValue("@ssptime", Power.Ssptime)
                        sqlcmd.Parameters.AddWithValue("@godwon", Power.Godwon)
                        sqlcmd.Parameters.AddWithValue("@recDay", Power.RecDay)
                        sqlcmd.Parameters.AddWithValue("@payDay", Power.PayDay)
                        sqlcmd.Parameters.AddWithValue("@jrnDay", Power.JrnDay)
                        sqlcmd.Parameters.AddWithValue("@conDay", Power.ConDay)
                        sqlcmd.Parameters.AddWithValue("@dbnDay", Power.DbnDay)
                        sqlcmd.Parameters.AddWithValue("@crnDay", Power.CrnDay)
                        sqlcmd.Parameters.AddWithValue("@slaDay", Power.SlaDay)
                        sqlcmd.Parameters.AddWithValue("@praDay", Power.PraDay)
                        sqlcmd.Parameters.AddWithValue("@intDay", Power.IntDay)
                        sqlcmd.Parameters.AddWithValue("@tdsDay", Power.TdsDay)
                        sqlcmd.Parameters.AddWithValue("@slPrnDays", Power.SlPrnDays)
                        sqlcmd.Parameters.AddWithValue("@userid", Power.Userid)
                        sqlcmd.ExecuteNonQuery()

                    End Using

                    sqlTrans.Commit()
                End Using
                conn.Close()
            End Using
        Catch ex As Exception

        End Try
        Return message
    End Function
    ''' <summary>
    ''' Applies many powers updates under one transaction: each list item becomes its own command,
    ''' and the single Commit after the loop makes them all take effect together. An exception on
    ''' any item, such as a Nothing entry, skips Commit, so the updates already run for earlier
    ''' items are rolled back too. A Nothing list throws at the loop and is swallowed by the catch;
    ''' an empty list runs no statements and commits an empty transaction.
    ''' </summary>
    Public Function UpdateGroupedUserPowers(ByVal PowerList As List(Of UserModels.PowersTableClass)) As String
        Dim message As String = String.Empty
        Try

            Using conn As New OleDbConnection(connectionStringLogin)
                conn.Open()
                Using sqlTrans As OleDbTransaction = conn.BeginTransaction(IsolationLevel.ReadCommitted)

                    For Each Power As UserModels.PowersTableClass In PowerList
                        ' A fresh command per item keeps each item's 61 parameters separate; a
                        ' reused command would need its Parameters cleared between items.
                        Using sqlcmd As OleDbCommand = New OleDbCommand
                            sqlcmd.Connection = conn
                            sqlcmd.Transaction = sqlTrans
                            sqlcmd.CommandText = "update powers set username=?,userpass=?,mainhot=?,itemdeleteable=?,ledgerdeleteable=?,itemeditable=?,ledgereditable=?
                        ,misc1=?,misc2=?,misc3=?,misc4=?,misc5=?,misc6=?,misc7=?
                        ,pow1=?,pow2=?,pow3=?,pow4=?,pow5=?,pow6=?,pow7=?,pow8=?,pow9=?
                        ,sbDay=?,scDay=?,pbDay=?,pcDay=?,siDay=?,srDay=?,soDay=?,poDay=?,sjDay=?,srbDay=?,srcDay=?
                        ,prbDay=?,prcDay=?,srebDay=?,srecDay=?,prebDay=?,precDay=?,ribDay=?,ricDay=?,rrbDay=?,rrcDay=?
                        ,oiDay=?,orDay=?,sstime=?,ssptime=?,godwon=?,recDay=?,payDay=?,jrnDay=?,conDay=?
                        ,dbnDay=?,crnDay=?,slaDay=?,praDay=?,intDay=?,tdsDay=?,slPrnDays=? 
                        where userid=?"
                            sqlcmd.Parameters.AddWithValue("@username", Power.Username)
                            sqlcmd.Parameters.AddWithValue("@userpass", Power.Userpass)
                            sqlcmd.Parameters.AddWithValue("@mainhot", Power.Mainhot)
                            sqlcmd.Parameters.AddWithValue("@itemdeleteable", Power.Itemdeleteable)
                            sqlcmd.Parameters.AddWithValue("@ledgerdeleteable", Power.Ledgerdeleteable)
                            sqlcmd.Parameters.AddWithValue("@itemeditable", Power.Itemeditable)
                            sqlcmd.Parameters.AddWithValue("@ledgereditable", Power.Ledgereditable)
                            sqlcmd.Parameters.AddWithValue("@misc1", Power.Misc1)
                            sqlcmd.Parameters.AddWithValue("@misc2", Power.Misc2)
                            sqlcmd.Parameters.AddWithValue("@misc3", Power.Misc3)
                            sqlcmd.Parameters.AddWithValue("@misc4", Power.Misc4)
                            sqlcmd.Parameters.AddWithValue("@misc5", Power.Misc5)
                            sqlcmd.Parameters.AddWithValue("@misc6", Power.Misc6)
                            sqlcmd.Parameters.AddWithValue("@misc7", Power.Misc7)
                            sqlcmd.Parameters.AddWithValue("@pow1", Power.Pow1)
                            sqlcmd.Parameters.AddWithValue("@pow2", Power.Pow2)
                            sqlcmd.Parameters.AddWithValue("@pow3", Power.Pow3)
                            sqlcmd.Parameters.AddWithValue("@pow4", Power.Pow4)
                            sqlcmd.Parameters.AddWithValue("@pow5", Power.Pow5)
                            sqlcmd.Parameters.AddWithValue("@pow6", Power.Pow6)
                            sqlcmd.Parameters.AddWithValue("@pow7", Power.Pow7)
                            sqlcmd.Parameters.AddWithValue("@pow8", Power.Pow8)
                            sqlcmd.Parameters.AddWithValue("@pow9", Power.Pow9)
                            sqlcmd.Parameters.AddWithValue("@sbDay", Power.SbDay)
                            sqlcmd.Parameters.AddWithValue("@scDay", Power.ScDay)
                            sqlcmd.Parameters.AddWithValue("@pbDay", Power.PbDay)
                            sqlcmd.Parameters.AddWithValue("@pcDay", Power.PcDay)
                            sqlcmd.Parameters.AddWithValue("@siDay", Power.SiDay)
                            sqlcmd.Parameters.AddWithValue("@srDay", Power.SrDay)
                            sqlcmd.Parameters.AddWithValue("@soDay", Power.SoDay)
                            sqlcmd.Parameters.AddWithValue("@poDay", Power.PoDay)
                            sqlcmd.Parameters.AddWithValue("@sjDay", Power.SjDay)
                            sqlcmd.Parameters.AddWithValue("@srbDay", Power.SrbDay)
                            sqlcmd.Parameters.AddWithValue("@srcDay", Power.SrcDay)
                            sqlcmd.Parameters.AddWithValue("@prbDay", Power.PrbDay)
                            sqlcmd.Parameters.AddWithValue("@prcDay", Power.PrcDay)
                            sqlcmd.Parameters.AddWithValue("@srebDay", Power.SrebDay)
                            sqlcmd.Parameters.AddWithValue("@srecDay", Power.SrecDay)
                            sqlcmd.Parameters.AddWithValue("@prebDay", Power.PrebDay)
                            sqlcmd.Parameters.AddWithValue("@precDay", Power.PrecDay)
                            sqlcmd.Parameters.AddWithValue("@ribDay", Power.RibDay)
                            sqlcmd.Parameters.AddWithValue("@ricDay", Power.RicDay)
                            sqlcmd.Parameters.AddWithValue("@rrbDay", Power.RrbDay)
                            sqlcmd.Parameters.AddWithValue("@rrcDay", Power.RrcDay)
                            sqlcmd.Parameters.AddWithValue("@oiDay", Power.OiDay)
                            sqlcmd.Parameters.AddWithValue("@orDay", Power.OrDay)
                            sqlcmd.Parameters.AddWithValue("@sstime", Power.Sstime)
                            sqlcmd.Parameters.AddWithValue("@ssptime", Power.Ssptime)
                            sqlcmd.Parameters.AddWithValue("@godwon", Power.Godwon)
                            sqlcmd.Parameters.AddWithValue("@recDay", Power.RecDay)
                            sqlcmd.Parameters.AddWithValue("@payDay", Power.PayDay)
                            sqlcmd.Parameters.AddWithValue("@jrnDay", Power.JrnDay)
                            sqlcmd.Parameters.AddWithValue("@conDay", Power.ConDay)
                            sqlcmd.Parameters.AddWithValue("@dbnDay", Power.DbnDay)
                            sqlcmd.Parameters.AddWithValue("@crnDay", Power.CrnDay)
                            sqlcmd.Parameters.AddWithValue("@slaDay", Power.SlaDay)
                            sqlcmd.Parameters.AddWithValue("@praDay", Power.PraDay)
                            sqlcmd.Parameters.AddWithValue("@intDay", Power.IntDay)
                            sqlcmd.Parameters.AddWithValue("@tdsDay", Power.TdsDay)
                            sqlcmd.Parameters.AddWithValue("@slPrnDays", Power.SlPrnDays)
                            sqlcmd.Parameters.AddWithValue("@userid", Power.Userid)
                            sqlcmd.ExecuteNonQuery()

                        End Using
                    Next
                    ' Reached only after every item's update ran without throwing.
                    sqlTrans.Commit()
                End Using
                conn.Close()

            End Using
        Catch ex As Exception

        End Try
        Return message
    End Function
    ''' <summary>
    ''' Replaces a user's butpath rows in every database named by the selected CompDT rows. For each
    ''' row it opens that row's database, deletes the stored rows for the first list item's Usid and
    ''' inserts every item, committing once per database. Each database has its own transaction and
    ''' the catch sits outside the loop, so an exception in one database rolls back only that
    ''' database and stops the loop; databases handled earlier stay committed and later ones are not
    ''' touched.
    ''' </summary>
    Public Function CreateButPath(ByVal ButPathList As List(Of UserModels.ButpathClass)) As String
        Dim message As String = String.Empty
        Try

            ' Selects the CompDT rows whose type column equals this literal, sorted by id, so
            ' databases are processed in ascending id order. Each row's id becomes part of a
            ' database name below.
            Dim row() As DataRow = CompDT.Select("type='ZZZZZYYYY'", "id")
            For Each dr As DataRow In row
                Dim cmpDB As String = String.Empty
                ' DataFrom picks the storage: the string "server" selects a SQL Server catalog
                ' through SQLOLEDB, and any other value selects a local Jet file.
                If DataFrom = "server" Then
                    ' The catalog name is ServerDataBase followed by _hms_ and the row id; for
                    ' example ServerDataBase "acct" with id 3 gives catalog acct_hms_3.
                    cmpDB = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & "_hms_" & dr("id") & ";uid=" & ServerUserId & ";password=" & ServerUserPass
                Else
                    ' The file is hms-<id>.MDB in the data folder under the application directory,
                    ' opened with dbPass; id 3 gives data\hms-3.MDB.
                    cmpDB = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & dr("id") & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                End If
                Using conn As New OleDbConnection(cmpDB)
                    conn.Open()
                    Using sqlTrans As OleDbTransaction = conn.BeginTransaction(IsolationLevel.ReadCommitted)

                        Using sqlcmd As OleDbCommand = New OleDbCommand
                            sqlcmd.Connection = conn
                            sqlcmd.Transaction = sqlTrans
                            ' Deletes by the Usid of the first list item only, so every item is
                            ' expected to carry that same Usid; items with another Usid are
                            ' inserted without their old rows being cleared. An empty list makes
                            ' ButPathList(0) throw inside the first database's transaction, which
                            ' ends the method through the catch before any database is changed.
                            sqlcmd.CommandText = "delete from butpath where usid=?"
                            sqlcmd.Parameters.AddWithValue("@usid", ButPathList(0).Usid)
                            sqlcmd.ExecuteNonQuery()

                            ' The inserts share the delete's connection and transaction, so the
                            ' delete and all inserts for this database commit or roll back as one.
                            For Each ButPath As UserModels.ButpathClass In ButPathList
                                Using sqlcmd1 As OleDbCommand = New OleDbCommand
                                    sqlcmd1.Connection = conn
                                    sqlcmd1.Transaction = sqlTrans
                                    ' Each id comes from the item instead of being generated, so
                                    ' the same ids are written into every database in the loop.
                                    sqlcmd1.CommandText = "insert into butpath(id,commname,path,usid,tasktype,remark1) values(?,?,?,?,?,?)"
                                    sqlcmd1.Parameters.AddWithValue("@id", ButPath.Id)
                                    sqlcmd1.Parameters.AddWithValue("@commname", ButPath.Commname)
                                    sqlcmd1.Parameters.AddWithValue("@path", ButPath.Path)
                                    sqlcmd1.Parameters.AddWithValue("@usid", ButPath.Usid)
                                    sqlcmd1.Parameters.AddWithValue("@tasktype", ButPath.Tasktype)
                                    sqlcmd1.Parameters.AddWithValue("@remark1", ButPath.Remark1)
                                    sqlcmd1.ExecuteNonQuery()
                                End Using
                            Next
                        End Using
                        ' Commits this database's rows before the loop moves on to the next CompDT
                        ' row.
                        sqlTrans.Commit()
                    End Using
                    conn.Close()
                End Using
            Next
        Catch ex As Exception

        End Try
        Return message
    End Function
    ''' <summary>
    ''' Looks up the senior of userid and returns that senior's login row as JSON text. When the
    ''' user does not exist or its senior value matches no id, the table stays empty and the
    ''' UserClass as newly constructed is serialized instead.
    ''' </summary>
    Public Function GetSeniorUserDetails(ByVal userid As Double) As String
        Dim message As String = String.Empty
        Dim dt As New DataTable
        Dim userclass As New UserModels.UserClass
        Try
            Using conn As New OleDbConnection(connectionStringLogin)
                conn.Open()
                Using sqlcmd As OleDbCommand = New OleDbCommand
                    sqlcmd.Connection = conn
                    ' The subquery reads the senior column of the given user and the outer query
                    ' returns the row whose id equals it; for example, if user 7 has senior 2, the
                    ' row of user 2 comes back.
                    sqlcmd.CommandText = "select * from login where id=(select senior from login where id=?)"
                    sqlcmd.Parameters.AddWithValue("@id", userid)
                    Using da As New OleDbDataAdapter(sqlcmd)
                        da.Fill(dt)
                    End Using
                End Using
                conn.Close()
            End Using
            ' Only the first row is used; any further matches are ignored.
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                ' Each column is assigned to a UserClass property; if a column holds a database
                ' null or a value that will not convert, the assignment throws, the catch skips
                ' serialization, and the method returns an empty string instead of partial JSON.
                userclass.Id = dr("id")
                userclass.Soft = dr("soft")
                userclass.Name = dr("name")
                userclass.Pass = dr("pass")
                userclass.Remark = dr("remark")
                userclass.Used = dr("used")
                userclass.Usertype = dr("usertype")
                userclass.Desig = dr("desig")
                userclass.Mobile = dr("mobile")
                userclass.Senior = dr("senior")
                userclass.TypeId = dr("typeid")
            End If
            ' Serialization runs whether or not a row was found, so a missing senior still yields
            ' JSON instead of an empty string.
            Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
            message = js.Serialize(userclass)
        Catch ex As Exception

        End Try
        Return message
    End Function
    ''' <summary>
    ''' Chooses which mobile number goes with a discount of the given size and returns it inside a
    ''' serialized UserClass. If the senior has a mobile and discount does not exceed the senior's
    ''' MaximumDiscount, the senior record is returned unchanged. Otherwise Mobile and Name are both
    ''' replaced by CuInfo.phone.Mobile when it is set, or else by the compMobile text; if neither
    ''' is available, the senior record goes back as it was. This method has no Try, so exceptions
    ''' from the lookups or from reading Mobile reach the caller.
    ''' </summary>
    Public Function GetSeniorMobile(ByVal userid As Double, ByVal discount As Double) As String
        Dim message As String = String.Empty
        Dim seniorMobile As String = String.Empty
        Dim js As New System.Web.Script.Serialization.JavaScriptSerializer
        Dim msj As String = String.Empty
        Dim user As New UserModels.UserClass
        ' GetSeniorUserDetails hands back either UserClass JSON or an empty string; a Nothing
        ' result from Deserialize is replaced by a new UserClass on the next line so the property
        ' reads below have an object.
        user = js.Deserialize(Of UserModels.UserClass)(GetSeniorUserDetails(userid))
        If user Is Nothing Then user = New UserModels.UserClass
        Dim UserPower As New UserPowersClass
        'senior user maximum discount permission
        UserPower = js.Deserialize(Of UserPowersClass)(GetUserPower(user.Id, True))
        'set senior user
        If user.Mobile.Length > 0 AndAlso discount <= UserPower.MaximumDiscount Then
            ' The comparison is inclusive: with MaximumDiscount 10, a discount of 10 takes this
            ' branch and keeps the senior's number, while 10.5 falls through to the else branch.
            seniorMobile = user.Mobile
        Else
            ' CuInfo.phone.Mobile takes precedence over compMobile; the IsNot Nothing test keeps
            ' Length from being read on Nothing.
            If CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0 Then
                user.Mobile = CuInfo.phone.Mobile
                ' Name is overwritten with the number as well, so the returned record no longer
                ' carries the senior's name.
                user.Name = CuInfo.phone.Mobile
            ElseIf String.IsNullOrEmpty(CuInfo.phone.Mobile) AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0 Then
                user.Mobile = Replace(compMobile, "Mobile :", "").Trim
                user.Name = Replace(compMobile, "Mobile :", "").Trim
            End If

        End If
        ' Every branch ends here, so when the method returns the caller gets UserClass JSON: the
        ' senior as read, a copy with the replaced number, or a newly constructed default.
        message = js.Serialize(user)
        Return message
    End Function
End Module
