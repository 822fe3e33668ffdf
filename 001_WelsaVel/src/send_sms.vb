' Lists customers whose birthday or anniversary day and month match the chosen date, or all
' customers, in a checkbox grid, and sends a text message to each checked row's mobile number by
' HTTP GET. Changing the date picker runs a query chosen by sel_type, stores the result in dt_date
' and rebuilds the grid from it. The send button reads names and numbers from dt_date by grid row
' index, so the grid rows must stay in the same order as dt_date. The two query functions share
' con1, cmd1, da1 and s.
Imports System.Data.OleDb
Imports System.Net
Public Class send_sms

    Dim comp_id As String
    Dim dt1 As New DataTable
    Dim con1 As New OleDbConnection
    Dim cmd1 As New OleDbCommand
    Dim da1 As New OleDbDataAdapter

    Private Sub send_sms_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each instance is made an MDI child of MainMdi while it is being built, before it is shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub
    Private Sub send_sms_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Dim send_auto_msg As String
    Dim USER_ID As String = "YOUR_USER_ID"
    Dim password As String = "YOUR_PASSWORD"
    Dim sender_Id As String = "SENDER"

    Private Sub send_sms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0 : Me.Top = 0
        ' Setting the picker to a new value can raise ValueChanged, which can refill dt_date
        ' before the empty check below runs.
        DateTimePicker1.Text = Date.Now
        send_auto_msg = "yes"

        comp_id = "D01"
        If send_auto_msg = "yes" Then

            ' When dt_date has no rows, the form stays open with its grid as it was, and the user
            ' is told there is nothing to show.
            If dt_date.Rows.Count = 0 Then
                MessageBox.Show("No Record Found", "Record Empty", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            create_Sms_Grid()

        Else
            Dim text_msg As String = text_message.Text
            Dim url As String
            Dim mobile As Int64
            Dim msg As String
            Dim client As WebClient
            For i As Integer = 0 To dt_date.Rows.Count - 1
                url = dt_date.Rows(i).Item(0).ToString
                msg = text_msg.Replace("#Name#", url)
                mobile = Convert.ToInt64(dt_date.Rows(i).Item(3))
                Dim send_sms_URL As String = "https://smscgateway.com/messageapi.asp?username=" & USER_ID & "&password=" & password & "&sender=" & sender_Id & "&mobile=" & mobile & "&message=" & Uri.EscapeDataString(msg)

                client = New WebClient()
                client.DownloadString(send_sms_URL)
            Next i
        End If

    End Sub
    ''' <summary>
    ''' Returns customers whose occ_day column text starts with the picker's day and month; occ_day
    ''' is placed straight into the SQL, and the callers pass only "dob" or "anndate".
    ''' </summary>
    Function customer_data(ByVal occ_day As String) As DataTable
        Dim dt As New DataTable()
        Try

            ' con1 is shared with get_all_party, so it must be closed before the next call sets
            ' ConnectionString again.
            con1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =C:\Waves\DATA\hms-D01.mdb; JET OLEDB:Database Password=YOUR_DB_PASSWORD;"
            con1.Open()

            ' The year is left out so every year matches; for example, 5 March gives "05-03", and
            ' the pattern '05-03%' matches a stored "05-03-1990".
            Dim occ_date As String = DateTimePicker1.Value.Date.ToString("dd-MM")

            ' Both branches return five columns in the same order, and only the fifth differs, so
            ' create_Sms_Grid can read them by position.
            If occ_day = "dob" Then
                s = "select cname,fname,city,mobile,dob from customer where " & occ_day & " LIKE '" & occ_date & "%'"
                cmd1 = New OleDbCommand(s, con1)
                da1 = New OleDbDataAdapter(cmd1)
                da1.Fill(dt)
                con1.Close()
            Else
                s = "select cname,fname,city,mobile,anndate from customer where " & occ_day & " LIKE '" & occ_date & "%'"
                cmd1 = New OleDbCommand(s, con1)
                da1 = New OleDbDataAdapter(cmd1)
                da1.Fill(dt)
                con1.Close()
            End If
        Catch ex As Exception
        End Try
        Return dt

    End Function

    ''' <summary>
    ''' Rebuilds the grid from dt_date, sizing the columns from the header labels above it so that
    ''' each label sits over its column.
    ''' </summary>
    Sub create_Sms_Grid()

        DGV_det.Columns.Clear()
        DGV_det.Width = Me.Width - 12
        DGV_det.Height = Me.Height - 320
        Panel1.Left = 0 : Panel1.Width = Me.Width : Label5.Left = 0 : Label5.Width = Me.Width
        ' Labels are placed right to left from the form's right edge; for example, a width of 800
        ' and lblDOB 120 wide gives lblDOB.Left 660, and a 130-wide lblMob then starts at 530.
        lblSno.Left = 10 : lblDOB.Left = Me.Width - lblDOB.Width - 20
        lblMob.Left = lblDOB.Left - lblMob.Width : lblCity.Left = lblMob.Left - lblCity.Width : lblFather.Left = lblCity.Left - lblFather.Width
        lblSms.Left = lblSno.Left + lblSno.Width : lblSms.Width = lblFather.Left - lblSms.Left

        Dim Column1 As DataGridViewColumn = New DataGridViewCheckBoxColumn()
        Column1.Name = "chk"
        DGV_det.Columns.Add(Column1)
        DGV_det.Columns("chk").Width = 30

        ' The serial column is 30 narrower than lblSno because the 30-wide checkbox column also
        ' sits under that label.
        DGV_det.Columns.Add("SRNO", "")
        DGV_det.Columns("SRNO").Width = lblSno.Width - 30 : DGV_det.Columns("SRNO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_det.Columns.Add("CNAME", "")
        DGV_det.Columns("CNAME").Width = lblSms.Width

        DGV_det.Columns.Add("Fname", "")
        DGV_det.Columns("Fname").Width = lblFather.Width
        DGV_det.Columns.Add("City", "")
        DGV_det.Columns("City").Width = lblCity.Width
        DGV_det.Columns.Add("MOB", "")
        DGV_det.Columns("MOB").Width = lblMob.Width
        DGV_det.Columns.Add("DOB", "")
        DGV_det.Columns("DOB").Width = lblDOB.Width

        DGV_Design(DGV_det, Me.BackColor, Color.Blue, Color.Blue, Color.White, "Courier New", 12)
        Try
            Dim rowscount As Integer = dt_date.Rows.Count
            ' The loop counts from 1 so the serial number equals i, and grid row i - 1 takes
            ' dt_date row i - 1; every row starts checked.
            For i As Integer = 1 To rowscount
                DGV_det.Rows.Add()
                DGV_det.Rows(i - 1).Cells("chk").Value = True
                DGV_det.Rows(i - 1).Cells("SRNO").Value = i
                DGV_det.Rows(i - 1).Cells("CNAME").Value = dt_date.Rows(i - 1).Item(0)
                DGV_det.Rows(i - 1).Cells("Fname").Value = dt_date.Rows(i - 1).Item(1)
                DGV_det.Rows(i - 1).Cells("City").Value = dt_date.Rows(i - 1).Item(2)
                DGV_det.Rows(i - 1).Cells("MOB").Value = dt_date.Rows(i - 1).Item(3)
                DGV_det.Rows(i - 1).Cells("DOB").Value = dt_date.Rows(i - 1).Item(4)
            Next i
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Plus checks and minus unchecks the current row, and space toggles it; each then moves to the
    ''' next row's checkbox. Star checks all rows and slash unchecks all.
    ''' </summary>
    Private Sub DGV_DET_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV_det.KeyDown
        If e.KeyCode = Keys.Add Then
            Me.DGV_det.Item("chk", DGV_det.CurrentRow.Index).Value = True
            ' True only when the current row is not the last one, so the move never goes past the
            ' end.
            If DGV_det.Rows.Count - 1 > DGV_det.CurrentRow.Index Then
                DGV_det.CurrentCell = DGV_det.Rows(DGV_det.CurrentRow.Index + 1).Cells("chk")
                DGV_det.Select()
            End If
        ElseIf e.KeyCode = Keys.Subtract Then
            Me.DGV_det.Item("chk", DGV_det.CurrentRow.Index).Value = False
            If DGV_det.Rows.Count - 1 > DGV_det.CurrentRow.Index Then
                DGV_det.CurrentCell = DGV_det.Rows(DGV_det.CurrentRow.Index + 1).Cells("chk")
                DGV_det.Select()
            End If
        ElseIf e.KeyCode = Keys.Space Then
            If Me.DGV_det.Item("chk", DGV_det.CurrentRow.Index).Value = False Then
                Me.DGV_det.Item("chk", DGV_det.CurrentRow.Index).Value = True
            Else
                Me.DGV_det.Item("chk", DGV_det.CurrentRow.Index).Value = False
            End If

            If DGV_det.Rows.Count - 1 > DGV_det.CurrentRow.Index Then
                DGV_det.CurrentCell = DGV_det.Rows(DGV_det.CurrentRow.Index + 1).Cells("chk")
                DGV_det.Select()
            End If
        ElseIf e.KeyCode = Keys.Multiply Then
            For i As Integer = 0 To DGV_det.Rows.Count - 1
                Me.DGV_det.Item("chk", i).Value = True
            Next
        ElseIf e.KeyCode = Keys.Divide Then
            For i As Integer = 0 To DGV_det.Rows.Count - 1
                Me.DGV_det.Item("chk", i).Value = False
            Next
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads every customer with no date filter; the fifth column is phone, so cases 3 and 4 show a
    ''' phone number in the DOB grid column.
    ''' </summary>
    Function get_all_party() As DataTable
        Dim dt As New DataTable()
        Try

            con1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =C:\Waves\DATA\hms-D01.mdb; JET OLEDB:Database Password=YOUR_DB_PASSWORD;"
            con1.Open()

            s = "select cname,fname,city,mobile,phone from customer"
            cmd1 = New OleDbCommand(s, con1)
            da1 = New OleDbDataAdapter(cmd1)
            da1.Fill(dt)
            con1.Close()

        Catch ex As Exception
        End Try
        Return dt
    End Function


    ''' <summary>
    ''' Sends one message for each checked row, replacing "#Name#" in the typed text with that row's
    ''' customer name.
    ''' </summary>
    Private Sub Btn_Send_Sms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Send_Sms.Click

        Dim text_msg As String = text_message.Text
        Dim url As String
        Dim mobile As Int64
        Dim msg As String
        Dim client As WebClient
        For i As Integer = 0 To DGV_det.Rows.Count - 1
            ' Grid row i is matched to dt_date row i, which holds only while the grid is built in
            ' dt_date order and is not re-sorted.
            If Me.DGV_det.Item("chk", i).Value = True Then
                url = dt_date.Rows(i).Item(0).ToString
                msg = text_msg.Replace("#Name#", url)
                ' The number goes through Int64, so formatting is dropped; for example, "09876" is
                ' sent as 9876. An empty or non-numeric value makes the conversion throw.
                mobile = Convert.ToInt64(dt_date.Rows(i).Item(3))
                ' The message is escaped so that spaces and ampersands do not split the query
                ' string; for example, "Hi & bye" becomes "Hi%20%26%20bye".
                Dim send_sms_URL As String = "https://smscgateway.com/messageapi.asp?username=" & USER_ID & "&password=" & password & "&sender=" & sender_Id & "&mobile=" & mobile & "&message=" & Uri.EscapeDataString(msg)

                client = New WebClient()
                ' Each request blocks until the gateway replies, and its reply text is not read.
                client.DownloadString(send_sms_URL)
            End If
        Next i

    End Sub

    ''' <summary>
    ''' sel_type picks the query: 1 is birthdays, 2 is anniversaries, and 3 and 4 both load all
    ''' customers. Any other value leaves the grid unchanged.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Select Case sel_type
            Case 1 'date of birth
                dt_date = customer_data("dob")
                create_Sms_Grid()
            Case 2 'anniversary date
                dt_date = customer_data("anndate")
                create_Sms_Grid()
            Case 3 'all customers
                dt_date = get_all_party()
                create_Sms_Grid()
            Case 4 'all parties
                dt_date = get_all_party()
                create_Sms_Grid()
        End Select
    End Sub

    ''' <summary>
    ''' Holds the SQL text last built by customer_data or get_all_party.
    ''' </summary>
    Dim s As String
End Class
