' Brings OLE DB databases up to a newer schema by running CREATE TABLE and ALTER TABLE statements.
' The statements are built from shared type strings (textDataType, doubleDatatype, autoDataType,
' dateDataType) and the column clause columnSql. Each public sub opens its own connection, runs
' its statements one after another, and closes the connection at the end. The SMS sub and the
' myexceptions sub use connectionString, while the login sub uses connectionStringLogin. Every
' statement sits in its own Try with an empty Catch, so an existing table or column, or any other
' failure, skips only that statement. Because of this, a sub can run again on an already updated
' database without stopping partway.
Imports System.Data.OleDb
Imports WelsaVel.WavesSelfDoctor

Partial Module WavesSelfDoctor

    ''' <summary>
    ''' Adds the two SMS tables to the main database. It uses the type strings as they stand and
    ''' does not call Structure_DataTypes itself, so those strings must already hold their values
    ''' when this sub runs.
    ''' </summary>
    Public sub Update_NewTables_NewFields_forSMSandOthers()

        ' Shows the progress panel with the label at "0 %" and the bar at zero. Nothing in this
        ' file advances them, so the form keeps that state until other code changes or hides it.
        ' The Refresh calls repaint at once, so the panel appears before the blocking database
        ' work starts on the same thread.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

      Dim sql As String = String.Empty
        Dim companyName As String = String.Empty
        Dim AccName As String
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        ' Open is outside any Try. If the connection cannot be opened, the exception leaves the
        ' sub and the progress form stays on screen.
        con.Open()
        'Index Files    07/2022 
        Try
            ' id is a double column, and msg and msgId are text. If smsDefSetups already exists,
            ' the CREATE throws, the empty Catch swallows it, and the next statement still runs.
            sql= "Create table smsDefSetups (id " & doubleDatatype & ",msg " & textDataType & ",msgId " & textDataType & ") "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            ' Unlike smsDefSetups, smsSCH keeps its id as text. sendTime is also text, so any send
            ' time is stored as a string.
            sql= "Create table smsSCH (id " & textDataType & ",msgType " & textDataType & ",sendTime " & textDataType & ") "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Reached whatever the two statements did, since each failure is caught above.
        con.Close()
    End Sub
    ''' <summary>
    ''' Applies the login-database changes. It adds columns to login, powers and company, creates
    ''' the setups and userlog tables, and adds columns to calender. All statements run in the
    ''' written order on one open connection.
    ''' </summary>
    Public Sub Update_NewTables_NewFields_HMSLOGIN()
        ' Called first so that the type strings and columnSql used below are set before any SQL is
        ' built.
        Call Structure_DataTypes()
        'Base Files
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()
        Dim sql As String = String.Empty
        Dim companyName As String = String.Empty
        Dim AccName As String
        Dim con As New OleDbConnection
        ' Uses the login database, not the main database that the other two subs use.
        con.ConnectionString = connectionStringLogin
        con.Open()
        'Index Files    07/2022 
        Try
        ' Several columns are added in one statement. If the statement throws, the empty Catch
        ' hides which column caused the failure, and the statements after it still run.
        Sql= "alter table login "& columnSql & " usertype " & textDataType & ",desig " & textDataType & ",mobile " & textDataType & ",senior " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
            Sql= "alter table login " & columnSql & " typeId " & doubleDatatype & ",seniorId " & doubleDatatype & " "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        ' Here the table name and the first column meet columnSql with no spaces written around
        ' it. The SQL is only well formed when columnSql carries its own leading and trailing
        ' spaces. The same holds for every powers, company and calender statement written this
        ' way.
        Sql= "alter table powers" & columnSql & "pow1 " & textDataType & ",pow2 " & textDataType & ",pow3 " & textDataType & ",pow4 " & textDataType & ",pow5 " & textDataType & ",pow6 " & textDataType & ",pow7 " & textDataType & ",pow8 " & textDataType & ",pow9 " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "sbDay " & textDataType & ",scDay " & textDataType & ",pbDay " & textDataType & ",pcDay " & textDataType & ",siDay " & textDataType & ",srDay " & textDataType & ",soDay " & textDataType & ",poDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "sjDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        '****************************************************************************************************************
        '                                       ALTER TABLE [powers] ADD COLUMN [srcDay] TEXT
        '****************************************************************************************************************
        Try
      ' From here on, most powers columns are added one per statement. A column that already
      ' exists then skips only itself and does not block its neighbours.
      sql= "alter table powers" & columnSql & "srbDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "srcDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "prbDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "prcDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "srebDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "srecDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "prebDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "precDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "ribDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "ricDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "rrbDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        ' rrcDay, oiDay and orDay are added together, and oiDay and orDay are tried again alone
        ' just below. If this statement succeeded, those two fail as duplicates and are skipped.
        ' If it failed, they still get their own chance to be added.
        Sql= "alter table powers" & columnSql & "rrcDay " & textDataType & ",oiDay " & textDataType & ",orDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
      sql= "alter table powers" & columnSql & "oiDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table powers" & columnSql & "orDay " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try 'NOw 06/2023
        ' sstime and ssptime use doubleDatatype, so they hold numbers, unlike the text Day columns
        ' around them.
        Sql= "alter table powers" & columnSql & " sstime " & doubleDatatype & ",ssptime " & doubleDatatype & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try 'Working   11/2021 
            sql= "alter table powers" & columnSql & " godwon " & textDataType & " "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try 'Working   11/2021 
            ' Ten more text Day columns go to powers in one statement, so a failure on any of them
            ' is hidden together by the Catch.
            sql= "alter table powers" & columnSql & " recDay " & textDataType & ",payDay " & textDataType & ",jrnDay " & textDataType & ",conDay " & textDataType & ",dbnDay " & textDataType & ",crnDay " & textDataType & ",slaDay " & textDataType & ",praDay " & textDataType & ",intDay " & textDataType & ",tdsDay " & textDataType & " "

            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try 'Working   04/2022
            sql= "alter table powers" & columnSql & " slPrnDays " & textDataType & " "

            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
          '****************************************************************************************************************
        '                                       Create table setups
        '****************************************************************************************************************

        Try
            ' type, position and default are in brackets because they are reserved words in Access
            ' SQL. serial, position, length, position2 and length2 are written as long directly,
            ' so they do not follow the type variables.
            sql = "Create table setups([type] " & textDataType & ",mainm " & textDataType & ",subm " & textDataType & ",serial long,question " & textDataType & ",answer " & textDataType & ",opt " & textDataType & ",fldname " & textDataType & ",[position] long,length long,[default] " & textDataType & ",answer2 " & textDataType & ",fldname2 " & textDataType & ",position2 long,length2 long, misc1 " & textDataType & ",misc2 " & textDataType & ",misc3 " & textDataType & ",misc4 " & textDataType & ")"
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        '******************************************************************************************************************
        '                                       ALTER TABLE [Company] ADD COLUMN [State] TEXT

        'State,cont,pincode,pass,netpass,misc1,misc2,misc3,misc4

        '******************************************************************************************************************
        Try
        ' Adds state, contact, pincode, two password fields and four misc columns to company, all
        ' as text.
        Sql= "alter table company" & columnSql & "state " & textDataType & ",cont " & textDataType & ",pincode " & textDataType & ",pass " & textDataType & ",netpass " & textDataType & ", misc1 " & textDataType & ",misc2 " & textDataType & ",misc3 " & textDataType & ",misc4 " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try


        '****************************************************************************************************************
        '                                       ALTER TABLE [Company] ADD COLUMN 
        '****************************************************************************************************************
        Try
        Sql= "alter table company" & columnSql & "compcst " & textDataType & ",compdl " & textDataType & ",compmdl " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try
        Sql= "alter table company" & columnSql & "compcountry " & textDataType & ""
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try 'Working   01-12-2022 06-2023
            sql= "alter table company" & columnSql & " foldersync " & textDataType & ", branchsync " & textDataType & " "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try 'Working   01-12-2022 06-2023
            ' This one statement adds thirty-two text columns to company: stno, images, term1 to
            ' term15, decl1 to decl5, comp1, comp2 and two sets of four bank fields. If any one
            ' column makes it throw, the Catch hides which one.
            sql= "alter table company" & columnSql & " stno " & textDataType & ", images " & textDataType & ", term1 " & textDataType & ", term2 " & textDataType & ", term3 " & textDataType & ", term4 " & textDataType & ", term5 " & textDataType & ", term6 " & textDataType & ", term7 " & textDataType & ", term8 " & textDataType & ", term9 " & textDataType & ", term10 " & textDataType & ", term11 " & textDataType & ", term12 " & textDataType & ", term13 " & textDataType & ", term14 " & textDataType & ", term15 " & textDataType & ", decl1 " & textDataType & ", decl2 " & textDataType & ", decl3 " & textDataType & ", decl4 " & textDataType & ", decl5 " & textDataType & ", comp1 " & textDataType & ", comp2 " & textDataType & ", bankn1 " & textDataType & ", banka1 " & textDataType & ", banki1 " & textDataType & ", bankb1 " & textDataType & ", bankn2 " & textDataType & ", banka2 " & textDataType & ", banki2 " & textDataType & ", bankb2 " & textDataType & " "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try 'Working   01-12-2022
            sql= "alter table company" & columnSql & " images1 " & textDataType & " "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try 'Working   07-12-2022
            sql= "alter table company " & columnSql & " couponno " & textDataType & ",exckey " & textDataType & ",licDown " & textDataType & " "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try 'Working   23-11-2022
    ' calender gets startTime as a date column and reminder as a double. dsc, atype, status and
    ' duration are text, so a duration is stored as a string.
    sql= "alter table calender" & columnSql & "dsc " & textDataType & ", atype " & textDataType & ",status " & textDataType & ",duration " & textDataType & ",startTime " & dateDataType & ",reminder " & doubleDatatype & " "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
      
        '****************************************************************************************************************  11/2021 06/2023
        '                                       Create table [USERLOG]
        '****************************************************************************************************************
        Try
          ' sno takes autoDataType and every other userlog column is text. That includes tranDt
          ' and tranAmt, so transaction dates and amounts are stored as strings.
          sql = "Create table userlog(sno " & autoDataType & ",[type] " & textDataType & ",ext " & textDataType & ",edatet " & textDataType & ",usr " & textDataType & ",trantype " & textDataType & ",tranNo " & textDataType & ",tranDt " & textDataType & ",tranAmt " & textDataType & ",tranStatus " & textDataType & ",tranParty " & textDataType & ",misc1 " & textDataType & ",misc2 " & textDataType & ",misc3 " & textDataType & ",misc4 " & textDataType & ")"
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try 'Working   01-12-2022
        Sql= "alter table company " & columnSql & " panno " & textDataType & " "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Try 'Working   01-12-2022
        ' Last schema change in this sub. upi, cod, appImage, appPin, both descriptions and
        ' minOrder are all text columns on company.
        Sql= "alter table company " & columnSql & " upi " & textDataType & ", cod " & textDataType & ", appImage " & textDataType & ", appPin " & textDataType & ", shortDesc " & textDataType & " , longDesc " & textDataType & ", minOrder " & textDataType & " "
            Dim dCmd As New OleDbCommand(sql, con)
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Because every statement's failure is caught, this line is reached whenever the
        ' connection opened.
        con.Close()
    End Sub
    ''' <summary>
    ''' Creates the myexceptions table on the main database, with id taking autoDataType and four
    ''' text info columns. Unlike the other two subs, it shows no progress form.
    ''' </summary>
    Public Sub CreateTableKOTP()
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        ' The command starts empty and gets its connection and text inside the Try.
        Dim dCmd As New OleDbCommand
        Try
            ' Structure_DataTypes runs inside the Try. If it throws, the CREATE is skipped along
            ' with it and the sub ends without any sign of the failure.
            Structure_DataTypes()
            dCmd.Connection = con
            ' If myexceptions already exists, the CREATE throws and is swallowed, so calling this
            ' sub again leaves the existing table as it is.
            dCmd.CommandText = "Create table myexceptions(id " & autoDataType & ", info1 " & textDataType & ", info2 " & textDataType & ", info3 " & textDataType & ", info4 " & textDataType & " )"
            dCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Reached after the Try whatever happened inside it, because the Catch is empty and
        ' rethrows nothing.
        con.Close()
    End Sub
End Module
