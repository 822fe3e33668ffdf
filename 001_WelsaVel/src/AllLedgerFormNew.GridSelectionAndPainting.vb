' Drives the ledger grid on this form. When the user moves the grid selection, the footer labels
' are filled from the current row and two lookup tables, a background load of the party photo
' starts, and the balance may be re-read from the ledgername table into the row. The photo worker
' hands bitmaps to the UI thread through SetImage1, which disposes the replaced image except while
' the photo viewer holds it. Painting handlers highlight the search text in the name and city
' cells and colour certain balances red. Clicking the photo opens a viewer with the form disabled,
' and the Excel button either exports the filtered rows on a background worker or shows a refusal
' form, depending on user rights.
Imports WelsaVel.MyFunction
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try
            ' The footer only follows selection changes made while the grid has focus. Changes
            ' made while another control has focus leave the footer as it was.
            If DGV.Focused Then
                If DGV.Rows.Count > 0 Then
                    Dim i As Integer = DGV.CurrentRow.Index

                    ' Appending strings turns DBNull cells into empty text. Only the outer ends
                    ' are trimmed, so an empty middle part leaves a double space: add "A", empty
                    ' add1 and city "X" give "A  X".
                    lblAddress.Text = Trim(DGV.Item("add", i).Value & " " & DGV.Item("add1", i).Value & " " & DGV.Item("city", i).Value & " " & DGV.Item("paradd2", i).Value)
                    lblWhatsApp.Text = DGV.Item("phone", i).Value & ""
                    lblPhone.Text = Trim(DGV.Item("mobile", i).Value & " " & DGV.Item("office", i).Value & " " & DGV.Item("office1", i).Value)

                    ' For SCHOOL company types on record C62, the tax label shows the confir
                    ' column under the caption "Father Nam" instead of a tax number.
                    If InStr(comptype, "SCHOOL") > 0 And Trim(myRecord) = "C62" Then
                        Label17.Text = "Father Nam"
                        lblTin.Text = Trim(DGV.Item("confir", i).Value & "")
                        lblTin.ForeColor = Color.Blue
                    Else
                        ' In GST mode the caption comes from the row's gsthead. An empty number
                        ' shows "Not Provided" in red, and a number is blue only at exactly 15
                        ' trimmed characters, so a 14-character value is shown in red.
                        If Setting.GstApply = "Y" Then
                            Label17.Text = Trim(DGV.Item("gsthead", i).Value & "")
                            If Trim(DGV.Item("gstno", i).Value & "").Length = 0 Then
                                lblTin.Text = "Not Provided"
                                lblTin.ForeColor = Color.Red
                            Else
                                lblTin.Text = Trim(DGV.Item("gstno", i).Value & "")
                                If Trim(DGV.Item("gstno", i).Value & "").Length > 0 And Trim(DGV.Item("gstno", i).Value & "").Length <> 15 Then
                                    lblTin.ForeColor = Color.Red
                                Else
                                    lblTin.ForeColor = Color.Blue
                                End If
                            End If

                        Else
                            ' Without GST, any non-empty stno is shown in blue with no length
                            ' check.
                            If Trim(DGV.Item("stno", i).Value & "").Length = 0 Then
                                lblTin.Text = "Not Provided"
                                lblTin.ForeColor = Color.Red
                            Else
                                lblTin.Text = Trim(DGV.Item("stno", i).Value & "")
                                lblTin.ForeColor = Color.Blue
                            End If
                        End If
                    End If


                    If DGV.Item("area", i).Value & String.Empty <> String.Empty Then
                        lblArea.Text = ""
                        ' Each matching AREA row overwrites the label, so the last match wins, and
                        ' no match leaves it empty.
                        For Each dr As DataRow In dtSupportAll.Select("sgcode='AREA' and code='" & DGV.Item("area", i).Value & "' ")
                            lblArea.Text = (dr("parnam"))
                        Next
                    Else
                        lblArea.Text = ""
                    End If
                    If DGV.Item("rout", i).Value & String.Empty <> String.Empty Then
                        ' The route is appended after a comma even when no area was found, so an
                        ' empty area with route "North" shows ", North".
                        For Each dr As DataRow In dtSupportAll.Select("sgcode='ROUTE' and code='" & DGV.Item("rout", i).Value & "' ")
                            lblArea.Text = lblArea.Text & ", " & (dr("parnam"))
                        Next
                    End If
                    If DGV.Item("ordno", i).Value & String.Empty <> String.Empty Then
                        lblAcGroup.Text = ""
                        ' The account group name is looked up by ordno in dtAcGroup, and the last
                        ' match wins.
                        For Each dr As DataRow In dtAcGroup.Select("ordno='" & DGV.Item("ordno", i).Value & "' ")
                            lblAcGroup.Text = (dr("parnam"))
                        Next
                    Else
                        lblAcGroup.Text = ""
                    End If

                    Try
                        ' Only the file name is handed to the worker, so the worker reads no grid
                        ' cells.
                        Dim param As New Images
                        param.myImageLocal = Trim(DGV("image", i).Value & String.Empty)

                        Dim bg As New BackgroundWorker
                        AddHandler bg.DoWork, AddressOf BgImage_DoWork
                        ' Each selection starts its own worker. Workers from quick successive
                        ' selections may finish in any order, and the last one to call SetImage1
                        ' decides the picture.
                        bg.RunWorkerAsync(param)
                    Catch ex As Exception
                        ' Only a failure while starting the worker lands here. Errors inside
                        ' BgImage_DoWork are not caught by this block.
                        Image1.Image = My.Resources.nophotoicon
                    End Try

                    ' The balance is re-read for non-server data, or for server data when
                    ' ServerLedgerBalance is Y. It is skipped whenever GetLedgerBalance_Live is
                    ' True.
                    If (DataFrom = "server" And Setting.ServerLedgerBalance = "Y") Or DataFrom <> "server" Then
                        If GetLedgerBalance_Live = False Then

                            Dim oleDbAdapter As OleDbDataAdapter
                            Dim oleDbDataSet As DataSet
                            Dim conn As OleDbConnection
                            conn = New OleDbConnection
                            conn.ConnectionString = connectionString
                            ' The connection is opened before the Try, so the Finally closes it
                            ' even when the query fails.
                            conn.Open()
                            Try
                                Dim myComm As String = String.Empty
                                myComm = "select opening,optype,debit,credit,balance,baltype from ledgername where id=? "
                                oleDbAdapter = New OleDbDataAdapter(myComm, conn)
                                ' OleDb binds ? markers by position, so the parameter name is not
                                ' used and the order of added parameters matters.
                                oleDbAdapter.SelectCommand.Parameters.AddWithValue("@id", DGV.Item("id", i).Value & "")
                                oleDbDataSet = New DataSet()
                                oleDbAdapter.Fill(oleDbDataSet, "item")
                            Finally
                                conn.Close()
                            End Try
                            ' With no row for the id, the grid keeps the values it already had.
                            If oleDbDataSet.Tables("item").Rows.Count > 0 Then
                                Dim balRow As DataRow = oleDbDataSet.Tables("item").Rows(0)
                                With DGV.Rows(DGV.CurrentRow.Index)
                                    .Cells("opening").Value = balRow("opening")
                                    .Cells("optype").Value = balRow("optype")
                                    .Cells("debit").Value = balRow("debit")
                                    .Cells("credit").Value = balRow("credit")
                                    .Cells("balance").Value = balRow("balance")
                                    ' With baltype Dr and balance 1500, Debitv gets 1500 in
                                    ' currencyFormat and Creditv gets "-". A zero balance gives
                                    ' "-" in both. When baltype is empty, these three cells keep
                                    ' their old values.
                                    If balRow("baltype") <> "" Then
                                        .Cells("Debitv").Value = IIf(balRow("baltype") = "Dr", IIf(balRow("balance") = 0, "-", Format(balRow("balance"), currencyFormat)), "-")
                                        .Cells("Creditv").Value = IIf(balRow("baltype") = "Cr", IIf(balRow("balance") = 0, "-", Format(balRow("balance"), currencyFormat)), "-")
                                        .Cells("baltype").Value = balRow("baltype")
                                    End If

                                End With
                            End If
                        End If

                    End If
                    ' The footer is read back from the grid cells, so it shows the refreshed
                    ' figures whenever the query above ran.
                    lblOPEING.Text = Format(DGV.Item("opening", i).Value, currencyFormat)
                    Label21.Text = DGV.Item("optype", i).Value
                    lblDEBIT.Text = Format(DGV.Item("debit", i).Value, currencyFormat)
                    lblCREDIT.Text = Format(DGV.Item("credit", i).Value, currencyFormat)
                    lblBALANCE.Text = Format(DGV.Item("balance", i).Value, currencyFormat)
                    Label22.Text = DGV.Item("baltype", i).Value
                    DGV.Refresh()
                    PanelFooter.Refresh()
                    lblSearch.Refresh()
                End If
            End If
        Catch ex As Exception
            ' Any error in the handler is shown as the full exception text.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread. An empty name shows the placeholder, a file already in the
    ''' reduced photo folder is loaded, and otherwise the photo may be fetched from the server.
    ''' </summary>
    Sub BgImage_DoWork(sender As Object, e As DoWorkEventArgs)

        Dim param As Images = e.Argument
        If param.myImageLocal.Length = 0 Then
            If (Image1.Image.ToString() <> My.Resources.nophotoicon.ToString()) Then
                SetImage1(My.Resources.nophotoicon)
            Else
                SetImage1(My.Resources.nophotoicon)
            End If
        ElseIf File.Exists(MyPhotoReducedFolder & param.myImageLocal) Then
            ' A bitmap from FromFile keeps its file locked. Copying it into a new Bitmap and
            ' disposing the original releases the lock, so the file can later be overwritten.
            Using fileImage As System.Drawing.Image = Bitmap.FromFile(MyPhotoReducedFolder & param.myImageLocal)
                SetImage1(New Bitmap(fileImage))
            End Using
        Else

            ' The FTP settings come from ServInfo after Get_ServerDetails, and only an ONLINE
            ' server is used. The bytes are saved under the same name but not displayed in this
            ' pass, so the photo appears on a later selection of that row. Any error is swallowed
            ' and the current picture stays.
            If setupmodule.Setting.ImageCategarytoServer = "Y" Then
                Try
                    Get_ServerDetails()
                    If ServInfo.dType = "ONLINE" Then
                        Dim request As System.Net.WebClient = New System.Net.WebClient()

                        request.Credentials = New _
                           System.Net.NetworkCredential(ServInfo.ftpUser, ServInfo.ftpPass)
                        Dim dlfilep As String = "ftp://" & ServInfo.ftpHost & "/" & ServInfo.imgUpload & "/" & param.myImageLocal
                        Dim fileData As Byte() = request.DownloadData(dlfilep)
                        Using filell As FileStream = File.Create(MyPhotoReducedFolder & param.myImageLocal)
                            filell.Write(fileData, 0, fileData.Length)
                        End Using
                    End If

                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    Private Sub SetImage1(img As System.Drawing.Image)
        ' Calls from the worker are re-run on the UI thread through Invoke, which blocks the
        ' worker until the picture is set.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of System.Drawing.Image)(AddressOf SetImage1), img)
            Return
        End If
        ' The previous image is disposed only after it is replaced, and never when it is the same
        ' object as the new one.
        Dim oldImage As System.Drawing.Image = Image1.Image
        Image1.Image = img
        ' While the photo viewer is open (the form is disabled) it may show the old image, so it is
        ' then left to the garbage collector.
        If oldImage IsNot Nothing AndAlso oldImage IsNot img AndAlso Me.Enabled Then oldImage.Dispose()
    End Sub
    Private Sub DGV_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DGV.CellPainting
        ' Runs only for data rows of the lname and city columns while the search label has text.
        ' Setting Handled stops the default painting, so this code draws the background, a
        ' highlight, then the text.
        If ((DGV.Columns("lname").Index = e.ColumnIndex AndAlso e.RowIndex >= 0) Or (DGV.Columns("city").Index = e.ColumnIndex AndAlso e.RowIndex >= 0)) And lblSearch.Text.Trim.Length > 0 Then
            e.Handled = True
            e.PaintBackground(e.CellBounds, True)
            Dim highlightText As String = lblSearch.Text
            If Not String.IsNullOrEmpty(highlightText) Then
                Dim cellValue = DirectCast(e.FormattedValue, String)
                ' The match is case-insensitive, and only the first occurrence is highlighted.
                Dim valueIndex = cellValue.ToLower().IndexOf(highlightText.ToLower())
                If valueIndex >= 0 Then
                    Dim hl_Rectangle As Rectangle = New Rectangle()
                    hl_Rectangle.Y = e.CellBounds.Y + 2
                    hl_Rectangle.Height = e.CellBounds.Height - 5
                    Dim c1 As String = cellValue.Substring(0, valueIndex)
                    Dim c2 As String = cellValue.Substring(valueIndex, highlightText.Length)
                    Dim w1 As Integer = TextRenderer.MeasureText(e.Graphics, c1, e.CellStyle.Font, e.CellBounds.Size).Width
                    Dim w2 As Integer = TextRenderer.MeasureText(e.Graphics, c2, e.CellStyle.Font, e.CellBounds.Size).Width

                    ' The measured widths are adjusted by fixed offsets. For example, w1 = 40 and
                    ' w2 = 30 give X = cell X + 33 and width 22. A match at the very start has an
                    ' empty c1, takes the else branch, and starts 2 pixels into the cell.
                    If w1 > 5 Then
                        hl_Rectangle.X = e.CellBounds.X + w1 - 7
                        hl_Rectangle.Width = w2 - 8
                    Else
                        hl_Rectangle.X = e.CellBounds.X + 2
                        hl_Rectangle.Width = w2 - 6
                    End If

                    Dim b As Brush
                    ' Selected cells use colorMybaseSelectedBack for the highlight, and other
                    ' cells use wheat.
                    If (e.State And DataGridViewElementStates.Selected) <> 0 Then
                        b = New SolidBrush(colorMybaseSelectedBack)
                    Else
                        b = New SolidBrush(Color.Wheat)
                    End If
                    e.Graphics.FillRectangle(b, hl_Rectangle)
                    b.Dispose()
                End If
            End If

            ' The content is painted last so the text sits on top of the highlight rectangle.
            e.PaintContent(e.CellBounds)
        End If
    End Sub
    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        ' A row whose ordno starts with C6 and carries a Cr balance gets a red creditv. One
        ' starting with D31 and carrying Dr gets a red debitv. The style stays on the cell, and
        ' nothing here sets it back.
        If (Mid(DGV.Item("ordno", e.RowIndex).Value, 1, 2) = "C6") And DGV.Item("baltype", e.RowIndex).Value = "Cr" Then
            DGV.Rows(e.RowIndex).Cells("creditv").Style.ForeColor = Color.Red
        ElseIf (Mid(DGV.Item("ordno", e.RowIndex).Value, 1, 3) = "D31") And DGV.Item("baltype", e.RowIndex).Value = "Dr" Then
            DGV.Rows(e.RowIndex).Cells("debitv").Style.ForeColor = Color.Red
        End If
    End Sub
    Private Sub Image1_Click(sender As Object, e As EventArgs) Handles Image1.Click
        ' The form stays disabled while the viewer is open, which also makes SetImage1 leave the
        ' shared image undisposed. The viewer receives this form and the grid.
        Me.Enabled = False
        PhotoViewerForm.meCallTo = Me
        PhotoViewerForm.MeFocusTo = DGV
        PhotoViewerForm.Photo.Image = Image1.Image
        PhotoViewerForm.ShowDialog()
    End Sub
    Private Sub pbExcel_Click(sender As Object, e As EventArgs) Handles pbExcel.Click
        ' Export is allowed only when the user's UserExportReportInExcel right is Y.
        If UserPowerModule.UserPower.UserExportReportInExcel = "Y" Then
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.Refresh()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Exporting Ledger"
            pleasewaitform.lblMsg2.Text = "to Excel file"
            pleasewaitform.Refresh()
            Me.Enabled = False
            Dim arg As New ReportExportArugumentType
            ' The sql text acts as the row filter on tempDt, sorted by lname. ToTable copies the
            ' rows, so the worker exports a snapshot.
            arg._dt = New DataView(tempDt, sql, "lname", DataViewRowState.CurrentRows).ToTable
            arg._title = LblTitle.Text
            arg._open = "yes"
            arg._msg = LblTitle.Text & " Exported"
            arg._text1 = txtFiltOrderBy.Text
            Dim ggg As New Random
            ' The company name has special characters replaced and spaces turned into underscores,
            ' and a random number is appended so repeated exports get different file names.
            arg._filename = My.Application.Info.DirectoryPath & "\reports\" & Replace(Module1.ReplaceSpecialChar(compname), " ", "_") & "_Ledgers_" & ggg.Next & ".xlsx"
            Dim bw As New BackgroundWorker
            AddHandler bw.DoWork, AddressOf ledgermodule.AllLedgerReportExport_DoWork
            AddHandler bw.RunWorkerCompleted, AddressOf ledgermodule.AllLedgerReportExport_RunWorkerCompleted
            ' The export work and its completion are both handled in ledgermodule, while this form
            ' stays disabled.
            bw.RunWorkerAsync(arg)
        Else
            ' Refusal path: the form is disabled, and StopForm is given this form and the grid.
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblMsg1.Text = "You Can't Export In Excel"
            StopForm.lblMsg2.Text = "Please Refer to your"
            StopForm.lblMsg3.Text = "Senior"

            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = DGV
            WaitShadow.ShadoAlign(StopForm)
        End If
    End Sub


End Class
