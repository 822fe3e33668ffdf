' Builds a detailed balance sheet into three grids from the in-memory group table dtGroup and
' ledger table dtLed: a vertical listing in DGV_VERT, plus side lists DGV_GP for groups coded A,
' B, D or G and DGV_GL for groups coded C, E, F, H or K. Each qualifying main group gets one row
' in DGV_VERT and one row in the side list its code belongs to. When detail is requested, the main
' group's ledgers follow it, then its sub-group tree is walked depth first using per-depth arrays
' indexed by ind, which act as an explicit stack. The form's dtGroup, dtLed, connectionString and
' currencyFormat must be ready before the call. Every row also stores its kind, the codes of its
' owning groups, its depth and its raw figures in extra cells.
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing
Imports WavesWhatsApp






Partial Friend Class BalanceSheetForm
    Inherits Form

    ''' <summary>
    ''' level 0 lists main groups only; any positive level adds each main group's ledgers and its
    ''' sub-group tree; only level 2 also lists the ledgers under every sub-group. A level of 3 or
    ''' more therefore behaves like 1.
    ''' </summary>
    Public Sub BalanceSheet_WithDetail_Level2(ByVal level As Integer)

        ' Slot d holds the child groups of the group being walked at depth d, so the walk can
        ' return to a parent and resume with its next unprinted child. Arrays sized (100) have
        ' slots 0 to 100, so a hierarchy deeper than that raises IndexOutOfRangeException.
        Dim dtacglheirarchy(100) As DataTable
        Dim da7 As New OleDbDataAdapter
        Dim dss7 As New DataSet
        Dim SqlStr As String = String.Empty
        Dim currentMainGroup As String = String.Empty

        Dim mainindex As Double = 0
        ' belongto(d) is the group code being expanded at depth d. Slot 0 stays empty and acts as
        ' the stop mark for the walk's Do loop.
        Dim belongto(100) As String
        ' holdtable(d) turns True once depth d's child table is loaded on the current visit. This
        ' tells the pop step to clear that table and step back up.
        Dim holdtable(100) As Boolean

        ' ind is the current depth: 0 while main groups are emitted, and 1 or more inside a walk.
        ' Each walk returns it to 0 before the next main group.
        Dim ind As Integer = 0
        belongto(ind) = String.Empty

        ' Clearing all three grids first makes a repeated call rebuild the sheet instead of
        ' appending to it.
        DGV_VERT.Rows.Clear()
        DGV_GL.Rows.Clear()
        DGV_GP.Rows.Clear()


        Dim conn As New OleDbConnection With {
            .ConnectionString = connectionString
        }
        conn.Open()
        Try

        ' Clone copies only dtGroup's schema, so dtGroupDetail starts empty and receives just the
        ' rows imported below.
        dtGroupDetail = New DataTable
        dtGroupDetail = dtGroup.Clone


        Dim drow() As DataRow
        ' The sort is by parnam, so main groups appear alphabetically by name, not in code-letter
        ' order.
        drow = dtGroup.Select("ordno='A' OR ordno='B' OR ordno='C' OR ordno='D' OR ordno='E' OR ordno='F' OR ordno='G' OR ordno='H' OR ordno='I' OR ordno='K'", "parnam")
        For Each dr As DataRow In drow
            ' Groups coded K are imported only when Val of their balance is positive. Every other
            ' listed code is imported whatever its balance.
            If dr("ordno") <> "K" Or (dr("ordno") = "K" And Val(dr("balance")) > 0) Then
                dtGroupDetail.ImportRow(dr)
            End If

        Next


        Dim dro() As DataRow
        dro = dtGroupDetail.Select("ordno<>'I' and (ordno<>'A' or (ordno='A' and balance<>0))", "parnam")

        For Each dr As DataRow In dro
            DGV_VERT.Rows.Add()
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = StrConv(dr("parnam"), vbProperCase)


            ' A Dr balance is shown in the "credit" column and a Cr balance in the "debit" column.
            ' A zero balance leaves both blank. For example, a group with Cr 2500 gets 2500,
            ' formatted with currencyFormat, under "debit", and "credit" is set to "".
            If dr("baltype") = "Dr" And dr("balance") <> 0 Then
                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = Format(dr("balance"), currencyFormat)
            Else
                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("credit").Value = ""
            End If


            If dr("baltype") = "Cr" And dr("balance") <> 0 Then
                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("debit").Value = Format(dr("balance"), currencyFormat)
            Else
                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("debit").Value = ""
            End If

            ' Cell "typ" records the row kind: "maingroups", "led", "groups" or "blankline".
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "maingroups"

            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = dr("ordno")
            ' The row index is kept so the expanded flag can be set on this main group's row once
            ' detail rows are added.
            mainindex = DGV_VERT.Rows.Count - 1
            currentMainGroup = dr("ordno")
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = dr("ordno")
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "YES"
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = dr("ordno")
            ' ind is 0 here, so main group rows carry depth 0. The O-prefixed cells keep the raw
            ' figures and balance types unformatted, beside the formatted display columns.
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = ind
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Oope").Value = dr("opning")
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("OopType").Value = dr("optype")
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Odebit").Value = dr("debit")
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Ocredit").Value = dr("credit")
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Obal").Value = dr("balance")
            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ObalType").Value = dr("baltype")


            ' On the DGV_GP side a Dr balance counts as the negative case. For example, group B
            ' with Dr 500 shows "(-) " followed by the formatted 500 in red, while Cr 500 shows
            ' plain 500 and a zero balance shows blank.
            If Trim(dr("ordno")) = "A" Or Trim(dr("ordno")) = "B" Or Trim(dr("ordno")) = "D" Or Trim(dr("ordno")) = "G" Then

                DGV_GP.Rows.Add()
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = StrConv(dr("parnam"), vbProperCase)
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = dr("ordno")
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "maingroups"


                If dr("baltype") = "Dr" And dr("balance") <> 0 THen


                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("amt").Value = "(-) " & IIf(Val(dr("balance")) = 0, "", Format(Val(dr("balance")), currencyFormat))

                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("amt").Style.ForeColor = Color.Red
                Else
                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr("balance")) = 0, "", Format(Val(dr("balance")), currencyFormat))
                End If

            ElseIf Trim(dr("ordno")) = "C" Or Trim(dr("ordno")) = "E" Or Trim(dr("ordno")) = "F" Or Trim(dr("ordno")) = "H" Or Trim(dr("ordno")) = "K" Then


                ' On the DGV_GL side the sign rule is reversed: a Cr balance gets the red "(-) "
                ' prefix and a Dr balance is shown plain.
                DGV_GL.Rows.Add()
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = StrConv(dr("parnam"), vbProperCase)
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "1"
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = dr("ordno")
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "maingroups"


                If dr("baltype") = "Cr" And dr("balance") <> 0 THen

                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("amt").Value = "(-) " & IIf(Val(dr("balance")) = 0, "", Format(Val(dr("balance")), currencyFormat))
                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("amt").Style.ForeColor = Color.Red
                Else
                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("amt").Value = IIf(Val(dr("balance")) = 0, "", Format(Val(dr("balance")), currencyFormat))
                End If


            End If


            ' Marks this main group row as expanded, then pushes it as depth 1 of the walk. The
            ' ledgers directly under it are emitted before its sub-groups.
            If level > 0 Then
                DGV_VERT.Rows(mainindex).Cells("expanded").Value = "YES"

                ind = ind + 1
                belongto(ind) = dr("ordno")
                holdtable(ind) = False

                Dim dsh As New DataSet

                Dim drx() As DataRow
                ' Only ledgers with a positive balance and this group's code are taken, sorted by
                ' lname. Zero balances therefore never appear, and the nonzero checks below always
                ' pass for these rows.
                drx = dtLed.Select("balance>0 and ordno='" & belongto(ind) & "'", "lname")
                For Each dr8 As DataRow In drx
                    DGV_VERT.Rows.Add()
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = " " & dr8("lname")

                    ' Ledger figures go in the "l" column beside the main group's own total. A Cr
                    ' main group uses "ldebit" and a Dr one uses "lcredit". A ledger whose balance
                    ' type is opposite to that column is shown with "(-) " in red. For example,
                    ' under a Cr group, a ledger with Dr 200 shows "(-) " followed by 200 in red
                    ' under "ldebit".
                    If dr("baltype") = "Cr" Then
                        If dr8("baltype") = "Cr" And dr8("balance") <> 0 Then
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = Format(dr8("balance"), currencyFormat)
                        ElseIf dr8("baltype") = "Dr" And dr8("balance") <> 0 Then
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = "(-) " & Format(dr8("balance"), currencyFormat)
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Style.ForeColor = Color.Red
                        End If
                    Else
                        If dr8("baltype") = "Dr" And dr8("balance") <> 0 Then
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = Format(dr8("balance"), currencyFormat)
                        ElseIf dr8("baltype") = "Cr" And dr8("balance") <> 0 Then
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = "(-) " & Format(dr8("balance"), currencyFormat)
                            DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Style.ForeColor = Color.Red
                        End If
                    End If

                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "led"

                    ' For ledger rows, "ordno" holds the ledger id instead of a group code. "eno"
                    ' and "seno" both point to the main group, and these direct ledgers are marked
                    ' as not expandable.
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = dr8("id")
                    Dim mainfledindex As Double = DGV_VERT.Rows.Count - 1
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = currentMainGroup
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "NO"
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = currentMainGroup
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = ind
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Oope").Value = dr8("opening")
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("OopType").Value = dr8("optype")
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Odebit").Value = dr8("debit")
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Ocredit").Value = dr8("credit")
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Obal").Value = dr8("balance")
                    DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ObalType").Value = dr8("baltype")


                    ' The ledger's own ordno equals the main group's code because of the Select
                    ' filter above, so it falls on the same side list as its main group.
                    If Trim(dr8("ordno")) = "A" Or Trim(dr8("ordno")) = "B" Or Trim(dr8("ordno")) = "D" Or Trim(dr8("ordno")) = "G" Then

                        DGV_GP.Rows.Add()
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = " " & dr8("lname")
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = dr8("id")
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "led"

                        ' Same sign rule as the main group rows: on DGV_GP a Dr balance is the red
                        ' "(-) " case, and on DGV_GL below a Cr balance is.
                        If dr8("baltype") = "Dr" And dr8("balance") <> 0 Then
                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = "(-) " & Format(Val(dr8("balance")), currencyFormat)
                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                        Else
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = IIf(Val(dr8("balance")) = 0, "", Format(Val(dr8("balance")), currencyFormat))
                        End If

                    ElseIf Trim(dr8("ordno")) = "C" Or Trim(dr8("ordno")) = "E" Or Trim(dr8("ordno")) = "F" Or Trim(dr8("ordno")) = "H" Or Trim(dr8("ordno")) = "K" Then


                        DGV_GL.Rows.Add()
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = " " & dr8("lname")
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "1"
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = dr8("id")
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "led"

                        If dr8("baltype") = "Cr" And dr8("balance") <> 0 Then
                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = "(-) " & IIf(Val(dr8("balance")) = 0, "", Format(Val(dr8("balance")), currencyFormat))
                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                        Else
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = IIf(Val(dr8("balance")) = 0, "", Format(Val(dr8("balance")), currencyFormat))
                        End If
                    End If

                Next

                ' Each pass handles one step of the depth-first walk at depth ind. It loads that
                ' depth's children if needed, then either emits the next unprinted child and
                ' pushes it, or pops when no child is left.
                Do
                    If DataFrom = "server" Then
                        SqlStr = "select * from acgroup where (case when group='" & belongto(ind) & "' then 0 else 1 end)=0 "
                    Else
                        SqlStr = "select *,'NO' AS PRN from acgroup where strcomp(group,'" & belongto(ind) & "',0)=0 "
                    End If
                    da7 = New OleDbDataAdapter(SqlStr, conn)
                    Try
                        ' The first time a depth is reached its slot is still Nothing, so reading
                        ' Rows throws and the Catch below performs the same load. A slot emptied
                        ' by an earlier pop has zero rows and is reloaded here for the new parent.
                        ' A slot that still has rows is the parent being resumed, and it is not
                        ' reloaded.
                        If dtacglheirarchy(ind).Rows.Count = 0 Then
                            holdtable(ind) = True
                            dtacglheirarchy(ind) = New DataTable
                            dtacglheirarchy(ind) = dtGroup.Clone
                            Dim drowh() As DataRow
                            ' Children are the dtGroup rows whose group column equals the code
                            ' being expanded, ordered by parnam.
                            drowh = dtGroup.Select("[group]='" & belongto(ind) & "'", "parnam")
                            For Each dr88 As DataRow In drowh
                                dtacglheirarchy(ind).ImportRow(dr88)
                            Next

                            ' The added "prn" column starts with no value in every imported row,
                            ' which marks each child as not yet emitted.
                            dtacglheirarchy(ind).Columns.Add("prn")
                        End If
                    Catch ex As Exception
                        ' Reached when this depth's slot was never created; it loads the children
                        ' exactly as the branch above does.
                        holdtable(ind) = True
                        dtacglheirarchy(ind) = New DataTable
                        dtacglheirarchy(ind) = dtGroup.Clone
                        Dim drowh() As DataRow
                        drowh = dtGroup.Select("[group]='" & belongto(ind) & "'", "parnam")
                        For Each dr88 As DataRow In drowh
                            dtacglheirarchy(ind).ImportRow(dr88)
                        Next
                        dtacglheirarchy(ind).Columns.Add("prn")

                    End Try

                    ' A group with no child groups skips straight to the pop below.
                    If dtacglheirarchy(ind).Rows.Count > 0 Then
                        For Each dra As DataRow In dtacglheirarchy(ind).Rows
                            ' Concatenating String.Empty turns an unset "prn" into empty text, so
                            ' only children not yet marked "PRINT" pass this test.
                            If Trim(dra("prn") & String.Empty).Length = 0 Then
                                DGV_VERT.Rows.Add()


                                ' Sub-groups are indented by two spaces per depth. A child printed
                                ' while ind is 1 gets 2 spaces; one printed while ind is 2 gets 4.
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = Space(ind * 2) & dra("parnam")

                                ' Placement in "ldebit" or "lcredit", and the red "(-) " case,
                                ' follow the main group's balance type, as for the direct ledgers.
                                If dr("baltype") = "Cr" Then
                                    If dra("baltype") = "Cr" And dra("balance") <> 0 Then
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = Format(dra("balance"), currencyFormat)
                                    ElseIf dra("baltype") = "Dr" And dra("balance") <> 0 Then
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = "(-) " & Format(dra("balance"), currencyFormat)
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Style.ForeColor = Color.Red
                                    End If
                                Else
                                    If dra("baltype") = "Dr" And dra("balance") <> 0 Then
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = Format(dra("balance"), currencyFormat)
                                    ElseIf dra("baltype") = "Cr" And dra("balance") <> 0 Then
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = "(-) " & Format(dra("balance"), currencyFormat)
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Style.ForeColor = Color.Red
                                    End If
                                End If

                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "groups"

                                ' For group rows, "eno" holds the sub-group's own code and "seno"
                                ' the main group's code, and the row is marked expandable. "oind"
                                ' is the parent's depth, recorded before ind is advanced.
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = dra("ordno")
                                Dim subsubgroupindex As Double = DGV_VERT.Rows.Count - 1
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = dra("ordno")
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "YES"

                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"

                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = currentMainGroup
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = ind
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Oope").Value = dra("opning")
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("OopType").Value = dra("optype")
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Odebit").Value = dra("debit")
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Ocredit").Value = dra("credit")
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Obal").Value = dra("balance")
                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ObalType").Value = dra("baltype")


                                ' The side list is chosen by the main group's code in dr, not the
                                ' sub-group's. The whole tree under a main group therefore stays
                                ' on its main group's side.
                                If Trim(dr("ordno")) = "A" Or Trim(dr("ordno")) = "B" Or Trim(dr("ordno")) = "D" Or Trim(dr("ordno")) = "G" Then

                                    DGV_GP.Rows.Add()
                                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = Space(ind * 2) & dra("parnam")
                                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = dra("ordno")
                                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "groups"


                                    If dra("baltype") = "Dr" And dra("balance") <> 0 THen
                                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = "(-) " & Format(Val(dra("balance")), currencyFormat)
                                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                                    Else
                                    DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = IIf(Val(dra("balance")) = 0, "", Format(Val(dra("balance")), currencyFormat))
                                    End If

                                ElseIf Trim(dr("ordno")) = "C" Or Trim(dr("ordno")) = "E" Or Trim(dr("ordno")) = "F" Or Trim(dr("ordno")) = "H" Or Trim(dr("ordno")) = "K" Then


                                    DGV_GL.Rows.Add()
                                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = Space(ind * 2) & dra("parnam")
                                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "1"
                                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = dra("ordno")
                                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "groups"

                                    If dra("baltype") = "Cr" And dra("balance") <> 0 THen
                                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = "(-) " & IIf(Val(dra("balance")) = 0, "", Format(Val(dra("balance")), currencyFormat))
                                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red

                                    Else
                                    DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = IIf(Val(dra("balance")) = 0, "", Format(Val(dra("balance")), currencyFormat))

                                    End If


                                End If

                                ' Marking the child lets the For loop skip it when the walk later
                                ' returns to this depth.
                                dra("prn") = "PRINT"

                                ' Pushes the child, so the next Do pass loads and walks that
                                ' child's own sub-groups before any sibling.
                                ind = ind + 1
                                belongto(ind) = dra("ordno")
                                holdtable(ind) = False


                                ' At level 2 the pushed sub-group's positive-balance ledgers
                                ' follow its row immediately, before its own sub-groups.
                                If level = 2 Then
                                    Dim drx8() As DataRow
                                    drx8 = dtLed.Select("balance>0 and ordno='" & belongto(ind) & "'", "lname")
                                    For Each dr8 As DataRow In drx8
                                        DGV_VERT.Rows.Add()
                                        ' Ledgers are indented four spaces past their sub-group's
                                        ' depth. A sub-group printed at depth 1 pushes ind to 2,
                                        ' so its ledgers get Space(2*2+4), which is 8 spaces.
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("glname").Value = Space(ind * 2 + 4) & dr8("lname")
                                        If dr("baltype") = "Cr" Then
                                            If dr8("baltype") = "Cr" And dr8("balance") <> 0 Then
                                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = Format(dr8("balance"), currencyFormat)
                                            ElseIf dr8("baltype") = "Dr" And dr8("balance") <> 0 Then
                                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Value = "(-) " & Format(dr8("balance"), currencyFormat)
                                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ldebit").Style.ForeColor = Color.Red
                                            End If
                                        Else
                                            If dr8("baltype") = "Dr" And dr8("balance") <> 0 Then
                                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = Format(dr8("balance"), currencyFormat)
                                            ElseIf dr8("baltype") = "Cr" And dr8("balance") <> 0 Then
                                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Value = "(-) " & Format(dr8("balance"), currencyFormat)
                                                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("lcredit").Style.ForeColor = Color.Red
                                            End If
                                        End If

                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "led"

                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ordno").Value = dr8("id")
                                        Dim mainfledindex As Double = DGV_VERT.Rows.Count - 1

                                        ' These ledgers point "eno" at their sub-group's code and
                                        ' are marked expandable, unlike the ledgers listed
                                        ' directly under a main group. "oind" is the sub-group's
                                        ' pushed depth.
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("eno").Value = belongto(ind)
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("canExpanded").Value = "YES"

                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("expanded").Value = "NO"

                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("seno").Value = currentMainGroup
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("oind").Value = ind
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Oope").Value = dr8("opening")
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("OopType").Value = dr8("optype")
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Odebit").Value = dr8("debit")
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Ocredit").Value = dr8("credit")
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("Obal").Value = dr8("balance")
                                        DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("ObalType").Value = dr8("baltype")


                                        ' As with sub-groups, the side list follows the main
                                        ' group's code. A red "(-) " marks Dr on DGV_GP and Cr on
                                        ' DGV_GL.
                                        If Trim(dr("ordno")) = "A" Or Trim(dr("ordno")) = "B" Or Trim(dr("ordno")) = "D" Or Trim(dr("ordno")) = "G" Then

                                            DGV_GP.Rows.Add()
                                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("name").Value = Space(ind * 2 + 4) & dr8("lname")
                                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ind").Value = "2"
                                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("ordno").Value = dr8("id")
                                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "led"

                                            If dr8("baltype") = "Dr" And dr8("balance") <> 0 Then
                                                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = "(-) " & Format(Val(dr8("balance")), currencyFormat)
                                                DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                                            Else
                                            DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("lamt").Value = IIf(Val(dr8("balance")) = 0, "", Format(Val(dr8("balance")), currencyFormat))
                                            End If


                                        ElseIf Trim(dr("ordno")) = "C" Or Trim(dr("ordno")) = "E" Or Trim(dr("ordno")) = "F" Or Trim(dr("ordno")) = "H" Or Trim(dr("ordno")) = "K" Then
                                            DGV_GL.Rows.Add()
                                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("name").Value = Space(ind * 2 + 4) & dr8("lname")
                                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ind").Value = "1"
                                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("ordno").Value = dr8("id")
                                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "led"
                                            If dr8("baltype") = "Cr" And dr8("balance") <> 0 Then
                                                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = "(-) " & IIf(Val(dr8("balance")) = 0, "", Format(Val(dr8("balance")), currencyFormat))
                                                DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Style.ForeColor = Color.Red
                                            Else
                                            DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("lamt").Value = IIf(Val(dr8("balance")) = 0, "", Format(Val(dr8("balance")), currencyFormat))
                                            End If

                                        End If

                                    Next
                                End If


                                ' Only one child is emitted per pass. The next sibling is found on
                                ' a later pass, after this child's subtree has been finished and
                                ' popped.
                                Exit For
                            End If
                        Next

                        ' If a child was just pushed, ind now points at it with holdtable False,
                        ' so nothing is popped. Otherwise every child at this depth is printed, so
                        ' its table is cleared (forcing a reload for the next parent at this
                        ' depth) and ind steps back to the parent.
                        If holdtable(ind) = True Then
                            dtacglheirarchy(ind).Rows.Clear()
                            ind = ind - 1
                        End If

                    Else
                        ' A group without child groups is popped the same way right after its
                        ' load.
                        If holdtable(ind) = True Then
                            dtacglheirarchy(ind).Rows.Clear()
                            ind = ind - 1
                        End If
                    End If


                Loop Until belongto(ind) = String.Empty
            End If

            'blank line

            If level > 0 Then


                ' After each expanded main group, a blank row is added to DGV_VERT and to one side
                ' list. For an A, B, D or G group with a positive Dr balance, the blank goes to
                ' DGV_GL instead of DGV_GP.
                DGV_VERT.Rows.Add()
                DGV_VERT.Rows(DGV_VERT.Rows.Count - 1).Cells("typ").Value = "blankline"

                If Trim(dr("ordno")) = "A" Or Trim(dr("ordno")) = "B" Or Trim(dr("ordno")) = "D" Or Trim(dr("ordno")) = "G" Then
                    If dr("baltype") = "Dr" And Val(dr("balance")) > 0 Then

                        DGV_GL.Rows.Add()
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "blankline"

                    Else

                        DGV_GP.Rows.Add()
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "blankline"
                    End If


                ElseIf Trim(dr("ordno")) = "C" Or Trim(dr("ordno")) = "E" Or Trim(dr("ordno")) = "F" Or Trim(dr("ordno")) = "H" Or Trim(dr("ordno")) = "K" Then


                    ' For a C, E, F, H or K group with a positive Cr balance, the blank goes to
                    ' DGV_GP; otherwise it goes to DGV_GL.
                    If dr("baltype") = "Cr" And Val(dr("balance")) > 0 Then

                        DGV_GP.Rows.Add()
                        DGV_GP.Rows(DGV_GP.Rows.Count - 1).Cells("typ").Value = "blankline"
                    Else

                        DGV_GL.Rows.Add()
                        DGV_GL.Rows(DGV_GL.Rows.Count - 1).Cells("typ").Value = "blankline"
                    End If
                End If
            End If
        Next
        Finally
            ' The Try begins after Open succeeds, so the connection is closed even when an
            ' exception ends the build part way through.
            conn.Close()
        End Try
    End Sub


End Class
