Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports WelsaVel

' Job A4 (new financial year, carry balances, delete year), each from the gateway or the menu
' behind the licence check (ProgramHost). Each test leaves the program on A01, as it found it, and
' takes away the year it made.
<Collection("program")>
Public Class JobsYearTests

    <Fact>
    Public Sub NewFinancialYear_CreatesTheNextYearWithTheClosingsAsOpenings()
        Job(Sub()
                MakeData()
                Try
                    CreateA02()
                    Assert.Equal(1, CInt(JetTestDb.Scalar(connectionStringLogin, "select count(*) from company where id='A02' and type='ZZZZZYYYY' and compfrom='01-04-2027' and compto='31-03-2028'")))
                    Assert.True(File.Exists(Path.Combine(My.Application.Info.DirectoryPath, "DATA", "hms-A02.mdb")))
                    Assert.Equal("1000 Dr", Opening(A02))
                Finally
                    RemoveA02()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CarryBalances_BringsTheLastYearsLaterBalanceIntoTheNewYear()
        Job(Sub()
                MakeData()
                Try
                    CreateA02()
                    ' An entry of the old year after the new one was made: its closing changes.
                    JetTestDb.Run(A01, "update ledgername set balance=1500 where id='7401'")
                    OpenYear("A02")
                    ProgramHost.ClickMenu("menuCarryBalance")
                    Dim f = ProgramHost.Forms.CreateNewFinancialYear
                    Assert.True(f.Visible, String.Join(" | ", ProgramHost.Dialogs))
                    Assert.Equal("From 01-04-2026 To 31-03-2027", f.Label3.Text)
                    f.btnNewCreate.PerformClick()
                    ProgramHost.Dialogs.Clear()
                    f.btnYes.PerformClick()
                    ' Its end runs ProcessForm.Progress, the device-licence check again (refused).
                    ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found"), "the carry and the device-licence check", 120)
                    Assert.Equal("1500 Dr", Opening(A02))
                Finally
                    RemoveA02()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CarryBalances_InTheFirstYear_StopsWithNoPreviousYear()
        Job(Sub()
                ProgramHost.ClickMenu("menuCarryBalance")
                Dim s = ProgramHost.Forms.StopForm
                Assert.True(s.Visible)
                Assert.Equal("Previus Year Not Found", s.lblMsg1.Text)
                ProgramHost.PressKey(s, Keys.Enter)
                Assert.True(ProgramHost.Forms.mainform.Enabled)
            End Sub)
    End Sub

    ' ---- helpers

    ''' <summary>
    ''' Runs a job on the window thread with dates read day first, as the program's splash sets them
    ''' (under Mono its Application.CurrentCulture does not reach the thread; put back after).
    ''' </summary>
    Private Shared Sub Job(work As Action)
        ProgramHost.RunDayFirst(work)
    End Sub

    Private Shared ReadOnly Property A01 As String
        Get
            Return YearDb("A01")
        End Get
    End Property

    Private Shared ReadOnly Property A02 As String
        Get
            Return YearDb("A02")
        End Get
    End Property

    ''' <summary>A year's database, opened as the program opens it (its connection string for another id).</summary>
    Private Shared Function YearDb(id As String) As String
        Return Replace(connectionString, "hms-" & compid, "hms-" & id)
    End Function

    Private Shared Function Opening(db As String) As String
        Dim t = JetTestDb.Table(db, "select opening,optype from ledgername where id='7401'")
        Return CDbl(t.Rows(0)("opening")) & " " & t.Rows(0)("optype").ToString()
    End Function

    ''' <summary>A01 holds the party A4 RAM TRADERS with a closing of 1000 Dr; A02 does not exist yet.</summary>
    Private Shared Sub MakeData()
        If CInt(JetTestDb.Scalar(connectionStringLogin, "select count(*) from company where id='A02'")) > 0 Then RemoveA02()
        JetTestDb.Run(A01, "delete from ledgername where id='7401'")
        JetTestDb.Run(A01, "insert into ledgername(id,lname,ordno,balance,baltype,opening,optype,debit,credit) values('7401','A4 RAM TRADERS','C1',1000,'Dr',0,'Dr',1000,0)")
    End Sub

    ''' <summary>Takes A02 away as the program's delete of the current year does (its row and file), and opens A01 again.</summary>
    Private Shared Sub RemoveA02()
        compid = "A02"
        DelFinancialYear()
        JetTestDb.Run(YearDb("A01"), "delete from ledgername where id='7401'")
        ReopenA01()
    End Sub

    ''' <summary>The desktop's R (the gateway), E on it, Enter on the offered end date, Create and Yes.</summary>
    Private Shared Sub CreateA02()
        Raise(ProgramHost.Forms.mainform.Buttons.Button0, "OnKeyPress", New KeyPressEventArgs("R"c))
        Dim g = ProgramHost.Forms.GateWayFrom
        Assert.True(g.Visible)
        g.DGV.CurrentCell = g.DGV("MENU", 4)
        ProgramHost.PressKey(g.DGV, Keys.Enter)
        Dim f = ProgramHost.Forms.CreateNewFinancialYear
        Assert.True(f.Visible, String.Join(" | ", ProgramHost.Dialogs))
        ' The day after A01's end, and a year after it.
        Assert.Equal("01-04-2027", f.lblDateFrom.Text)
        Assert.Equal("31-03-2028", f.txtDateTo.Text)
        ProgramHost.PressKey(f.txtDateTo, Keys.Enter)
        f.btnNewCreate.PerformClick()
        f.btnYes.PerformClick()
        ' The new year opens, then the company list shows.
        ProgramHost.WaitFor(Function() ProgramHost.Forms.companyform.Visible, "the new year", 120)
    End Sub

    Private Shared Sub ReopenA01()
        OpenYear("A01")
    End Sub

    ''' <summary>What the start does for a year (getcompYear, Registration up to the refusing licence check), then what its pass runs.</summary>
    Private Shared Sub OpenYear(id As String)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot ProgramHost.Forms.mainform AndAlso f IsNot ProgramHost.Forms.MainMdi AndAlso f.MdiParent IsNot Nothing Then f.Close()
        Next
        ProgramHost.Dialogs.Clear()
        Load_CompanyTables()
        compid = id
        getcompname()
        getcompYear()
        Registration()
        ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found") OrElse ProgramHost.Forms.GateWayFrom.Visible, "the device-licence check")
        ProgramHost.Forms.GateWayFrom.Close()
        ProgramHost.Forms.ShadowForm.Close()
        ProgramHost.Forms.mainform.Enabled = False
        ProgramHost.Forms.mainform.loginload()
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    ''' <summary>Raises a control's event as the user's action does (a protected On... method).</summary>
    Private Shared Sub Raise(target As Control, method As String, args As EventArgs)
        Dim m = target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing)
        m.Invoke(target, {args})
    End Sub

End Class
