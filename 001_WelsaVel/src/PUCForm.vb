Imports System.Drawing.Printing
Public Class PUCForm
    ''' <summary>
    ''' myType is compared with "DIESEL" to choose the default fees, the numbering family, the
    ''' series prefix and the fuel-type list. meLoadAs set to "multi" makes AlignMe keep the dates
    ''' and the PUC number. myImagePath is the full local photo path. myImageServerPath is the bare
    ''' file name saved in the imagepath column. myNewNo is the number produced by NewPucNo and
    ''' saved as pucno.
    ''' </summary>
    Public myType, meLoadAs, meLoadFrom, myImagePath, myImageServerPath, myNewNo As String
    ''' <summary>
    ''' curPage and curRow are both reset to 1 by Puc_Design before each preview or print.
    ''' </summary>
    Private curPage As Integer
    Private curRow As Double

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' The form is placed inside MainMdi as soon as it is constructed, before Load runs.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' The form fills the main area using mainwidth and mainheight2. Fees default to 65 for DIESEL
    ''' and 40 otherwise. The non-diesel branch also presets the fuel type to PETROL, while the
    ''' diesel branch leaves the designer's value.
    ''' </summary>
    Private Sub PUCForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        If myType = "DIESEL" Then
            txtFees.Text = "65"
        Else
            txtFees.Text = "40"
            txtFuelType.Text = "PETROL"
        End If
        PictureBox1.Image = My.Resources.nophotoicon
        ' Six grid rows are added but only the first five get an sno. The sixth row keeps an empty
        ' sno, which Save_Records turns into serno 0 through Val.
        DGV.Rows.Add(6)
        DGV.Rows(0).Cells("sno").Value = "1"
        DGV.Rows(1).Cells("sno").Value = "2"
        DGV.Rows(2).Cells("sno").Value = "3"
        DGV.Rows(3).Cells("sno").Value = "4"
        DGV.Rows(4).Cells("sno").Value = "5"
        txtResult.Text = "PASS"
        txtDate.Value = Today.Date
        txtTime.Value = Now
        ' Validity runs six months from the test date, less one day. For example, 15 Jan gives 15
        ' Jul and then 14 Jul. DateAdd clamps month ends, so 31 Aug becomes 28 or 29 Feb and then
        ' 27 or 28 Feb.
        txtValidUpto.Value = DateAdd(DateInterval.Month, 6, txtDate.Value)
        txtValidUpto.Value = DateAdd(DateInterval.Day, -1, txtValidUpto.Value)

        ' When the user's EditDatesInPUC flag is "N", the three pickers are locked so only the
        ' computed defaults can be saved.
        If UserPower.EditDatesInPUC = "N" Then
            txtDate.Enabled = False
            txtTime.Enabled = False
            txtValidUpto.Enabled = False
        End If

        ' NewPucNo branches on myType, so the caller must set myType before the form loads.
        NewPucNo()

        txtCname.AutoCompleteMode = AutoCompleteMode.Suggest
        txtCname.AutoCompleteSource = AutoCompleteSource.CustomSource
        ' Each lookup textbox suggests entries from its own shared custom-source collection.
        txtCname.AutoCompleteCustomSource = autoCompleteCustomerPUC

        txtVehicleNo.AutoCompleteMode = AutoCompleteMode.Suggest
        txtVehicleNo.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtVehicleNo.AutoCompleteCustomSource = autoCompleteVehiclePUC

        txtMake.AutoCompleteMode = AutoCompleteMode.Suggest
        txtMake.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtMake.AutoCompleteCustomSource = autoCompleteMakePUC

        txtModel.AutoCompleteMode = AutoCompleteMode.Suggest
        txtModel.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtModel.AutoCompleteCustomSource = autoCompleteModelPUC

        txtCategary.AutoCompleteMode = AutoCompleteMode.Suggest
        txtCategary.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtCategary.AutoCompleteCustomSource = autoCompleteCategaryPUC

        panelPrint.Visible = False
        ' The print panel is centred on the form and stays hidden until Shadow("print") shows it
        ' after a save.
        panelPrint.Left = (Me.Width - panelPrint.Width) / 2
        panelPrint.Top = (Me.Height - panelPrint.Height) / 2
        panelShadow.Visible = False
    End Sub


    ''' <summary>
    ''' AlignMe clears the entry fields, photo and grid for the next record. In "multi" mode the
    ''' date, time, validity, txtPucNo and myNewNo are left as they were, because NewPucNo is not
    ''' called.
    ''' </summary>
    Public Sub AlignMe()
        txtCname.Text = String.Empty
        txtMobile.Text = String.Empty
        txtVehicleNo.Text = String.Empty
        txtMake.Text = String.Empty
        txtModel.Text = String.Empty
        txtCategary.Text = String.Empty
        txtYear.Text = String.Empty
        txtOilTemp.Text = String.Empty
        txtChamTemp.Text = String.Empty
        PictureBox1.Image = My.Resources.nophotoicon
        myImagePath = String.Empty
        myImageServerPath = String.Empty
        ' The grid is rebuilt with the same six-row, five-numbered layout that Load creates.
        DGV.Rows.Clear()
        DGV.Rows.Add(6)
        DGV.Rows(0).Cells("sno").Value = "1"
        DGV.Rows(1).Cells("sno").Value = "2"
        DGV.Rows(2).Cells("sno").Value = "3"
        DGV.Rows(3).Cells("sno").Value = "4"
        DGV.Rows(4).Cells("sno").Value = "5"
        txtResult.Text = "PASS"
        If meLoadAs <> "multi" Then
            txtDate.Value = Today.Date
            txtTime.Value = Now
            txtValidUpto.Value = DateAdd(DateInterval.Month, 6, txtDate.Value)
            txtValidUpto.Value = DateAdd(DateInterval.Day, -1, txtValidUpto.Value)
            NewPucNo()
        End If
    End Sub
    ''' <summary>
    ''' The main form is re-enabled and refocused only after this form closes, restoring the state
    ''' the main form had while this form was open.
    ''' </summary>
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Save_Records runs synchronously on the UI thread, so the wait form is refreshed first to
    ''' paint its message before the thread blocks. Any exception from Save_Records skips the rest
    ''' of this handler.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Me.Enabled = False
        pleasewaitform.lblMsg1.Text = "Saving PUC"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        Call Save_Records()

        WaitShadow.Close()
        pleasewaitform.Close()
        Me.Enabled = True

        ' After saving, the entry panel is disabled and the print panel is offered, so the user
        ' picks print, view or quit before leaving.
        Panel1.Enabled = False
        Shadow("print")
        But_Print.Focus()
    End Sub
    Private Sub btnBrows_Click(sender As Object, e As EventArgs) Handles btnBrows.Click

        ' The dialog opens in the application's photo folder and lists only .jpg files.
        Dim myOfd As New OpenFileDialog With {.Title = "Select Orbit Format File to import", .InitialDirectory = My.Application.Info.DirectoryPath & "\photo", .Filter = "Image File|*.jpg"}
        myOfd.ShowDialog()
        Dim imageFL As String = myOfd.FileName
        ' A cancelled dialog returns an empty FileName, so the photo is reset and both path fields
        ' are emptied.
        If imageFL.Length > 0 Then
            Dim myRnd As New Random
            ShowPhoto(imageFL)
            ' The stored name is the vehicle number with spaces changed to underscores, followed
            ' by a random non-negative integer and ".JPG". For example, "MH 12 AB" with 1234567
            ' gives "MH_12_AB1234567.JPG".
            myImageServerPath = Replace(txtVehicleNo.Text, " ", "_") & myRnd.Next & ".JPG"
            myImagePath = My.Application.Info.DirectoryPath & "\PHOTO\" & myImageServerPath

            ' The chosen file is shown first so that its image can be passed to
            ' CompressAndSaveImage. The saved copy is then reloaded, so the preview and the
            ' printout show the stored file.
            CompressAndSaveImage(PictureBox1.Image, myImagePath, 30L)
            ShowPhoto(myImagePath)
        Else
            PictureBox1.Image = My.Resources.nophotoicon
            myImagePath = ""
            myImageServerPath = ""
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Copying into a new Bitmap inside Using releases the file that Image.FromFile would otherwise
    ''' keep locked. The previous picture is disposed only after the new one is assigned.
    ''' </summary>
    Private Sub ShowPhoto(ByVal path As String)
        Dim oldImage As Image = PictureBox1.Image
        Using img As Image = Image.FromFile(path)
            PictureBox1.Image = New Bitmap(img)
        End Using
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    ''' <summary>
    ''' After a clear, the next save stores an empty imagepath and the printout uses the placeholder
    ''' image.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        PictureBox1.Image = My.Resources.nophotoicon
        myImagePath = ""
        myImageServerPath = ""
    End Sub

    ''' <summary>
    ''' PUCListForm is opened in "template" mode with this form as its caller. This form stays
    ''' disabled until that list hands control back. ShadowForm3 is closed and reopened so it is
    ''' rebuilt before being aligned to the list.
    ''' </summary>
    Private Sub btnGetTemplate_Click(sender As Object, e As EventArgs) Handles btnGetTemplate.Click
        Me.Enabled = False
        ShadowForm3.Close()
        ShadowForm3.Show()
        PUCListForm.myType = myType
        PUCListForm.meLoadAs = "template"
        PUCListForm.meCallFrom = Me
        ShadowForm3.ShadoAlign(PUCListForm)
        PUCListForm.DGV.Focus()
    End Sub

    ''' <summary>
    ''' Only "print" is handled. The shadow panel takes the print panel's size, is offset 15 pixels
    ''' right and down, and sits behind the panel.
    ''' </summary>
    Private Sub Shadow(ByVal typ As String)
        If typ = "print" Then
            panelShadow.Width = panelPrint.Width
            panelShadow.Height = panelPrint.Height
            panelShadow.Left = panelPrint.Left + 15
            panelShadow.Top = panelPrint.Top + 15
            panelPrint.Visible = True : panelShadow.Visible = True
            panelPrint.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' The highest pucno is read from the same fuel family only: DIESEL rows for a diesel form,
    ''' every other fuel type otherwise. It is padded to Setting.Deci digits, for example 41 with
    ''' Deci 5 becomes "00041". Get_NextAlfaNumericValue then produces the next value. An empty
    ''' table starts from a string of Deci zeros.
    ''' </summary>
    Private Sub NewPucNo()
        'Connecting Database
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim selectCmd As New OleDb.OleDbCommand
        selectCmd.Connection = conn
        selectCmd.CommandText = "select pucno from puc "
        If myType = "DIESEL" Then
            selectCmd.CommandText = selectCmd.CommandText & " WHERE fueltype='DIESEL' "
        Else
            selectCmd.CommandText = selectCmd.CommandText & " WHERE fueltype<>'DIESEL' "
        End If
        selectCmd.CommandText = selectCmd.CommandText & " order by pucno desc"
        Dim dstcid As New DataTable
        Dim dsrcid As New OleDb.OleDbDataAdapter(selectCmd)
        dsrcid.Fill(dstcid)
        conn.Close()
        If dstcid.Rows.Count > 0 Then
            myNewNo = Format(dstcid.Rows(0)("PUCNO"), New String("0"c, Setting.Deci))
        Else
            myNewNo = New String("0"c, Setting.Deci)
        End If
        myNewNo = Get_NextAlfaNumericValue(myNewNo)
        ' The displayed number is the family's series prefix followed by myNewNo. Save_Records
        ' stores the prefix and myNewNo separately as well as this combined text.
        If myType = "DIESEL" Then
            txtPucNo.Text = companyMdlno & myNewNo
        Else
            txtPucNo.Text = companydlno & myNewNo
        End If
    End Sub

    ''' <summary>
    ''' Save_Records writes one puc header row and then one pucDetail row per grid row on a single
    ''' connection. OleDb binds ? placeholders by position, so the parameter names are ignored and
    ''' the 23 values must stay in the same order as the 23 columns.
    ''' </summary>
    Public Sub Save_Records()
        'Connecting Database
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Try

        'Insert Commands
        Dim insertCmd As New OleDb.OleDbCommand
        insertCmd.Connection = conn
        insertCmd.CommandText = "insert into puc(FUELTYPE,cname,cmobile,pucSeries, pucno , puctext , vehicleno , make , model , categary , years , dates , times , validupto , oiltemp , chambtemp , results , fees , cedt , ceby , cmby , cmdt , imagepath) values(? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? , ?,?,?,? )"
        With insertCmd.Parameters
            .AddWithValue("@z", txtFuelType.Text)
            .AddWithValue("@a", txtCname.Text)
            .AddWithValue("@b", txtMobile.Text)
            If myType = "DIESEL" Then
                .AddWithValue("@c", companyMdlno)
            Else
                .AddWithValue("@c", companydlno)
            End If
            .AddWithValue("@d", myNewNo)
            .AddWithValue("@e", txtPucNo.Text)
            .AddWithValue("@f", txtVehicleNo.Text)
            .AddWithValue("@g", txtMake.Text)
            .AddWithValue("@h", txtModel.Text)
            .AddWithValue("@i", txtCategary.Text)
            .AddWithValue("@j", txtYear.Text)
            .AddWithValue("@k", txtDate.Value)
            .AddWithValue("@l", txtTime.Value)
            .AddWithValue("@m", txtValidUpto.Value)
            .AddWithValue("@n", txtOilTemp.Text)
            .AddWithValue("@o", txtChamTemp.Text)
            .AddWithValue("@p", txtResult.Text)
            ' Val reads leading digits only, so "65abc" saves 65 and non-numeric text saves 0.
            .AddWithValue("@q", Val(txtFees.Text))
            .AddWithValue("@r", DecryptData(CStr(Now)))
            .AddWithValue("@s", DecryptData(currentuserNAME))
            ' cmby and cmdt are inserted as empty strings.
            .AddWithValue("@t", String.Empty)
            .AddWithValue("@u", String.Empty)
            ' Appending String.Empty turns Nothing into "", so a record without a photo stores
            ' empty text.
            .AddWithValue("@v", myImageServerPath & String.Empty)
        End With
        insertCmd.ExecuteNonQuery()
        ' A new command is built for each row so that parameters do not accumulate. Every detail
        ' row repeats the header's series, number, text and vehicle number, which is how Get_Grid
        ' finds the rows again by puctext.
        For Each dr As DataGridViewRow In DGV.Rows
            insertCmd = New OleDb.OleDbCommand
            insertCmd.Connection = conn
            insertCmd.CommandText = "insert into pucDetail(pucSeries, pucno , puctext , vehicleno , serno , info1 , info2 , info3 , info4 , info5 ) values(? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? ,  ? )"
            With insertCmd.Parameters

                If myType = "DIESEL" Then
                    .AddWithValue("@a", companyMdlno)
                Else
                    .AddWithValue("@a", companydlno)
                End If
                .AddWithValue("@b", myNewNo)
                .AddWithValue("@c", txtPucNo.Text)
                .AddWithValue("@d", txtVehicleNo.Text)
                ' Val turns an empty sno into 0, as happens for the sixth grid row.
                .AddWithValue("@e", Val(dr.Cells("sno").Value & String.Empty))
                .AddWithValue("@f", dr.Cells("info1").Value & String.Empty)
                .AddWithValue("@g", dr.Cells("info2").Value & String.Empty)
                .AddWithValue("@h", dr.Cells("info3").Value & String.Empty)
                .AddWithValue("@i", dr.Cells("info4").Value & String.Empty)
                .AddWithValue("@j", dr.Cells("info5").Value & String.Empty)
            End With
            insertCmd.ExecuteNonQuery()
        Next
        Finally
            ' Finally closes the connection even when an insert throws, and the exception still
            ' reaches btnSave_Click.
            conn.Close()
        End Try
        ' The SMS is sent only after the connection is closed and only when SmsInPUC is "Y". The
        ' message uses myNewNo without its series prefix and the pickers' displayed text.
        If Setting.SmsInPUC = "Y" Then
            SmsSend(Setting.SmsSenderid, txtMobile.Text, "DEAR SIR, YOUR PUC NO. " & myNewNo & " For Your Vehicle No. " & txtVehicleNo.Text & " On " & txtDate.Text & " and Valid Upto " & txtValidUpto.Text & ". THANKS FOR CONNECTING WITH US. from " & Setting.SmsSignature, False, "")
        End If
    End Sub


    ''' <summary>
    ''' Every entry control turns white-on-blue while focused and returns to blue-on-WhiteSmoke when
    ''' focus leaves.
    ''' </summary>
    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtValidUpto.Enter, txtDate.Enter, txtTime.Enter, txtMobile.Enter, txtCname.Enter, txtFuelType.Enter, txtYear.Enter, txtModel.Enter, txtVehicleNo.Enter, txtMake.Enter, txtChamTemp.Enter, txtOilTemp.Enter, txtResult.Enter, txtFees.Enter, txtCategary.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txtCategary_Leave(sender As Object, e As EventArgs) Handles txtValidUpto.Leave, txtDate.Leave, txtTime.Leave, txtMobile.Leave, txtCname.Leave, txtFuelType.Leave, txtYear.Leave, txtModel.Leave, txtVehicleNo.Leave, txtMake.Leave, txtChamTemp.Leave, txtOilTemp.Leave, txtResult.Leave, txtFees.Leave, txtCategary.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.WhiteSmoke
    End Sub
    ''' <summary>
    ''' Enter moves focus forward and Up moves it back. txtCname, txtVehicleNo and txtFuelType also
    ''' have their own KeyDown handlers, which run as well on the same key press.
    ''' </summary>
    Private Sub txtAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValidUpto.KeyDown, txtDate.KeyDown, txtTime.KeyDown, txtMobile.KeyDown, txtCname.KeyDown, txtFuelType.KeyDown, txtYear.KeyDown, txtModel.KeyDown, txtVehicleNo.KeyDown, txtMake.KeyDown, txtChamTemp.KeyDown, txtOilTemp.KeyDown, txtResult.KeyDown, txtFees.KeyDown, txtCategary.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    ''' <summary>
    ''' Quit reuses the exit handler, so closing from the print panel restores the main form the
    ''' same way.
    ''' </summary>
    Private Sub But_Quit_Click(sender As Object, e As EventArgs) Handles But_Quit.Click
        btnExit_Click(btnExit, New EventArgs)
    End Sub
    ''' <summary>
    ''' Get_CustomerDetail matches the name exactly and copies the first returned row into the
    ''' vehicle fields. There is no ORDER BY, so which earlier record wins among several is not
    ''' fixed.
    ''' </summary>
    Private Sub Get_CustomerDetail()
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Try
            Dim selectcmd As New OleDb.OleDbCommand
            selectcmd.Connection = conn
            selectcmd.CommandText = "select * from puc where cname=? "
            selectcmd.Parameters.AddWithValue("@a", txtCname.Text)
            Dim dt As New DataTable
            Dim adr As New OleDb.OleDbDataAdapter(selectcmd)
            adr.Fill(dt)
            conn.Close()
            If dt.Rows.Count > 0 Then
                With dt.Rows(0)
                    txtMobile.Text = .Item("Cmobile") & String.Empty
                    txtVehicleNo.Text = .Item("vehicleno") & String.Empty
                    txtMake.Text = .Item("make") & String.Empty
                    txtModel.Text = .Item("model") & String.Empty
                    txtCategary.Text = .Item("categary") & String.Empty
                    txtYear.Text = .Item("years") & String.Empty
                    ' The photo is loaded only when a non-blank imagepath was stored. Both path
                    ' fields are set so that a resave keeps the same file name.
                    If Trim(.Item("imagepath") & String.Empty).Length > 0 Then
                        myImagePath = My.Application.Info.DirectoryPath & "\PHOTO\" & .Item("imagepath")
                        myImageServerPath = .Item("imagepath")
                        ShowPhoto(myImagePath)
                    End If
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Get_VehicleDetail works like the customer lookup but leaves the name and mobile untouched.
    ''' </summary>
    Private Sub Get_VehicleDetail()
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Try
            Dim selectcmd As New OleDb.OleDbCommand
            selectcmd.Connection = conn
            selectcmd.CommandText = "select * from puc where vehicleno=? "
            selectcmd.Parameters.AddWithValue("@a", txtVehicleNo.Text)
            Dim dt As New DataTable
            Dim adr As New OleDb.OleDbDataAdapter(selectcmd)
            adr.Fill(dt)
            conn.Close()
            If dt.Rows.Count > 0 Then
                With dt.Rows(0)
                    txtMake.Text = .Item("make") & String.Empty
                    txtModel.Text = .Item("model") & String.Empty
                    txtCategary.Text = .Item("categary") & String.Empty
                    txtYear.Text = .Item("years") & String.Empty
                    If Trim(.Item("imagepath") & String.Empty).Length > 0 Then
                        myImagePath = My.Application.Info.DirectoryPath & "\PHOTO\" & .Item("imagepath")
                        myImageServerPath = .Item("imagepath")
                        ShowPhoto(myImagePath)
                    End If
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Row i of the result fills info1 to info5 of grid row i. The grid's sno values are kept, and
    ''' the number of detail rows is expected not to exceed the grid's six rows.
    ''' </summary>
    Public Sub Get_Grid(ByVal puctext As String)
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Try
            Dim selectcmd As New OleDb.OleDbCommand
            selectcmd.Connection = conn
            selectcmd.CommandText = "select * from pucDetail where puctext=? "
            selectcmd.Parameters.AddWithValue("@a", puctext)
            Dim dt As New DataTable
            Dim adr As New OleDb.OleDbDataAdapter(selectcmd)
            adr.Fill(dt)
            conn.Close()
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    With dt.Rows(i)

                        DGV.Rows(i).Cells("info1").Value = .Item("info1") & String.Empty
                        DGV.Rows(i).Cells("info2").Value = .Item("info2") & String.Empty
                        DGV.Rows(i).Cells("info3").Value = .Item("info3") & String.Empty
                        DGV.Rows(i).Cells("info4").Value = .Item("info4") & String.Empty
                        DGV.Rows(i).Cells("info5").Value = .Item("info5") & String.Empty
                    End With
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub


    'Print Code
    Private dgvBitmap As Bitmap

    ''' <summary>
    ''' The grid snapshot is taken before printing because Puc_Print draws that bitmap rather than
    ''' the live grid. "view" hands the document to the preview form, which disables this form and
    ''' returns focus to txtCname afterwards. "print" sends the document straight to the default
    ''' printer. Any other value only takes the snapshot.
    ''' </summary>
    Public Sub Puc_Design(ByVal pp As String)
        Dim pd As New PrintDocument
        Dim fontfamily As String = String.Empty
        AddHandler pd.PrintPage, AddressOf Puc_Print
        dgvBitmap = New Bitmap(DGV.Width, DGV.Height)
        ' Only the top 170 pixels of the grid are drawn into a bitmap the size of the grid, so the
        ' remainder of the bitmap stays blank.
        DGV.DrawToBitmap(dgvBitmap, New System.Drawing.Rectangle(0, 0, DGV.Width, 170))
        totalPage = 1
        curRow = 1
        curPage = 1
        'Printing View   
        If pp = "view" Then
            Me.Enabled = False
            PrintPriviewForm.totalPage = totalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = txtCname
            PrintPriviewForm.PrintPreviewControl1.Document = pd
            Exit Sub
        ElseIf pp = "print" Then
            pd.Print()
        End If
    End Sub

    ''' <summary>
    ''' Puc_Print lays out a fixed single page in the print graphics' default hundredths of an inch.
    ''' The right block holds the title, the grid snapshot at (480,200) scaled to 300x200, and the
    ''' photo at (480,400) scaled to 300x150. The left column lists the form values.
    ''' </summary>
    Public Sub Puc_Print(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)

        Dim fontfamily As String = String.Empty
        Dim sfont As Font
        Dim strlen As SizeF
        Dim sbrush As SolidBrush
        Dim sp As Point
        Dim CurY As Double
        Dim ss As String



        'vehicle pass
        sfont = New System.Drawing.Font("Arial", 14, FontStyle.Bold)

        ss = "Vehicle Pass"
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(550, 175)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        e.Graphics.DrawImage(dgvBitmap, 480, 200, 300, 200)
        ' The photo spans y 400 to 550, so the time and vehicle number drawn next at y 420 and 440
        ' appear over it.
        e.Graphics.DrawImage(PictureBox1.Image, 480, 400, 300, 150)

        sfont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        ' The DateTime value is converted to a string in the current culture, so this line shows
        ' both date and time.
        ss = txtTime.Value
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(500, 420)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        ss = txtVehicleNo.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(500, 440)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        sfont = New System.Drawing.Font("Arial Narrow", 14, FontStyle.Regular)
        ' The left column starts at y 160 and steps down: PUC number 160, vehicle 210, make 265,
        ' model 310, category 360, year 410, fuel 465, date 505, time 555, valid-upto 600.
        CurY = 160
        ss = txtPucNo.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(110, CurY)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        sfont = New System.Drawing.Font("Arial Narrow", 15, FontStyle.Regular)
        CurY = CurY + 50
        ss = txtVehicleNo.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        ' The vehicle number alone is indented to x 150. Every other left-column value starts at x
        ' 110.
        sp = New Point(150, CurY)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        sfont = New System.Drawing.Font("Arial", 18, FontStyle.Regular)
        CurY = CurY + 55
        ss = txtMake.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(110, CurY)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)


        CurY = CurY + 45
        ss = txtModel.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(110, CurY)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        CurY = CurY + 50
        ss = txtCategary.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(110, CurY)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        CurY = CurY + 50
        ss = txtYear.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(110, CurY)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        CurY = CurY + 55
        ss = txtFuelType.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(110, CurY)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        CurY = CurY + 40
        ss = txtDate.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(110, CurY)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        CurY = CurY + 50
        ss = txtTime.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(110, CurY)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        CurY = CurY + 45
        ss = txtValidUpto.Text
        strlen = e.Graphics.MeasureString(ss, sfont)
        sbrush = New SolidBrush(Color.Black)
        sp = New Point(110, CurY)
        e.Graphics.DrawString(ss, sfont, sbrush, sp)

        ' The page is always the last one, so curPage and curRow never advance.
        e.HasMorePages = False


    End Sub


    Private Sub But_View_Click(sender As Object, e As EventArgs) Handles But_View.Click
        Puc_Design("view")
    End Sub

    Private Sub But_Print_Click(sender As Object, e As EventArgs) Handles But_Print.Click
        Puc_Design("print")
    End Sub

    ''' <summary>
    ''' An Enter press on a non-blank name fills the rest of the form from the earlier record. The
    ''' Tab move sent by txtAll_KeyDown happens on the same key.
    ''' </summary>
    Private Sub txtCname_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCname.KeyDown
        If e.KeyCode = Keys.Enter And txtCname.Text.Trim.Length > 0 Then
            Call Get_CustomerDetail()
        End If
    End Sub
    Private Sub txtVehicleNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVehicleNo.KeyDown
        If e.KeyCode = Keys.Enter And txtVehicleNo.Text.Trim.Length > 0 Then
            Call Get_VehicleDetail()
        End If
    End Sub

    ''' <summary>
    ''' ChangeTextForAll receives the key and a comma-separated list of allowed fuel types: only
    ''' DIESEL on a diesel form, and PETROL, PETROL/LPG and LPG otherwise.
    ''' </summary>
    Private Sub txtFuelType_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFuelType.KeyDown
        If myType = "DIESEL" Then
            ChangeTextForAll(Me, e.KeyCode, sender, "DIESEL")
        Else
            ChangeTextForAll(Me, e.KeyCode, sender, "PETROL,PETROL/LPG,LPG")
        End If

    End Sub

    ''' <summary>
    ''' Buttons use the same focus colours as the textboxes, but they return to a White background
    ''' instead of WhiteSmoke.
    ''' </summary>
    Private Sub btnBrows_Enter(sender As Object, e As EventArgs) Handles btnClear.Enter, btnBrows.Enter, btnExit.Enter, btnSave.Enter, But_Print.Enter, But_View.Enter, But_Quit.Enter, btnGetTemplate.Enter, btnPrint_Export.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnBrows_Leave(sender As Object, e As EventArgs) Handles btnClear.Leave, btnBrows.Leave, btnExit.Leave, btnSave.Leave, But_Print.Leave, But_View.Leave, But_Quit.Leave, btnGetTemplate.Leave, btnPrint_Export.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

End Class
