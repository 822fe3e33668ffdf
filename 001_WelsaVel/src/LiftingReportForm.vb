''' <summary>
''' Builds a lifting report for one or more company branches and shows it inside the form. When the
''' report button is clicked, the form reads the branch list and the date range, then calls GetData
''' on a background task. GetData turns each branch into a request object, serializes them all into
''' one JSON array and sends it in a single web-service call. A non-empty reply is handed to a new
''' BranchViewUserControl added to MainContainer.
''' </summary>
Public Class LiftingReportForm
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        mainform.Show()


    End Sub
    ''' <summary>
    ''' Comma-separated entries, each written as "id;branchName", so "5;North,7;South" yields two
    ''' branches. When empty, the report covers only the current company (compid;compshort).
    ''' </summary>
    Public myYearList As String = String.Empty
    Dim ListOfIds As New List(Of LiftingModel.CompIdandBranchNames)
    Private Sub LiftingReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight
        ' The close button belongs to the TitleBar1 user control, so its Click is wired here by
        ' hand rather than through a Handles clause.
        AddHandler TitleBar1.BtnClose.Click, AddressOf BtnClose_Click
    End Sub

    ''' <summary>
    ''' Runs off the UI thread, so it takes the dates as plain strings instead of reading the
    ''' controls. It returns the service reply unchanged.
    ''' </summary>
    Private Function GetData(ByVal compids As List(Of LiftingModel.CompIdandBranchNames), ByVal fromDateText As String, ByVal toDateText As String) As String
        Dim jsonlist As New List(Of JsonList)
        For Each itm As LiftingModel.CompIdandBranchNames In compids
            Dim itemList As New JsonList()
            With itemList.eKyc
                .A = "MTcyLjE2LjAuNDQ="
                ' Each branch gets its own value because the id is appended, e.g. id 7 encrypts
                ' ServerDataBase & "_HMS_7".
                .B = EncryptDecrypt.EncryptData(ServerDataBase & "_HMS_" & itm.Id)
                .C = EcServerUserId
                .D = EcServerUserPass
                .E = CuInfo.licNo
                .F = itm.Id
                .BranchName = itm.BranchName
                .dtype = "ONLINE"
                .fromDate = fromDateText
                .toDate = toDateText
                .ledid = "192"
                .Usermobile = UserPower.UserMobileNo
            End With

            jsonlist.Add(itemList)
        Next
        Dim jss As New System.Web.Script.Serialization.JavaScriptSerializer
        Dim mtable = jss.Serialize(jsonlist)

        Dim appLoginSer As New appLoginSer.appLoginSer1

        Return appLoginSer.GetWineStoreLiftingReport_Manuf_Total(mtable)
    End Function

    ''' <summary>
    ''' The wrapper makes the serializer emit objects shaped {"eKyc":{...}}. Empty-string defaults
    ''' make unset fields serialize as "" rather than null.
    ''' </summary>
    Public Class JsonList
        Property eKyc As New kyc
        Public Class kyc
            Property A As String = String.Empty
            Property B As String = String.Empty
            Property C As String = String.Empty
            Property D As String = String.Empty
            Property E As String = String.Empty
            Property F As String = String.Empty
            Property dtype As String = String.Empty
            Property fromDate As String = String.Empty
            Property toDate As String = String.Empty
            Property ledid As String = String.Empty
            Property BranchName As String = String.Empty
            Property Usermobile As String = String.Empty
        End Class
    End Class

    Private Sub BtnClose_Click(sender As Object, e As EventArgs)
        Close()
        ' Re-enables and refocuses the main form after closing, so control returns to its first
        ' button.
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub


    Private Sub BtnSelectBranch_Click(sender As Object, e As EventArgs) Handles BtnSelectBranch.Click
        BackupYearForm.meLoadAs = "selectReport"
        BackupYearForm.Show()
        BackupYearForm.DGV.Focus()
    End Sub

    Private Async Sub BtnShowReport_Click(sender As Object, e As EventArgs) Handles BtnShowReport.Click
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Getting Data"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Try

        MainContainer.Controls.Clear()
        ' Default branch list with one entry, the current company.
        Dim yearList() As String = New String(0) {compid & ";" & compshort}
        If myYearList.Length > 0 Then

            yearList = Split(myYearList, ",")
        End If

        ListOfIds = New List(Of LiftingModel.CompIdandBranchNames)
        For Each itm As String In yearList
            Dim _id As New LiftingModel.CompIdandBranchNames
            ' An entry without ";" makes index (1) throw. The Catch below shows that error in a
            ' message box.
            _id.Id = Split(itm, ";")(0)
            _id.BranchName = Split(itm, ";")(1)
            ListOfIds.Add(_id)
        Next
        Dim fromDateText As String = DateFromToUserControl1.txtDateFrom.Text
        Dim toDateText As String = DateFromToUserControl1.txtDateTo.Text
        ' A Task built with New does not run until Start is called. Await resumes on the UI
        ' thread, which lets the control be added afterwards.
        Dim MyTask = New Task(Of String)(Function() GetData(ListOfIds, fromDateText, toDateText))
        MyTask.Start()
        Dim MyData As String = String.Empty
        MyData = Await MyTask

        ' An empty reply adds nothing, and since the container was cleared above, the report area
        ' stays blank.
        If MyData.Length > 0 Then

            Dim DataTable As New BranchViewUserControl
            DataTable.LastRefresh = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
            DataTable.ListData = MyData
            DataTable.ListOfStore = ListOfIds
            DataTable.CompanyName1 = compname
            DataTable.Branch = compshort
            DataTable.LedgerName = "evsano"
            DataTable.Period = "(" & DateFromToUserControl1.txtDateFrom.Text & " - " & DateFromToUserControl1.txtDateTo.Text & ")"
            DataTable.Width = 500
            DataTable.Height = MainContainer.Height - 20
            MainContainer.Controls.Add(DataTable)
        End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs whether or not the call failed, so the wait forms never stay open.
            pleasewaitform.Close()
            WaitShadow.Close()
        End Try


    End Sub


End Class
