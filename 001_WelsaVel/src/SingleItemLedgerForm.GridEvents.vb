' Runs keyboard and grid events for a ledger grid DGV, which is bound to filtered views of the
' in-memory table myDt. Typed characters build up in lblSearch. Each keystroke rebuilds a DataView
' filter, rebinds the grid, and refreshes the row count and totals from that same view. The field
' searched depends on meLoadForParty and on a search mode stored in
' UserSettingModule.uset_SingleItemLedger, which Tab cycles and persists. Selection changes copy
' the current row's batch, challan, rate and pack details into labels, row painting colours
' entries by document type, and Ctrl+F swaps the debit/credit columns for the totrec/totisu pair.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

#Region "Keypress"
    ''' <summary>
    ''' Turns grid keystrokes into an incremental search. Tab changes the search mode, printable
    ''' keys extend lblSearch and Backspace shortens it, and either of those refilters the grid.
    ''' Ctrl+P opens the print panel and Ctrl+F toggles the quantity columns.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' The shared JetLoad_KeyPress handler receives the key code before this form's own
        ' handling runs.
        JetLoad_KeyPress(KeyAscii, sender, Me)
        ' Tab cycles the mode T, A, N, L and back to T, and any other stored value restarts at A.
        ' Each step updates the prompt label, passes the new code to UpdateUserSetting, updates
        ' the module value and sets fldName, the column the non-A filters use.
        If KeyAscii = 9 Then
            If UserSettingModule.uset_SingleItemLedger = "T" Then
                Label10.Text = "Find Text Anywhere:<"
                UpdateUserSetting(usid, "mf1", 15, 1, "A")
                UserSettingModule.uset_SingleItemLedger = "A"
                ' Mode A stores the marker A in fldName, but the anywhere branch below never reads
                ' fldName.
                fldName = "A"
            ElseIf UserSettingModule.uset_SingleItemLedger = "A" Then
                Label10.Text = "    Find Number   :<"
                UpdateUserSetting(usid, "mf1", 15, 1, "N")
                UserSettingModule.uset_SingleItemLedger = "N"
                fldName = "vcn"
            ElseIf UserSettingModule.uset_SingleItemLedger = "N" Then
                Label10.Text = "    Find Name     :<"
                UpdateUserSetting(usid, "mf1", 15, 1, "L")
                UserSettingModule.uset_SingleItemLedger = "L"
                fldName = "lname"
            ElseIf UserSettingModule.uset_SingleItemLedger = "L" Then
                Label10.Text = "    Find Type     :<"
                UpdateUserSetting(usid, "mf1", 15, 1, "T")
                UserSettingModule.uset_SingleItemLedger = "T"
                fldName = "dType"
            Else
                Label10.Text = "Find Text Anywhere:<"
                UpdateUserSetting(usid, "mf1", 15, 1, "A")
                UserSettingModule.uset_SingleItemLedger = "A"
                fldName = "A"
            End If
            ' Changing mode clears the typed text, so the next search starts from nothing.
            lblSearch.Text = ""
        End If

        ' And binds tighter than Or, so this skips Ctrl+P (16), Ctrl+F (6), every key in monthly
        ' mode, and lowercase d (100) only in daily mode.
        If Not (Asc(e.KeyChar) = 16 Or KeyAscii = 6 Or meLoadForParty = "monthly" Or meLoadForParty = "daily" And KeyAscii = 100) Then
            ' Enter (13) and Esc (27) never change the search text or trigger a refilter.
            If KeyAscii <> 13 And KeyAscii <> 27 And KeyAscii <> 6 Then
                If KeyAscii = 8 Then
                    Dim Lenth As Int32
                    Lenth = Len(lblSearch.Text)
                    If Lenth > 0 Then
                        ' Backspace on empty text leaves it empty, and the filter still runs with
                        ' an empty pattern.
                        lblSearch.Text = VB.Left(lblSearch.Text, Lenth - 1)
                    End If
                ElseIf KeyAscii <> 27 And KeyAscii <> 13 And KeyAscii <> 37 And KeyAscii <> 39 And KeyAscii <> 18 And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> 35 And KeyAscii <> 36 Then
                    lblSearch.Text = UCase(lblSearch.Text + Chr(KeyAscii))
                End If

                ' Backspace passes this test too, so deleting a character refilters with the
                ' shorter text.
                If KeyAscii <> 27 And KeyAscii <> 13 And KeyAscii <> 37 And KeyAscii <> 39 And KeyAscii <> 18 And KeyAscii <> 92 And KeyAscii <> 91 And KeyAscii <> 35 And KeyAscii <> 36 Then
                    Dim DV As DataView

                    Dim filt4 As String = String.Empty
                    Try



                        ' Dispatch and yes modes always search lname. In every pattern below, * is
                        ' rewritten as [*] so it matches a literal asterisk instead of acting as a
                        ' DataView LIKE wildcard.
                        If meLoadForParty = "dispatch" Or (meLoadForParty = "yes") Then
                            If InStr(lblSearch.Text, " ") > 0 Then
                                Try
                                    ' With spaces, each word adds one ANDed clause: the first word
                                    ' must start the field and later words must follow a space.
                                    ' Example: RAM KUM gives lname like 'RAM%' and lname like '%
                                    ' KUM%', which matches RAMESH KUMAR but not KUMAR RAM. The
                                    ' inner Catch leaves filt4 holding the clauses already built.
                                    For i As Int32 = 0 To Len(lblSearch.Text)
                                        Dim Text1 As String = Split(Replace(lblSearch.Text, "*", "[*]"), " ")(i)

                                        If i = 0 Then
                                            filt4 = filt4 & " (" & "lname" & " like '" & Text1 & "%') "
                                        Else
                                            filt4 = filt4 & " and (" & "lname" & " like '% " & Text1 & "%') "
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            Else
                                filt4 = " (" & "lname" & " like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                            End If
                        ElseIf (meLoadForParty = "monthly") Or (meLoadForParty = "daily") Then
                            If InStr(lblSearch.Text, " ") > 0 Then
                                Try

                                    For i As Int32 = 0 To Len(lblSearch.Text)
                                        Dim Text1 As String = Split(Replace(lblSearch.Text, "*", "[*]"), " ")(i)

                                        If i = 0 Then
                                            filt4 = filt4 & " (" & "monthyear" & " like '" & Text1 & "%') "
                                        Else
                                            filt4 = filt4 & " and (" & "monthyear" & " like '% " & Text1 & "%') "
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            Else
                                filt4 = " (" & "monthyear" & " like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                            End If

                        Else
                            ' Modes T, N and L match fldName as a prefix. With N, typing 12 finds
                            ' vcn values starting with 12 but not 312.
                            If UserSettingModule.uset_SingleItemLedger <> "A" Then
                                If InStr(lblSearch.Text, " ") > 0 Then
                                    Try

                                        For i As Int32 = 0 To Len(lblSearch.Text)
                                            Dim Text1 As String = Split(Replace(lblSearch.Text, "*", "[*]"), " ")(i)

                                            If i = 0 Then
                                                filt4 = filt4 & " (" & fldName & " like '" & Text1 & "%') "
                                            Else
                                                filt4 = filt4 & " and (" & fldName & " like '% " & Text1 & "%') "
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try

                                Else
                                    filt4 = " (" & fldName & " like '" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                                End If
                            Else
                                ' Anywhere mode with spaces searches lname only, and its first
                                ' word may appear anywhere in the name, not just at the start.
                                If InStr(lblSearch.Text, " ") > 0 Then
                                    Try

                                        For i As Int32 = 0 To Len(lblSearch.Text)
                                            Dim Text1 As String = Split(Replace(lblSearch.Text, "*", "[*]"), " ")(i)

                                            If i = 0 Then
                                                filt4 = filt4 & " (" & "lname" & " like '%" & Text1 & "%') "
                                            Else
                                                filt4 = filt4 & " and (" & "lname" & " like '% " & Text1 & "%') "
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try

                                Else
                                    ' A single term in anywhere mode is a contains match over vcn,
                                    ' lname, city and dtype. It is ORed with batch when Askbatch
                                    ' is Y and with the eight remark columns.
                                    filt4 = " (vcn like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' OR lname like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' OR city like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' OR dtype like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                                    If setupmodule.Setting.Askbatch = "Y" Then
                                        filt4 = filt4 & " or (batch like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                                    End If

                                    filt4 = filt4 & " or (rem1 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem2 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem3 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem4 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem5 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem6 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem7 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem8 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "

                                End If

                            End If
                        End If


                    Catch ex As Exception
                        ' Any exception while building the filter falls back to the same anywhere
                        ' filter, whatever the mode.
                        filt4 = " (vcn like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' OR lname like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' OR city like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' OR dtype like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                        If setupmodule.Setting.Askbatch = "Y" Then
                            filt4 = filt4 & " or (batch like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                        End If
                        filt4 = filt4 & " or (rem1 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem2 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem3 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem4 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem5 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem6 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem7 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%' or rem8 like '%" & UCase(Replace(lblSearch.Text, "*", "[*]")) & "%') "
                    End Try
                    ' The view holds the current rows of myDt sorted by serno, and the grid is
                    ' rebound only when the view has rows.
                    DV = New DataView(myDt, filt4, "serno", DataViewRowState.CurrentRows)
                    If DV.Count > 0 Then
                        DGV.DataSource = DV
                        ' Monthly and daily views get their own layout and put the cursor on
                        ' colDate. Other modes restore the default control states and land on the
                        ' lname cell.
                        If meLoadForParty = "monthly" Or meLoadForParty = "daily" Then
                            MonthlyViewDesign()
                            DGV.CurrentCell = DGV.Rows(0).Cells("colDate")
                        Else
                            SetDefaultsControlStates()
                            DGV.CurrentCell = DGV.Rows(0).Cells("lname")
                        End If
                        ' Label7 shows the filtered row count, and get_Totals receives the same
                        ' view, so the totals follow the filter.
                        Label7.Text = "> " & DGV.Rows.Count

                        get_Totals(DV)
                    Else


                        ' With no match the grid keeps its previous view, a Not found message
                        ' shows the text, and the last character is removed. Example: if AB
                        ' matched and ABX does not, the text reverts to AB, which matches the rows
                        ' still shown.
                        With MessageForm
                            .meLoadFrom = Me
                            .meFocusTo = DGV
                            .msg1 = "Sorry !"
                            .msg2 = Trim(lblSearch.Text)
                            .msg3 = "Not found"
                            .Show()
                        End With

                        Dim Lenth As Int32
                        Lenth = Len(lblSearch.Text)
                        If Lenth > 0 Then
                            lblSearch.Text = VB.Left(lblSearch.Text, Lenth - 1)
                        End If
                    End If


                    KeyAscii = 0

                End If
                KeyAscii = 0
            End If

        End If
        ' Ctrl+P reuses the print button handler.
        If Asc(e.KeyChar) = 16 Then 'Ctrl+P
            pbPrint_Click(pbPrint, New EventArgs)
        End If
        ' Ctrl+F toggles free. From sep it switches to merge, showing colDebit and colCredit and
        ' hiding totrec and totisu. From any other value it does the reverse and sets free to sep.
        ' Both layouts pin the same eight display positions, with the swapped pair at 5 and 6.
        If Asc(e.KeyChar) = 6 Then
            If free = "sep" Then
                free = "merge"

                DGV.Columns("colDebit").Visible = True
                DGV.Columns("colCredit").Visible = True
                DGV.Columns("totrec").Visible = False
                DGV.Columns("totisu").Visible = False

                DGV.Columns("colDate").DisplayIndex = 0
                DGV.Columns("colNo").DisplayIndex = 1
                DGV.Columns("colName").DisplayIndex = 2
                DGV.Columns("colCity").DisplayIndex = 3
                DGV.Columns("dtype").DisplayIndex = 4
                DGV.Columns("colDebit").DisplayIndex = 5
                DGV.Columns("colCredit").DisplayIndex = 6
                DGV.Columns("colBal").DisplayIndex = 7
            Else
                free = "sep"

                DGV.Columns("totrec").Visible = True
                DGV.Columns("totisu").Visible = True
                DGV.Columns("colDebit").Visible = False
                DGV.Columns("colCredit").Visible = False
                DGV.Columns("colDate").DisplayIndex = 0
                DGV.Columns("colNo").DisplayIndex = 1
                DGV.Columns("colName").DisplayIndex = 2
                DGV.Columns("colCity").DisplayIndex = 3
                DGV.Columns("dtype").DisplayIndex = 4
                DGV.Columns("totrec").DisplayIndex = 5
                DGV.Columns("totisu").DisplayIndex = 6
                DGV.Columns("colBal").DisplayIndex = 7
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Copies details of the current row into the labels below the grid. It runs only outside the
    ''' dispatch, yes, items, group, monthly and daily modes, or whenever myLevel is 1, because the
    ''' trailing Or applies after the whole chain of Ands.
    ''' </summary>
    Private Sub DGV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        ' Any exception, such as a column missing from the bound source, is ignored, and labels
        ' not yet reached keep their previous text.
        Try
            If DGV.Columns.Count > 0 AndAlso DGV.Rows.Count > 0 AndAlso DGV.CurrentRow IsNot Nothing Then
                If Not (meLoadForParty = "dispatch") And Not (meLoadForParty = "yes") And Not (meLoadForParty = "items") And Not (meLoadForParty = "group") And Not (meLoadForParty = "monthly") And Not (meLoadForParty = "daily") Or (myLevel = 1) Then


                    ' Optical firms and shoe distributors see sph / cyl / axis / addd, shown only
                    ' when sph is not null. Everyone else sees the batch.
                    If InStr(CompanyModule.comptype, "OPTICAL") > 0 Or setupmodule.Setting.ShoeDistributorsWorking = "Y" Then
                        If Not IsDBNull(DGV.Item("sph", DGV.CurrentRow.Index).Value) Then
                            lblBatch.Text = DGV.Item("sph", DGV.CurrentRow.Index).Value & " / " & DGV.Item("cyl", DGV.CurrentRow.Index).Value & " / " & DGV.Item("axis", DGV.CurrentRow.Index).Value & " / " & DGV.Item("addd", DGV.CurrentRow.Index).Value
                        Else
                            lblBatch.Text = ""
                        End If
                    Else
                        If Not IsDBNull(DGV.Item("batch", DGV.CurrentRow.Index).Value) Then
                            lblBatch.Text = DGV.Item("batch", DGV.CurrentRow.Index).Value
                        Else
                            lblBatch.Text = ""
                        End If
                    End If

                    ' Expiry is appended as abbreviated month and four-digit year, and only when
                    ' AskExp is Y.
                    If Not IsDBNull(DGV.Item("exp", DGV.CurrentRow.Index).Value) And setupmodule.Setting.AskExp = "Y" Then
                        lblBatch.Text = lblBatch.Text & "     Exp. : " & Format(DGV.Item("exp", DGV.CurrentRow.Index).Value, "MMM-yyyy")
                    End If
                    If Not IsDBNull(DGV.Item("challan", DGV.CurrentRow.Index).Value) Then
                        lblChallan.Text = DGV.Item("challan", DGV.CurrentRow.Index).Value
                    Else
                        lblChallan.Text = ""
                    End If
                    If Not IsDBNull(DGV.Item("cdate", DGV.CurrentRow.Index).Value) Then
                        lblChDate.Text = Format(DGV.Item("cdate", DGV.CurrentRow.Index).Value, "dd-MM-yyyy")
                    Else
                        lblChDate.Text = ""
                    End If
                    If Not IsDBNull(DGV.Item("rate", DGV.CurrentRow.Index).Value) Then
                        ' Rate and MRP use Deci decimal places. With Deci 2 the format is 0.00, so
                        ' 12.5 shows as 12.50.
                        lblRate.Text = Format(DGV.Item("rate", DGV.CurrentRow.Index).Value, "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        lblRate.Text = ""
                    End If
                    If Not IsDBNull(DGV.Item("mrp", DGV.CurrentRow.Index).Value) Then
                        lblMRP.Text = Format(DGV.Item("mrp", DGV.CurrentRow.Index).Value, "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        lblMRP.Text = ""
                    End If
                    If Not IsDBNull(DGV.Item("pack", DGV.CurrentRow.Index).Value) Then
                        lblConv.Text = DGV.Item("pack", DGV.CurrentRow.Index).Value
                    Else
                        lblConv.Text = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets LoadChallan from the account column of the first mdis row for voucher vch. When that
    ''' value is C, it queries again, narrowed to vcn = entryno (Nothing becomes an empty string),
    ''' and takes that row's account instead. A query that returns no rows leaves LoadChallan
    ''' unchanged.
    ''' </summary>
    Private Sub GetMeChallanOrNot(vch As Double, entryno As String)
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim SqlStr As String = "select TYPE,vcn,account,account from mdis where voucher=?"
        Dim da As New OleDbDataAdapter(SqlStr, con)
        ' OleDb binds ? placeholders by position, not by name, so parameters must be added in the
        ' order they appear in the SQL.
        da.SelectCommand.Parameters.AddWithValue("@voucher", vch)
        Dim rs As New DataSet
        da.Fill(rs, "mdis_table")

        If rs.Tables("mdis_table").Rows.Count > 0 Then
            LoadChallan = rs.Tables("mdis_table").Rows(0)("account")
        End If
        If LoadChallan = "C" Then
            SqlStr = "select TYPE,vcn,account,account from mdis where voucher=? and vcn=? "
            Dim da1 As New OleDbDataAdapter(SqlStr, con)
            da1.SelectCommand.Parameters.AddWithValue("@voucher", vch)
            da1.SelectCommand.Parameters.AddWithValue("@vcn", If(entryno, ""))
            rs = New DataSet
            da1.Fill(rs, "mdis_table")
            If rs.Tables("mdis_table").Rows.Count > 0 Then
                LoadChallan = rs.Tables("mdis_table").Rows(0)("account")
            End If
        End If
        con.Close()
    End Sub
#Region "showPrintPanel"
    ''' <summary>
    ''' Shows the print options as an overlay. The grid and tool panel are disabled while the print
    ''' panel and its shadow are visible, and focus moves to the batch box.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        DGV.Enabled = False
        panelTools.Enabled = False
        panelPrintControl.Visible = True
        panelShadow.Visible = True
        txtPrintBatch.Focus()
    End Sub
