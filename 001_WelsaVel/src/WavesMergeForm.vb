' Merges one master record into another of the same kind: a ledger, account group, area, route,
' salesman, item, batch, item group or category, chosen by meLoadAs before the form loads. AlignMe
' sets the title for that kind, and Space in a box opens the matching list form through
' Call_AllForm, tagged with this form's name and "from" or "to". The merge buttons call _Do, which
' reads the public code fields that this form never assigns itself, so those fields must be filled
' from outside before a merge runs. _Do repoints every referencing column from the source code to
' the target code, optionally deletes the source master row, recalculates some derived figures,
' and writes two log entries. Closing the form hands input back to mainform.
Imports System.Data.OleDb
Public Class WavesMergeForm
    ''' <summary>
    ''' meLoadAs picks the record kind and drives every branch below. meMergeFrom and meMergeTo hold
    ''' the codes bound into the SQL. txtFrom and txtTo hold the text written to the log, and in the
    ''' non-optical batch case they also hold the batch values themselves.
    ''' </summary>
    Public meLoadAs, meMergeFrom, meMergeTo As String
    ''' <summary>
    ''' Item whose batches are being merged. It is handed to Batchform and used as the code filter
    ''' in every batch statement, so it must be set before a batch merge or a batch pick.
    ''' </summary>
    Public myItemCode As Double
    ''' <summary>
    ''' The sph, cyl, axis and addd values of the optical batch being merged away, in that order.
    ''' They are matched against the same four columns in the WHERE clauses.
    ''' </summary>
    Public myMergeFromInfo1, myMergeFromInfo2, myMergeFromInfo3, myMergeFromInfo4 As String
    ''' <summary>
    ''' The sph, cyl, axis and addd values written onto the rows that matched the source batch.
    ''' </summary>
    Public myMergeToInfo1, myMergeToInfo2, myMergeToInfo3, myMergeToInfo4 As String
    Dim mergeAndDelete As Boolean
    ''' <summary>
    ''' The form is hosted inside MainMdi, and mainform is shown so that it exists behind this form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Tears down the WaitShadow overlay and calls loadframe. It then re-enables mainform and
    ''' focuses its first button, so the main form takes input again whatever state the opener left
    ''' it in.
    ''' </summary>
    Private Sub WavesMergeForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WaitShadow.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    Private Sub WavesMergeForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' AlignMe runs on Load, so meLoadAs must already be set when the form is shown; otherwise
        ' no title matches.
        AlignMe()
    End Sub
    ''' <summary>
    ''' Sizes and centres the form, clears both boxes, and shows the item box only in batch mode.
    ''' </summary>
    Private Sub AlignMe()
        Me.Width = 720
        Me.Height = 230
        ' The division yields a Double that is converted to Integer on assignment with banker's
        ' rounding. For example, mainwidth 1001 gives (1001 - 720) / 2 = 140.5, which becomes 140,
        ' while mainwidth 1280 gives exactly 280.
        Me.Left = ((mainwidth - Me.Width) / 2)
        Me.Top = (mainheight2 - Me.Height) / 2

        ' Both boxes start empty on every load, so text from an earlier use of the form does not
        ' carry over.
        txtFrom.Text = ""
        txtTo.Text = ""

        ' Hidden by default. Only the batch branch shows it, because batches are filtered by item
        ' code everywhere in this form.
        Label3.Visible = False
        txtItem.Visible = False

        ' An unrecognised meLoadAs leaves the designer title unchanged, and Call_AllForm and _Do
        ' then do nothing for it either.
        If meLoadAs = "ledger" Then
            lblTitle.Text = "MERGER LEDGER"
        ElseIf meLoadAs = "acgroup" Then
            lblTitle.Text = "MERGER AC.GROUP"
        ElseIf meLoadAs = "area" Then
            lblTitle.Text = "MERGER AREA"
        ElseIf meLoadAs = "rout" Then
            lblTitle.Text = "MERGER ROUT"
        ElseIf meLoadAs = "salman" Then
            lblTitle.Text = "MERGER SALES MAN"
        ElseIf meLoadAs = "item" Then
            lblTitle.Text = "MERGER ITEM"
        ElseIf meLoadAs = "batch" Then
            lblTitle.Text = "MERGER BATCH"

            Label3.Visible = True
            txtItem.Visible = True
        ElseIf meLoadAs = "group" Then
            lblTitle.Text = "MERGER GROUP"
        ElseIf meLoadAs = "categary" Then
            lblTitle.Text = "MERGER CATEGARY"
        End If

    End Sub
    Private Sub txtAll_Enter(sender As Object, e As System.EventArgs) Handles txtTo.Enter, txtFrom.Enter, txtItem.Enter
        ' sender is typed Object, so these property sets are late-bound and need Option Strict
        ' Off. The focused box is drawn white on blue.
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub txtItem_Leave(sender As Object, e As System.EventArgs) Handles txtTo.Leave, txtFrom.Leave, txtItem.Leave
        ' Restores the unfocused colours, blue text on linen, for whichever of the three boxes
        ' lost focus.
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.Linen
    End Sub
    Private Sub txtItem_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyDown
        ' Enter moves on to the From box and Escape closes the form. Space opens an item list for
        ' choosing the item whose batches will be merged.
        If e.KeyCode = Keys.Enter Then
            txtFrom.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Space Then

            ' The overlay is closed and shown again so it is rebuilt fresh before the new list
            ' form is aligned on it.
            ShadowForm.Close()
            ShadowForm.Show()

            ' ifIndex is a counter shared outside this form. Each Space press stores a new
            ' itemform in the next slot, tagged with this form's name plus "_batch".
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).meLoadAs = Me.Name & "_batch"
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))

        End If
    End Sub
    Private Sub txtFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFrom.KeyDown
        ' Enter advances only when the box has text, so an empty Enter does nothing. Up returns to
        ' the item box only in batch mode, when that box is visible.
        If e.KeyCode = Keys.Enter And txtFrom.Text.Length > 0 Then
            txtTo.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Up Then
            If txtItem.Visible = True Then txtItem.Focus()
        ElseIf e.KeyCode = Keys.Space Then
            ' Opens the picker for the source side; the "from" tag tells the list form which side
            ' is being chosen.
            Call_AllForm("from")
        End If
    End Sub
    Private Sub txtTo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTo.KeyDown
        ' Enter with text moves focus to the Merge button, so a keyboard user reaches the merge
        ' without the mouse.
        If e.KeyCode = Keys.Enter And txtTo.Text.Length > 0 Then
            btnMerge.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Up Then
            ' Up goes back to the From box, so the user can walk the fields in reverse.
            txtFrom.Focus()
        ElseIf e.KeyCode = Keys.Space Then
            Call_AllForm("to")
        End If
    End Sub
    ''' <summary>
    ''' Builds the caller tag as Me.Name &amp; "_" &amp; fromto. For example, Name WavesMergeForm
    ''' and fromto "to" give "WavesMergeForm_to". The ledger and item branches create new instances
    ''' in shared arrays, while the others reuse default form instances. Each kind uses its own
    ''' shadow overlay form.
    ''' </summary>
    Private Sub Call_AllForm(ByVal fromto As String)
        If meLoadAs = "ledger" Then
            ' This form is disabled while the picker is open. No method here re-enables it, so it
            ' stays disabled until something outside does.
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name & "_" & fromto
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).Refresh()
            ' The list is loaded with "All" only after it is aligned on the overlay, and then the
            ' grid takes focus for keyboard selection.
            newLedgerForm(ledIndex).saveformload("All")

            newLedgerForm(ledIndex).DGV.Focus()
        ElseIf meLoadAs = "acgroup" Then
            ' In this branch alone the form is left enabled while the picker is open.
            ShadowForm2.Close()
            ShadowForm2.Show()
            AcGroupListSimpleForm.meLoadAs = Me.Name & "_" & fromto
            ShadowForm2.ShadoAlign(AcGroupListSimpleForm)
            AcGroupListSimpleForm.DGV.Focus()
        ElseIf meLoadAs = "area" Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            AreaListForm.meLoadAs = Me.Name & "_" & fromto
            ShadowForm2.ShadoAlign(AreaListForm)
            ' DirectSerch runs after alignment so the area list is filled before it takes focus.
            AreaListForm.DirectSerch()
            AreaListForm.Focus()
        ElseIf meLoadAs = "rout" Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            RouteListForm.meLoadAs = Me.Name & "_" & fromto
            ShadowForm2.ShadoAlign(RouteListForm)
            RouteListForm.DirectSerch()
            RouteListForm.Focus()
        ElseIf meLoadAs = "salman" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalesManForm.meLoadAs = Me.Name & "_" & fromto
            ShadowForm3.ShadoAlign(SalesManForm)
            SalesManForm.DGV.Focus()
        ElseIf meLoadAs = "item" Then
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).meLoadAs = Me.Name & "_" & fromto
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
        ElseIf meLoadAs = "batch" Then
            Me.Enabled = False
            ShadowForm1.Close()
            ShadowForm1.Show()
            ' Batchform receives the item code and the item box text, so an item should be chosen
            ' first. Batchform takes its caller tag through meLoadFrom rather than meLoadAs.
            Batchform.myItemCode = myItemCode
            Batchform.myItemName = txtItem.Text
            Batchform.meLoadFrom = Me.Name & "_" & fromto
            ShadowForm1.ShadoAlign(Batchform)
            Batchform.DGV.Focus()
        ElseIf meLoadAs = "group" Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            ' The item group list receives the same tag in both loadFor and meCallFrom.
            ItemGroupListForm.loadFor = Me.Name & "_" & fromto
            ItemGroupListForm.meCallFrom = Me.Name & "_" & fromto
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
        ElseIf meLoadAs = "categary" Then
            Me.Enabled = False
            ShadowForm2.Close()
            ShadowForm2.Show()
            categaryListForm.meLoadAs = Me.Name & "_" & fromto
            ShadowForm2.ShadoAlign(categaryListForm)
            categaryListForm.DGV.Focus()
        End If

    End Sub
    Private Sub btnAll_Enter(sender As Object, e As System.EventArgs) Handles btnMerge.Enter, btnMergeDelete.Enter, btnCancel.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub btnAll_Leave(sender As Object, e As System.EventArgs) Handles btnMerge.Leave, btnMergeDelete.Leave, btnCancel.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Merges and keeps the source record. Only the boxes are cleared afterwards; meMergeFrom and
    ''' meMergeTo keep their values until they are replaced.
    ''' </summary>
    Private Sub btnMerge_Click(sender As System.Object, e As System.EventArgs) Handles btnMerge.Click
        _Do("no")
        txtFrom.Text = ""
        txtTo.Text = ""
        txtFrom.Focus()
    End Sub
    ''' <summary>
    ''' Same as Merge, but _Do also deletes the source master row for the kinds that support
    ''' deletion.
    ''' </summary>
    Private Sub btnMergeDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnMergeDelete.Click
        _Do("yes")
        txtFrom.Text = ""
        txtTo.Text = ""
        txtFrom.Focus()
    End Sub
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' del "yes" deletes the source master row; any other value keeps it. One connection serves all
    ''' the statements, and each runs and commits on its own. If a statement throws, the earlier
    ''' ones stay applied, Finally closes the connection, the exception propagates, and the closing
    ''' message is skipped.
    ''' </summary>
    Private Sub _Do(ByVal del As String)
        Dim cmd As New OleDbCommand
        Dim cn As New OleDbConnection

        cn.ConnectionString = connectionString
        ' Open happens before Try, so if opening fails there is nothing for Finally to close.
        cn.Open()
        Try
        ' For a ledger, the party code is moved in dis, mdis, vouchers (both pcode and pcode1),
        ' pendings and pend. The bill figures are then recalculated.
        If meLoadAs = "ledger" Then
            Dim cmd2 As OleDbCommand
            'dis
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update dis set codep=? where codep=? "
            }
            ' OleDb binds ? placeholders by position, not by name. The first value added is the
            ' new code and the second is the old one; swapping them would merge in the opposite
            ' direction.
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()
            'mdis
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update mdis set codep=? where codep=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            'vouchers
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update vouchers set pcode=? where pcode=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()
            ' vouchers holds the party code in two columns, and both are repointed so that no
            ' voucher still refers to the source.
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update vouchers set pcode1=? where pcode1=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            'pend
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update pendings set ord=? where ord=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update pend set ord=? where ord=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            ' The target is recalculated only after every reference has moved, so it reflects the
            ' combined records. A kept source is recalculated too, now with nothing left pointing
            ' at it.
            Update_Bill_Ledger(meMergeTo, "")
            If del = "yes" Then
                'update c# ledger table
                cmd2 = New OleDbCommand With {
                    .Connection = cn,
                    .CommandText = "delete from ledgername where id=?"
                }
                ' The row is deleted by id, so meMergeFrom must be the ledgername id.
                cmd2.Parameters.AddWithValue("@a", meMergeFrom)
                cmd2.ExecuteNonQuery()
            Else
                Update_Bill_Ledger(meMergeFrom, "")
            End If

            ' Two entries are logged for every merge: the target with Misc2 "Last", then the
            ' source with Misc1 "O" and Misc2 "Prev". Both are written whether or not the source
            ' was deleted, and both record the box text rather than the code.
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Ledger",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtTo.Text,
                                        .Misc1 = "",
                                        .Misc2 = "Last",
                                        .Misc3 = "",
                                        .Misc4 = ""})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Ledger",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtFrom.Text,
                                        .Misc1 = "O",
                                        .Misc2 = "Prev",
                                        .Misc3 = "",
                                        .Misc4 = ""})

            '-----------------------
        ElseIf meLoadAs = "acgroup" Then
            ' Account groups are moved through ordno in ledgername and vouchers. No row is deleted
            ' in this branch; del "yes" only skips recalculating the source group.
            Dim cmd2 As OleDbCommand
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update ledgername set ordno=? where ordno=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update vouchers set ordno=? where ordno=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            ' The target is recalculated after both updates. A kept source is also recalculated,
            ' now holding no ledgers.
            Update_Bill_Acgroup(meMergeTo)
            If Not del = "yes" Then
                Update_Bill_Acgroup(meMergeFrom)
            End If

            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Ac.Group",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtTo.Text,
                                        .Misc1 = "",
                                        .Misc2 = "Last",
                                        .Misc3 = "",
                                        .Misc4 = ""})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Ac.Group",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtFrom.Text,
                                        .Misc1 = "O",
                                        .Misc2 = "Prev",
                                        .Misc3 = "",
                                        .Misc4 = ""})

            '-----------------------------
        ElseIf meLoadAs = "area" Then
            ' Areas are referenced only from ledgername.area here. No recalculation follows in
            ' this branch.
            Dim cmd2 As OleDbCommand
            'update c# ledger table
            cmd2 = New OleDbCommand With {
                   .Connection = cn,
                   .CommandText = "update ledgername set area=? where area=? "
                    }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            ' The delete is limited to sgcode 'AREA', so a supportall row of another kind that has
            ' the same code survives.
            If del = "yes" Then
                'update delete supportall table
                cmd2 = New OleDbCommand With {
                    .Connection = cn,
                    .CommandText = "delete from supportall where code=? and sgcode='AREA'"
                }
                cmd2.Parameters.AddWithValue("@a", meMergeFrom)
                cmd2.ExecuteNonQuery()
            End If

            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Area",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtTo.Text,
                                        .Misc1 = "",
                                        .Misc2 = "Last",
                                        .Misc3 = "",
                                        .Misc4 = ""})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Area",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtFrom.Text,
                                        .Misc1 = "O",
                                        .Misc2 = "Prev",
                                        .Misc3 = "",
                                        .Misc4 = ""})
        ElseIf meLoadAs = "rout" Then
            ' Routes are referenced only from ledgername.rout; apart from the sgcode, this branch
            ' follows the area branch.
            Dim cmd2 As OleDbCommand
            'update c# ledger table
            cmd2 = New OleDbCommand With {
                   .Connection = cn,
                   .CommandText = "update ledgername set rout=? where rout=? "
                    }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            ' Limited to sgcode 'ROUTE' (as RouteListForm keeps routes), for the same reason as the area delete.
            If del = "yes" Then
                'update delete supportall table
                cmd2 = New OleDbCommand With {
                    .Connection = cn,
                    .CommandText = "delete from supportall where code=? and sgcode='ROUTE'"
                }
                cmd2.Parameters.AddWithValue("@a", meMergeFrom)
                cmd2.ExecuteNonQuery()
            End If

            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                .Ext = compid,
                                .TranType = "Rout",
                                .TranNo = "",
                                .TranDt = "",
                                .TranAmt = "",
                                .TranStatus = "",
                                .TranParty = txtTo.Text,
                                .Misc1 = "",
                                .Misc2 = "Last",
                                .Misc3 = "",
                                .Misc4 = ""})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Rout",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtFrom.Text,
                                        .Misc1 = "O",
                                        .Misc2 = "Prev",
                                        .Misc3 = "",
                                        .Misc4 = ""})
            '---------------------
        ElseIf meLoadAs = "salman" Then

            ' A salesman code is moved in the mr column of dis, mdis, vouchers, pendings and pend.
            ' No recalculation follows.
            Dim cmd2 As OleDbCommand
            'dis
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update dis set mr=? where mr=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()
            'mdis
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update mdis set mr=? where mr=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            'vouchers
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update vouchers set mr=? where mr=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            'pend
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update pendings set mr=? where mr=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update pend set mr=? where mr=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()


            ' The salesman is deleted from ledgername by id, the same table the ledger branch
            ' deletes from.
            If del = "yes" Then
                'update c# ledger table
                cmd2 = New OleDbCommand With {
                    .Connection = cn,
                    .CommandText = "delete from ledgername where id=?"
                }
                cmd2.Parameters.AddWithValue("@a", meMergeFrom)
                cmd2.ExecuteNonQuery()

            End If
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Sales Man",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtTo.Text,
                                        .Misc1 = "",
                                        .Misc2 = "Last",
                                        .Misc3 = "",
                                        .Misc4 = ""})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Sales Man",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtFrom.Text,
                                        .Misc1 = "O",
                                        .Misc2 = "Prev",
                                        .Misc3 = "",
                                        .Misc4 = ""})

        ElseIf meLoadAs = "item" Then
            ' Items are repointed only in dis.code. The stock figures are then recalculated
            ' through update_StockDis_CodeWise.
            Dim cmd2 As OleDbCommand
            'dis
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update dis set code=? where code=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            ' The target stock is recalculated first. On delete the source item row is removed;
            ' otherwise its stock is recalculated too.
            update_StockDis_CodeWise(meMergeTo)

            If del = "yes" Then
                cmd2 = New OleDbCommand With {
                    .Connection = cn,
                    .CommandText = "delete from items where code=?"
                }
                cmd2.Parameters.AddWithValue("@a", meMergeFrom)
                cmd2.ExecuteNonQuery()
            Else
                update_StockDis_CodeWise(meMergeFrom)
            End If

            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Item",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtTo.Text,
                                        .Misc1 = "",
                                        .Misc2 = "Last",
                                        .Misc3 = "",
                                        .Misc4 = ""})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Item",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtFrom.Text,
                                        .Misc1 = "O",
                                        .Misc2 = "Prev",
                                        .Misc3 = "",
                                        .Misc4 = ""})

            '-----------------
        ElseIf meLoadAs = "batch" Then
            ' When comptype contains "OPTICAL" (InStr returns 0 when absent), a batch is
            ' identified by four values within the item. Otherwise it is identified by a batch
            ' number taken straight from the boxes. Both batches belong to myItemCode, so the
            ' stock for that one item is recalculated once after either path.
            Dim cmd2 As OleDbCommand

            If InStr(comptype, "OPTICAL") > 0 Then
                'dis
                cmd2 = New OleDbCommand With {
                    .Connection = cn,
                    .CommandText = "update dis set sph=?,cyl=?,axis=?,addd=? where code=? and sph=? and cyl=? and axis=? and addd=? "
                }
                ' Parameter order must follow the placeholders: the four new values, then the item
                ' code, then the four old values.
                cmd2.Parameters.AddWithValue("@a", myMergeToInfo1)
                cmd2.Parameters.AddWithValue("@b", myMergeToInfo2)
                cmd2.Parameters.AddWithValue("@c", myMergeToInfo3)
                cmd2.Parameters.AddWithValue("@d", myMergeToInfo4)
                cmd2.Parameters.AddWithValue("@e", myItemCode)
                cmd2.Parameters.AddWithValue("@f", myMergeFromInfo1)
                cmd2.Parameters.AddWithValue("@g", myMergeFromInfo2)
                cmd2.Parameters.AddWithValue("@h", myMergeFromInfo3)
                cmd2.Parameters.AddWithValue("@i", myMergeFromInfo4)
                cmd2.ExecuteNonQuery()

                If del = "yes" Then
                    'update delete probat table
                    cmd2 = New OleDbCommand With {
                        .Connection = cn,
                        .CommandText = "delete from probat where code=? and sph=? and cyl=? and axis=? and addd=? "
                    }
                    ' The names @a and @f to @i do not matter; the positions follow code, sph,
                    ' cyl, axis and addd in the WHERE clause.
                    cmd2.Parameters.AddWithValue("@a", myItemCode)
                    cmd2.Parameters.AddWithValue("@f", myMergeFromInfo1)
                    cmd2.Parameters.AddWithValue("@g", myMergeFromInfo2)
                    cmd2.Parameters.AddWithValue("@h", myMergeFromInfo3)
                    cmd2.Parameters.AddWithValue("@i", myMergeFromInfo4)
                    cmd2.ExecuteNonQuery()
                End If
            Else
                ' Here the batch values come from txtTo and txtFrom, not from the meMerge fields.
                ' For example, From "B1" and To "B2" move every dis row of the item from B1 to B2.
                cmd2 = New OleDbCommand With {
                   .Connection = cn,
                   .CommandText = "update dis set batch=? where code=? and batch=?"
                    }
                cmd2.Parameters.AddWithValue("@a", txtTo.Text)
                cmd2.Parameters.AddWithValue("@b", myItemCode)
                cmd2.Parameters.AddWithValue("@c", txtFrom.Text)
                cmd2.ExecuteNonQuery()

                If del = "yes" Then
                    'update delete probat table
                    cmd2 = New OleDbCommand With {
                        .Connection = cn,
                        .CommandText = "delete from probat where code=? and batchno=?"
                    }
                    cmd2.Parameters.AddWithValue("@a", myItemCode)
                    cmd2.Parameters.AddWithValue("@b", txtFrom.Text)
                    cmd2.ExecuteNonQuery()
                End If
            End If
            'update stockdis 
            update_StockDis_CodeWise(myItemCode)
            ' The log type is the configured batch heading rather than a fixed word, so the log
            ' uses the same label as the rest of the program.
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = Setting.BatchHeading,
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtTo.Text,
                                        .Misc1 = "",
                                        .Misc2 = "Last",
                                        .Misc3 = "",
                                        .Misc4 = ""})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = Setting.BatchHeading,
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtFrom.Text,
                                        .Misc1 = "O",
                                        .Misc2 = "Prev",
                                        .Misc3 = "",
                                        .Misc4 = ""})
        ElseIf meLoadAs = "group" Then
            ' Item groups are moved through items.gcode. The delete is limited to sgcode 'GROUP'
            ' so that other kinds sharing supportall are untouched.
            Dim cmd2 As OleDbCommand
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update items set gcode=? where gcode=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            If del = "yes" Then
                'update c#  table
                cmd2 = New OleDbCommand With {
                    .Connection = cn,
                    .CommandText = "delete from supportall where code=? and sgcode='GROUP'"
                }
                cmd2.Parameters.AddWithValue("@a", meMergeFrom)
                cmd2.ExecuteNonQuery()
            End If

            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Group",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtTo.Text,
                                        .Misc1 = "",
                                        .Misc2 = "Last",
                                        .Misc3 = "",
                                        .Misc4 = ""})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Group",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtFrom.Text,
                                        .Misc1 = "O",
                                        .Misc2 = "Prev",
                                        .Misc3 = "",
                                        .Misc4 = ""})
        ElseIf meLoadAs = "categary" Then
            ' Categories are moved through items.gcode2. The delete is limited to sgcode 'CATEG'.
            Dim cmd2 As OleDbCommand
            cmd2 = New OleDbCommand With {
                .Connection = cn,
                .CommandText = "update items set gcode2=? where gcode2=? "
            }
            cmd2.Parameters.AddWithValue("@a", meMergeTo)
            cmd2.Parameters.AddWithValue("@b", meMergeFrom)
            cmd2.ExecuteNonQuery()

            If del = "yes" Then
                cmd2 = New OleDbCommand With {
                    .Connection = cn,
                    .CommandText = "delete from supportall where code=? and sgcode='CATEG'"
                }
                cmd2.Parameters.AddWithValue("@a", meMergeFrom)
                cmd2.ExecuteNonQuery()
            End If

            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Categary",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtTo.Text,
                                        .Misc1 = "",
                                        .Misc2 = "Last",
                                        .Misc3 = "",
                                        .Misc4 = ""})
            LogIn_LogOut(New UserLogBookClass With {.WorkType = "Merge",
                                        .Ext = compid,
                                        .TranType = "Categary",
                                        .TranNo = "",
                                        .TranDt = "",
                                        .TranAmt = "",
                                        .TranStatus = "",
                                        .TranParty = txtFrom.Text,
                                        .Misc1 = "O",
                                        .Misc2 = "Prev",
                                        .Misc3 = "",
                                        .Misc4 = ""})

        End If
        Finally
        ' Runs whether or not a statement threw, so the connection is closed in every case once it
        ' has opened.
        cn.Close()
        End Try
        ' Shown only after the branch finishes without an exception, including when no branch
        ' matched and nothing changed. It asks for a full data update because only some derived
        ' figures were recalculated above.
        MsgBox("Please Run UPDATION OF DATA" & vbCrLf & "For Error free working")
    End Sub
End Class
