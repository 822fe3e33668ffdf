''' <summary>
''' Edits a grid of extra detail lines for one myItemCode and myDisNo pair, shown as a child of the
''' main MDI window. On load, DGV_Design builds the columns from the fmtItem rows matching fname and
''' ftype. It then fills the rows either with each column's default (meLoadas "new") or from myDt
''' topped up with default rows, and sizes and places the form. Pressing End runs CheckDuplicate,
''' and only when that finds nothing does UpdateDT replace this item's rows in the current
''' transaction form's dtSubDis before the form closes. The public fields must be set before the
''' form is shown, because Load reads them.
''' </summary>
Public Class SubDisForm
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        MdiParent = MainMdi

        ' Add any initialization after the InitializeComponent() call.
        mainform.Show()

    End Sub
    ''' <summary>
    ''' Only the value "new" starts from defaults; any other value loads saved rows from myDt.
    ''' </summary>
    Public meLoadas As String
    Public meLoadFrom As Form
    Public myItemCode As Double, myDisNo As Double
    Public fname As String
    Public ftype As String
    ''' <summary>
    ''' meTop becomes the form's Top. myRow is the row count the grid is padded to, and it also
    ''' drives the height and whether deletion is allowed.
    ''' </summary>
    Public meTop As Double, myRow As Double
    Public myDt As DataTable
    Public Sub DGV_Design()
        ' With setting "A" the grid keeps a fixed set of rows; any other value lets users add and
        ' delete rows.
        If setting.AskExtraItemDetailAt = "A" Then
            DGV.AllowUserToAddRows = False
            DGV.AllowUserToDeleteRows = False

        Else
            DGV.AllowUserToAddRows = True
            DGV.AllowUserToDeleteRows = True

        End If
        DGV.AllowUserToOrderColumns = False
        DGV.AllowUserToResizeRows = False
        DGV.ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.Red
        DGV.ScrollBars = ScrollBars.None
        DGV.RowHeadersVisible = False

        ' OleDb binds ? parameters by position, so fname must be added before ftype.
        Dim mycon As New OleDb.OleDbConnection
        mycon.ConnectionString = connectionString
        mycon.Open()
        Dim cmd As New OleDb.OleDbCommand

        cmd = New OleDb.OleDbCommand
        With cmd
            .Connection = mycon
            .CommandText = "select * from fmtItem where fname=? and ftype=? order by sno"
            .Parameters.AddWithValue("@a", fname)
            .Parameters.AddWithValue("@b", ftype)


        End With
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        mycon.Close()
        Dim coln As String
        Dim j As Integer = 1
        Dim myWid As Double = 35
        ' The sno column is frozen and read-only, and RowsAdded and RowsRemoved keep it numbered.
        DGV.Columns.Add("sno", "S.No.")
        DGV.Columns("sno").Width = 35
        DGV.Columns("sno").Visible = True
        DGV.Columns("sno").DisplayIndex = 0
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("sno").Frozen = True
        DGV.Columns("sno").ValueType = GetType(Double)
        DGV.Columns("sno").ReadOnly = True
        For Each r As DataRow In dt.Rows
            ' Each layout row gives a column named "info" plus its sno, for example info1 for sno
            ' 1. CheckDuplicate and UpdateDT treat info1 as the key value, and these names must
            ' match the columns of myDt and dtSubDis.
            coln = "info" & r("sno")
            DGV.Columns.Add(coln, r("colName"))
            If r("colType") = "NUMBER" Then
                DGV.Columns(coln).DefaultCellStyle.Format = "N2"
                DGV.Columns(coln).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
            ' Width is summed from the 35 used by sno, so layout widths of 100 and 80 give 215 for
            ' sizing the form below.
            myWid = myWid + Val(r("colWidth"))
            DGV.Columns(coln).Width = Val(r("colWidth"))
            DGV.Columns(coln).Visible = True
            DGV.Columns(coln).DisplayIndex = j
            j = j + 1
        Next
        If meLoadas = "new" Then
            For i As Integer = 1 To myRow
                DGV.Rows.Add()
                With DGV.Rows(i - 1)
                    .Cells("sno").Value = i
                    For Each r As DataRow In dt.Rows
                        coln = "info" & r("sno")
                        ' Appending String.Empty turns a DBNull default into an empty cell.
                        .Cells(coln).Value = r("defa") & String.Empty
                    Next
                End With
            Next
        Else
            ' Saved rows come back in their stored sno order, and the two numbers are concatenated
            ' into the filter text.
            Dim RowsToBeProcessed() As DataRow = myDt.Select("code=" & myItemCode & " and disno=" & myDisNo, "sno")
            For Each r As DataRow In RowsToBeProcessed
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("sno").Value = r("sno")
                    For Each rX As DataRow In dt.Rows
                        coln = "info" & rX("sno")
                        .Cells(coln).Value = r(coln)
                    Next
                End With
            Next
            ' Default rows are added only while the grid holds fewer than myRow rows, so saved
            ' rows beyond myRow are kept as they are.
            For i As Integer = DGV.Rows.Count + 1 To myRow
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("sno").Value = i
                    For Each r As DataRow In dt.Rows
                        coln = "info" & r("sno")
                        .Cells(coln).Value = r("defa") & String.Empty
                    Next
                End With
            Next
            ' Enabling deletion lets the user trim extra rows; RowsRemoved turns it off again once
            ' the count is at or below myRow.
            If DGV.Rows.Count > myRow Then
                DGV.AllowUserToDeleteRows = True
            End If
        End If

        ' Width is capped at mainwidth minus 100; otherwise it is myWid plus 5, so 215 gives 220.
        If myWid + DGV.RowHeadersWidth >= mainwidth - 100 Then
            Me.Width = mainwidth - 100
        Else
            Me.Width = myWid + 5

        End If
        If setting.AskExtraItemDetailAt = "B" Then
            Me.Height = 300
        Else
            ' Height fits myRow rows plus the header, the label and 50 pixels, capped at 300; mode
            ' "B" always uses 300.
            Dim myHT As Integer = DGV.RowTemplate.Height * myRow + DGV.ColumnHeadersHeight + Label1.Height + 50
            If myHT >= 300 Then
                Me.Height = 300
            Else
                Me.Height = myHT
            End If
        End If

        ' The form is centred across mainwidth. The grid takes the form's width before the form is
        ' narrowed by 5.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = meTop
        DGV.Left = -2
        DGV.Width = Me.Width
        DGV.Height = Me.Height - Label1.Height
        Me.Width = Me.Width - 5

    End Sub

    Private Sub SubDisForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DGV_Design()
    End Sub

    Private Sub DGV_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGV.DataError
        ' This message replaces the grid's own data error dialog, for example for text typed into
        ' the Double-typed sno column.
        MessageBox.Show("Error happened " & vbCrLf & e.Exception.Message)

    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' End commits the grid; when a duplicate is found, the form stays open for correction.
        If e.KeyCode = Keys.End Then
            If Not CheckDuplicate() Then
                UpdateDT()
                Me.Close()
                WaitShadow.Close()
                ' Mode "B" re-enables the transaction form and moves focus to txtItemRate; other
                ' modes call Update_ExtraDetail on it instead.
                If setting.AskExtraItemDetailAt = "B" Then
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).txtItemRate.Focus()
                Else
                    newTranForm(TFindex).Update_ExtraDetail()

                End If


            End If
        End If
    End Sub
    Private Sub UpdateDT()
        Dim rowCount As Integer
        ' Rows for this code and disno are removed first, so saving replaces them rather than
        ' adding to them.
        Dim RowsToBeProcessed() As DataRow = newTranForm(TFindex).dtSubDis.Select("code=" & myItemCode & " and disno=" & myDisNo, "sno")
        For Each r As DataRow In RowsToBeProcessed
            newTranForm(TFindex).dtSubDis.Rows.Remove(r)
        Next
        rowCount = 0
        For i As Integer = 0 To DGV.Rows.Count - 1
            With DGV.Rows(i)

                ' Rows with an empty info1 are skipped, so blank padding rows are not saved;
                ' rowCount counts only the rows kept.
                If .Cells("sno").Value > 0 And (.Cells("info1").Value & String.Empty).ToString.Length > 0 Then
                    newTranForm(TFindex).dtSubDis.Rows.Add()
                    With newTranForm(TFindex).dtSubDis.Rows(newTranForm(TFindex).dtSubDis.Rows.Count - 1)
                        .Item("code") = myItemCode
                        .Item("disno") = myDisNo
                        ' Every grid column, sno included, is copied into the dtSubDis column of
                        ' the same name.
                        For Each coln As DataGridViewColumn In DGV.Columns
                            .Item(coln.Name) = DGV.Rows(i).Cells(coln.Name).Value
                        Next
                    End With
                    rowCount = rowCount + 1
                End If

            End With
        Next
        If setting.AskExtraItemDetailAt = "B" Then
            ' In mode "B" the saved row count becomes the item quantity with DeciStock decimals,
            ' so 4 rows with 2 decimals gives "4.00".
            newTranForm(TFindex).txtItemQty.Text = Format(rowCount, "0." & New String("0", setting.DeciStock))
        End If

    End Sub
    Private Sub DGV_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DGV.RowsAdded
        ' Whenever a row is added, the last row's sno is set to the current row count.
        DGV.Rows(DGV.Rows.Count - 1).Cells("sno").Value = DGV.Rows.Count

    End Sub

    Private Sub DGV_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DGV.RowsRemoved
        ' After a deletion every row is renumbered from 1 so that sno has no gaps.
        For i As Integer = 1 To DGV.Rows.Count
            DGV.Rows(i - 1).Cells("sno").Value = i

        Next
        If DGV.Rows.Count <= myRow Then
            DGV.AllowUserToDeleteRows = False
        End If
    End Sub
    ''' <summary>
    ''' Returns True when a duplicate is found. Checks run only when DuplicateIMEIallow is "N";
    ''' otherwise it returns False at once.
    ''' </summary>
    Private Function CheckDuplicate() As Boolean
        Dim found As Boolean = False
        If setting.DuplicateIMEIallow = "N" Then
            For i As Integer = 0 To DGV.Rows.Count - 1
                ' Each pair of rows is compared once and empty values are ignored. Every duplicate
                ' pair gets its own message before the result is returned.
                For j As Integer = i + 1 To DGV.Rows.Count - 1
                    If DGV("info1", i).Value = DGV("info1", j).Value And (DGV("info1", i).Value & String.Empty).ToString.Length > 0 Then
                        found = True
                        MsgBox("Duplicate found S.No. " & DGV("sno", i).Value & " on S.No. " & DGV("sno", j).Value)
                    End If
                Next

            Next
            ' Stored data is searched only when the grid itself has no duplicates. The search
            ' covers probat batch numbers that have a non-zero balance.
            If found = False Then
                Dim mycon As New OleDb.OleDbConnection
                mycon.ConnectionString = connectionString
                mycon.Open()
                Dim cmd As New OleDb.OleDbCommand

                cmd = New OleDb.OleDbCommand
                With cmd
                    .Connection = mycon
                    Dim mySql As String
                    mySql = "balance"
                    .CommandText = "select batchno,supinvo,supdat from probat WHERE batchno<>'' and " & mySql & "<>0 "
                End With
                Dim dt As New DataTable
                Dim da As New OleDb.OleDbDataAdapter(cmd)
                da.Fill(dt)
                mycon.Close()
                For i As Integer = 0 To DGV.Rows.Count - 1
                    ' Values contained in the literal "ABCDEFGHI" are not looked up. Quotes are
                    ' doubled so the value can sit inside the Select filter.
                    If InStr("ABCDEFGHI", DGV("info1", i).Value) = 0 Then
                        Dim msgString As String = String.Empty
                        Dim RowsToBeProcessed() As DataRow = dt.Select("batchno='" & Replace(DGV("info1", i).Value & String.Empty, "'", "''") & "' ")
                        For Each r As DataRow In RowsToBeProcessed
                            msgString = DGV("info1", i).Value & " in Entry No. " & r("supinvo") & " On Date " & r("supdat")
                            found = True
                            Exit For
                        Next
                        ' The first stored match ends the search, and its supinvo and supdat are
                        ' reported.
                        If found Then
                            MsgBox("Duplicate found in Data " & msgString)
                            Exit For
                        End If
                    End If

                Next

            End If
        End If


        Return found
    End Function


End Class