#End Region

    ''' <summary>
    ''' Colours rows by document type after they are painted, except in the monthly, monthlyno,
    ''' daily and dailyno views.
    ''' </summary>
    Private Sub DGV_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        If (meLoadForParty <> "monthly" And meLoadForParty <> "monthlyno" And meLoadForParty <> "daily" And meLoadForParty <> "dailyno") Then

            ' Appending String.Empty turns a DBNull cell into an empty string before Trim and the
            ' comparison. Types other than S/R, P/R and Purc leave the row's current colour
            ' unchanged.
            If Trim(DGV.Item("dtype", e.RowIndex).Value & String.Empty) = "S/R" Then
                DGV.Rows.Item(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
            ElseIf Trim(DGV.Item("dtype", e.RowIndex).Value & String.Empty) = "P/R" Then
                DGV.Rows.Item(e.RowIndex).DefaultCellStyle.ForeColor = Color.OrangeRed
            ElseIf Trim(DGV.Item("dtype", e.RowIndex).Value & String.Empty) = "Purc" Then
                DGV.Rows.Item(e.RowIndex).DefaultCellStyle.ForeColor = Color.DarkBlue
            End If
            ' A balance text longer than eight characters switches that cell to Arial Narrow 12, a
            ' narrower face.
            If Trim(DGV.Item("balqty", e.RowIndex).Value & String.Empty).Length > 8 Then
                DGV.Rows.Item(e.RowIndex).Cells("balqty").Style.Font = New Font("Arial Narrow", 12)
            End If

        End If
    End Sub

    ''' <summary>
    ''' One handler highlights whichever of the seven listed buttons gains focus. It sets BackColor
    ''' and ForeColor on sender late bound, which needs Option Strict Off.
    ''' </summary>
    Private Sub btnCancel_Enter(sender As Object, e As EventArgs) Handles btnEmail.Enter,
        btnExport.Enter, btnView.Enter, btnPrint.Enter, btnCancel.Enter,
        btnFiltAccept.Enter, btnFiltCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub


End Class
