Imports System.Data.OleDb
Public Class BankImportForm
    Public MeLoadFrom As Form
    Public MeLoadAs As String = String.Empty
    Public MyLedgerId As String = String.Empty
    Public MyLedgerName As String = String.Empty
    Public MyLedgerCity As String = String.Empty
    Public MyLedgerOrdno As String = String.Empty
    Dim MyLedger As New LedgerClass
    Dim path As String = String.Empty
    Dim list As New List(Of BankImportForm.TransClass)
    ''' <summary>
    ''' The form attaches itself to the MDI parent and shows mainform as soon as it is constructed,
    ''' before Load runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Load pins the form to the top-left corner of its parent and sizes it from shared width and
    ''' height values.
    ''' </summary>
    Private Sub BankjImportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2
        ' Debit and credit cells hold pre-formatted amount text or an empty string, so their
        ' headers are right-aligned to match and sorting is turned off for them; a sort on those
        ' columns would compare text, not numbers.
        DGV.Columns("debit").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("credit").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("debit").SortMode = DataGridViewColumnSortMode.NotSortable
        DGV.Columns("credit").SortMode = DataGridViewColumnSortMode.NotSortable
        ' Selected header cells keep the normal black-on-white look instead of a highlight colour.
        DGV.ColumnHeadersDefaultCellStyle.SelectionForeColor = Color.Black
        DGV.ColumnHeadersDefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' MeLoadFrom must be set by whoever opens this form; here it is re-enabled and focused before
    ''' this form closes.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        MeLoadFrom.Enabled = True
        MeLoadFrom.Focus()
        Close()
    End Sub

    ''' <summary>
    ''' Escape in the grid behaves like the Close button. Enter opens a new ledger form in the next
    ''' free slot of the shared array and passes this form's name and the "SelectForBank" mode to
    ''' it.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            BtnClose_Click(BtnClose, New EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            ' This form is disabled so that input goes to the ledger form and the shadow form that
            ' is aligned to it.
            Me.Enabled = False
            real = "All"
            ledIndex += 1
            newLedgerForm(ledIndex) = New ledgerform()
            newLedgerForm(ledIndex).Owner = Me
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            newLedgerForm(ledIndex).meLoadFrom = "SelectForBank"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Rows that already have a ledger are painted with white on green in the ledger and city
    ''' cells; other rows get black on white. The ledger cell is read with ToString, so each row
    ''' must hold a non-Nothing value there, which the import handlers ensure by adding Lname, an
    ''' empty string by default.
    ''' </summary>
    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        If DGV.Rows(e.RowIndex).Cells("ledger").Value.ToString.Length > 0 Then
            DGV.Rows(e.RowIndex).Cells("ledger").Style.BackColor = Color.Green
            DGV.Rows(e.RowIndex).Cells("lcity").Style.BackColor = Color.Green
            DGV.Rows(e.RowIndex).Cells("ledger").Style.ForeColor = Color.White
            DGV.Rows(e.RowIndex).Cells("lcity").Style.ForeColor = Color.White
        Else
            DGV.Rows(e.RowIndex).Cells("ledger").Style.BackColor = Color.White
            DGV.Rows(e.RowIndex).Cells("lcity").Style.BackColor = Color.White
            DGV.Rows(e.RowIndex).Cells("ledger").Style.ForeColor = Color.Black
            DGV.Rows(e.RowIndex).Cells("lcity").Style.ForeColor = Color.Black

        End If
    End Sub
    ''' <summary>
    ''' The value in the current row's sno cell, minus one, is used as the index into list. This
    ''' works because Sno is numbered 1, 2, 3… in the order rows are added to list, so sno 5 maps to
    ''' list(4). Only the list entry is updated; the grid cells are not. The three MyLedger fields
    ''' must be set before this is called.
    ''' </summary>
    Public Sub SetLedger()
        list(Val(DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value) - 1).Lid = MyLedgerId
        list(Val(DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value) - 1).Lname = MyLedgerName
        list(Val(DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value) - 1).Lcity = MyLedgerCity
    End Sub
    ''' <summary>
    ''' One parsed statement line. Sno is its 1-based position in the import. LnameFrom and Rem2From
    ''' are cut from the narration. Lid, Lname and Lcity come from the first matching ledger row,
    ''' and stay empty when nothing matches.
    ''' </summary>
    Public Class TransClass
        Public Property Sno As Integer = 0
        Public Property Edate As Date
        Public Property Narration As String = String.Empty
        Public Property Debit As Double = 0
        Public Property Credit As Double = 0
        Public Property Lname As String = String.Empty
        Public Property Lcity As String = String.Empty
        Public Property Lid As String = String.Empty
        Public Property LnameFrom As String = String.Empty
        Public Property Rem2From As String = String.Empty
    End Class
    ''' <summary>
    ''' Makes a name safe to embed in a DataTable.Select LIKE pattern. Wildcard and bracket
    ''' characters are wrapped in brackets so they match literally, and a single quote is doubled so
    ''' it cannot end the string literal. For example, A%B's becomes A[%]B''s.
    ''' </summary>
    Friend Shared Function EscapeLikeValue(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each ch As Char In value
            Select Case ch
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(ch).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString
    End Function
    ''' <summary>
    ''' Reads the first table the OLE DB provider reports in the workbook. Columns are addressed by
    ''' the positional names f2, f3 and so on, and a constant PRT column with the value 'NO' is
    ''' prepended. Rows before index 12 are skipped. Each later row with a non-blank f3 becomes a
    ''' TransClass, numbered consecutively, and blank rows are passed over without ending the loop.
    ''' </summary>
    Public Async Function GetListData_BOB(ByVal path As String, ByVal sheet As Integer) As Task(Of List(Of TransClass))
        Dim connectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={path};Extended Properties=Excel 12.0;"
        Dim dt As New DataTable
        Using connection As New OleDb.OleDbConnection(connectionString)
            connection.Open()
            Dim dtExcelSchema As New DataTable
            dtExcelSchema = connection.GetSchema("Tables")
            connectionString = $"SELECT 'NO' AS PRT,* FROM [{dtExcelSchema.Rows(0)("TABLE_NAME").ToString()}] "
            Dim da As New OleDbDataAdapter(connectionString, connection)
            da.Fill(dt)
        End Using
        Dim tresult As New List(Of TransClass)
        If dt.Rows.Count > 0 Then
            Dim i As Integer = 0
            For n As Integer = 12 To dt.Rows.Count - 1
                Dim dtr As DataRow = dt.Rows(n)
                If Trim(dtr("f3") & String.Empty).Length > 0 Then
                    Dim rowTrans As New TransClass
                    i += 1
                    rowTrans.Sno = i
                    ' Split without a delimiter breaks the text on spaces, so only the text before
                    ' the first space is converted to the date.
                    rowTrans.Edate = Split((dtr("f3")))(0)
                    ' Thousands separators are removed before Val. Text such as 1,25,000.50 gives
                    ' 125000.5, and an empty cell gives 0.
                    rowTrans.Debit = Val(Replace(Trim(dtr("f13") & String.Empty), ",", ""))
                    rowTrans.Credit = Val(Replace(Trim(dtr("f18") & String.Empty), ",", ""))
                    rowTrans.Narration = Trim(dtr("f6") & String.Empty)
                    ' NEFT and RTGS narrations are split on "-", and IMPS narrations on "/". Part
                    ' 2 becomes LnameFrom and part 1 becomes Rem2From, so NEFT-X1-SOME NAME-Z
                    ' gives Rem2From X1 and LnameFrom SOME NAME. With fewer than three parts, the
                    ' index throws, the Catch swallows the exception, and both fields stay empty.
                    ' NEFT is tested first, so it wins when a narration contains more than one
                    ' keyword.
                    If rowTrans.Credit > 0 Then
                        Try
                            If InStr(rowTrans.Narration, "NEFT") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "-")(2)
                                rowTrans.Rem2From = Split(rowTrans.Narration, "-")(1)
                            ElseIf InStr(rowTrans.Narration, "RTGS") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "-")(2)
                                rowTrans.Rem2From = Split(rowTrans.Narration, "-")(1)
                            ElseIf InStr(rowTrans.Narration, "IMPS") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "/")(2)
                                rowTrans.Rem2From = Split(rowTrans.Narration, "/")(1)
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    ' The debit branch applies the same parsing. A row with both amounts above
                    ' zero is parsed twice, with the same result.
                    If rowTrans.Debit > 0 Then
                        Try
                            If InStr(rowTrans.Narration, "NEFT") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "-")(2)
                                rowTrans.Rem2From = Split(rowTrans.Narration, "-")(1)
                            ElseIf InStr(rowTrans.Narration, "RTGS") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "-")(2)
                                rowTrans.Rem2From = Split(rowTrans.Narration, "-")(1)
                            ElseIf InStr(rowTrans.Narration, "IMPS") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "/")(2)
                                rowTrans.Rem2From = Split(rowTrans.Narration, "/")(1)
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    ' Only the first ledger whose lname contains LnameFrom anywhere is used. With
                    ' no match, the ledger fields stay empty and the row paints white.
                    If rowTrans.LnameFrom.Length > 0 Then
                        For Each ro As DataRow In dtLedger.Select("lname like '%" & EscapeLikeValue(rowTrans.LnameFrom) & "%'")
                            rowTrans.Lid = ro("id")
                            rowTrans.Lname = ro("lname")
                            rowTrans.Lcity = ro("city")
                            Exit For
                        Next
                    End If
                    tresult.Add(rowTrans)
                End If
            Next
        End If
        Return tresult

    End Function

    ''' <summary>
    ''' The button and grid are disabled while the file loads and re-enabled afterwards, including
    ''' when the dialog is cancelled. The previous list and grid rows are replaced only when a file
    ''' is chosen.
    ''' </summary>
    Private Async Sub BtnBoB_Click(sender As Object, e As EventArgs) Handles BtnBoB.Click
        Me.BtnBoB.Enabled = False
        Me.DGV.Enabled = False
        Dim dialog As New OpenFileDialog With {
            .Filter = "Excel Files Only| *.xlsx;*.xls",
            .RestoreDirectory = True
        }
        If dialog.ShowDialog() = DialogResult.OK Then
            list = New List(Of TransClass)
            DGV.Rows.Clear()
            list = Await GetListData_BOB(dialog.FileName, 1)
            If list.Count > 0 Then
                For Each dtr As TransClass In list
                    ' Zero amounts are shown as empty cells. The values are added in grid column
                    ' order, starting with sno, which SetLedger later reads back.
                    DGV.Rows.Add(dtr.Sno, Format(dtr.Edate, "dd-MM-yyyy"), dtr.Narration, IIf(dtr.Debit > 0, Format(dtr.Debit, currencyFormat), ""), IIf(dtr.Credit > 0, Format(dtr.Credit, currencyFormat), ""), dtr.Lname, dtr.Lcity)
                Next
                DGV.Focus()
            End If
        End If
        DGV.Enabled = True
        Me.BtnBoB.Enabled = True
    End Sub

    ''' <summary>
    ''' The flow is the same as the BtnBoB handler, but parsing uses GetListData_HDFC.
    ''' </summary>
    Private Async Sub BtnHDFC_Click(sender As Object, e As EventArgs) Handles BtnHDFC.Click
        Me.BtnBoB.Enabled = False
        Me.DGV.Enabled = False
        Dim dialog As New OpenFileDialog With {
            .Filter = "Excel Files Only| *.xlsx;*.xls",
            .RestoreDirectory = True
        }
        If dialog.ShowDialog() = DialogResult.OK Then
            list = New List(Of TransClass)
            DGV.Rows.Clear()
            list = Await GetListData_HDFC(dialog.FileName, 1)
            If list.Count > 0 Then
                For Each dtr As TransClass In list
                    DGV.Rows.Add(dtr.Sno, Format(dtr.Edate, "dd-MM-yyyy"), dtr.Narration, IIf(dtr.Debit > 0, Format(dtr.Debit, currencyFormat), ""), IIf(dtr.Credit > 0, Format(dtr.Credit, currencyFormat), ""), dtr.Lname, dtr.Lcity)
                Next
                DGV.Focus()
            End If
        End If
        DGV.Enabled = True
        Me.BtnBoB.Enabled = True
    End Sub
    ''' <summary>
    ''' The layout differs from GetListData_BOB. Rows before index 23 are skipped. The date comes
    ''' from f4, debit from f5, credit from f6 and narration from f2, and Rem2From is taken directly
    ''' from f3 instead of from the narration.
    ''' </summary>
    Public Async Function GetListData_HDFC(ByVal path As String, ByVal sheet As Integer) As Task(Of List(Of TransClass))
        Dim connectionString As String = $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={path};Extended Properties=Excel 12.0;"
        Dim dt As New DataTable
        Using connection As New OleDb.OleDbConnection(connectionString)
            connection.Open()
            Dim dtExcelSchema As New DataTable
            dtExcelSchema = connection.GetSchema("Tables")
            connectionString = $"SELECT 'NO' AS PRT,* FROM [{dtExcelSchema.Rows(0)("TABLE_NAME").ToString()}] "
            Using da As New OleDbDataAdapter(connectionString, connection)
                da.Fill(dt)
            End Using
        End Using
        Dim tresult As New List(Of TransClass)
        If dt.Rows.Count > 0 Then
            Dim i As Integer = 0
            For n As Integer = 23 To dt.Rows.Count - 1
                Dim dtr As DataRow = dt.Rows(n)
                If Trim(dtr("f4") & String.Empty).Length > 0 Then
                    Dim rowTrans As New TransClass
                    i += 1
                    rowTrans.Sno = i
                    ' f4 is assigned straight to the Date property, so the cell must hold a value
                    ' that converts to a date.
                    rowTrans.Edate = dtr("f4")
                    rowTrans.Debit = Val(Replace(Trim(dtr("f5") & String.Empty), ",", ""))
                    rowTrans.Credit = Val(Replace(Trim(dtr("f6") & String.Empty), ",", ""))
                    rowTrans.Narration = Trim(dtr("f2") & String.Empty)
                    rowTrans.Rem2From = Trim(dtr("f3") & String.Empty)
                    ' Only LnameFrom is cut from the narration here, using the same keyword and
                    ' part-2 rule as GetListData_BOB. A short narration leaves it empty.
                    If rowTrans.Credit > 0 Then
                        Try
                            If InStr(rowTrans.Narration, "NEFT") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "-")(2)
                            ElseIf InStr(rowTrans.Narration, "RTGS") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "-")(2)
                            ElseIf InStr(rowTrans.Narration, "IMPS") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "/")(2)
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    If rowTrans.Debit > 0 Then
                        Try
                            If InStr(rowTrans.Narration, "NEFT") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "-")(2)
                            ElseIf InStr(rowTrans.Narration, "RTGS") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "-")(2)
                            ElseIf InStr(rowTrans.Narration, "IMPS") > 0 Then
                                rowTrans.LnameFrom = Split(rowTrans.Narration, "/")(2)
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    If rowTrans.LnameFrom.Length > 0 Then
                        For Each ro As DataRow In dtLedger.Select("lname like '%" & EscapeLikeValue(rowTrans.LnameFrom) & "%'")
                            rowTrans.Lid = ro("id")
                            rowTrans.Lname = ro("lname")
                            rowTrans.Lcity = ro("city")
                            Exit For
                        Next
                    End If
                    tresult.Add(rowTrans)
                Else
                    ' The first row with a blank f4 ends the import, so any lines after it are not
                    ' read.
                    Exit For
                End If
            Next
        End If
        Return tresult
    End Function
End Class
