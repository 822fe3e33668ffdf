' Positions and sizes the item lookup form for the screen that opened it, and finds grid rows that
' match the text in lblSearch. AlignMe_TransactionFrom places the form, then restores a selected
' row from ItemCodeSearch or iIndex. Item_DirectSearch rebinds DGV to a filtered DataView over
' dtItemClone. Item_DirectSearch_Barcode leaves the binding alone and instead hides, selects or
' colors rows in place. That routine and DGV_DirectSeek use a row's position in dtItemClone (srno,
' or its index in a sorted Select) as the grid row index, so they rely on the grid listing
' dtItemClone rows in that same order.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports MaterialSkin
Imports WavesControlsLib
Imports OfficeOpenXml
Partial Friend Class itemform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the form for the caller named in meLoadAs, then moves the grid's current cell to a
    ''' remembered item and refreshes the selection handler and the row count.
    ''' </summary>
    Sub AlignMe_TransactionFrom()
        Me.Width = mainwidth - 90
        ' In transaction mode the form takes the full width and sits directly under the header
        ' panel of the transaction form at TFindex, filling the remaining height; no shadow is
        ' placed.
        If meLoadAs = "transaction" Then
            Me.Width = mainwidth
            Me.Top = newTranForm(TFindex).panelHeaderItem.Top + newTranForm(TFindex).panelHeaderItem.Height
            Me.Left = 0
            Me.Height = mainheight - Me.Top - 0.01
        Else
            If meLoadAs = "OpticalDetailFormLenseR" Then
                Me.Width = mainwidth
                Me.Top = OpticalDetailForm.panelEntryItem.Top + OpticalDetailForm.txtItemNameR.Top
                Me.Left = 0
                ' On screens taller than 768 pixels the extra height is added to the base, so
                ' mainheight 900 gives 450 + 132 = 582.
                If mainheight > 768 Then
                    Me.Height = 450 + (mainheight - 768)
                Else
                    Me.Height = 450
                End If
                alignMe()
            ElseIf meLoadAs = "OpticalDetailFormLenseL" Then
                Me.Width = mainwidth
                Me.Top = OpticalDetailForm.panelEntryItem.Top + OpticalDetailForm.txtItemNameL.Top
                Me.Left = 0
                If mainheight > 768 Then
                    Me.Height = 400 + (mainheight - 768)
                Else
                    Me.Height = 400
                End If
                alignMe()
            ElseIf meLoadAs = "OpticalDetailFormFrame" Then
                Me.Width = mainwidth
                Me.Top = OpticalDetailForm.panelEntryItem.Top + OpticalDetailForm.txtF_name.Top
                Me.Left = 0
                If mainheight > 768 Then
                    Me.Height = 350 + (mainheight - 768)
                Else
                    Me.Height = 350
                End If
                alignMe()
            ElseIf meLoadAs = "StitchingForm" Then
                ' StitchingForm gets a fixed offset and a fixed height, chosen only by whether the
                ' screen is taller than 768.
                Me.Width = mainwidth - 200
                Me.Top = 200
                Me.Left = 50
                If mainheight > 768 Then
                    Me.Height = 400
                Else
                    Me.Height = 350
                End If
            Else
                ' Any other caller gets a centered window; with mainwidth 1366 the width is 1286
                ' and Left is (1366 - 1286) / 2 = 40.
                Me.Width = mainwidth - 80
                Me.Height = 560
                Me.Top = (mainheight - Me.Height) / 2
                Me.Left = (mainwidth - Me.Width) / 2
            End If
            ' The shadow form copies the form's size and sits 15 pixels lower and further right,
            ' for every layout except transaction.
            ShadowForm.Left = Me.Left + 15 : ShadowForm.Top = Me.Top + 15 : ShadowForm.Width = Me.Width : ShadowForm.Height = Me.Height
        End If
        If DGV.RowCount > 0 Then
            Try
                ' A remembered item code takes priority: rows are scanned in grid order and the
                ' first whose code cell equals it becomes current; without a match the first row
                ' is used.
                If ItemCodeSearch <> Nothing Then
                    Dim iin As Integer = 0
                    Dim flg As Boolean = False
                    If Not uset_ItemIndex = "C" Then
                    End If
                    For Each r As DataGridViewRow In DGV.Rows
                        If r.Cells("code").Value = ItemCodeSearch Then
                            DGV.Rows(iin).Selected = True
                            DGV.CurrentCell = DGV.Rows(iin).Cells("billname")
                            flg = True
                            Exit For
                        End If
                        iin += 1
                    Next
                    If Not flg Then
                        DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                    End If
                ElseIf DGV.Rows.Count = iIndex Then

                    ' When iIndex equals the row count it points one past the end, so the last row
                    ' is chosen instead; the scroll keeps the row about three rows below the top,
                    ' e.g. iIndex 10 shows from row 7.
                    DGV.CurrentCell = DGV.Rows(iIndex - 1).Cells("billname")
                    DGV.FirstDisplayedScrollingRowIndex = IIf(iIndex > 3, iIndex - 3, 0)
                ElseIf DGV.Rows.Count >= iIndex Then
                    ' Here iIndex is below the row count, so it is a valid row; an iIndex beyond
                    ' the count falls through to the first row.
                    DGV.CurrentCell = DGV.Rows(iIndex).Cells("billname")
                    DGV.FirstDisplayedScrollingRowIndex = IIf(iIndex > 3, iIndex - 3, 0)
                Else
                    DGV.CurrentCell = DGV.Rows(0).Cells("billname")
                End If
            Catch ex As Exception
                ' Any failure above, such as a negative iIndex, falls back to the first visible
                ' row; if that also fails the current cell is left unchanged.
                Try
                    DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("billname")
                Catch ex1 As Exception
                End Try
            End Try
            ' The selection handler is called directly so its work runs for the row chosen here
            ' even if setting CurrentCell did not change the selection.
            DGV_SelectionChanged(DGV, New System.EventArgs())
            lblCount.Text = DGV.Rows.Count
        End If
    End Sub
    ''' <summary>
    ''' Replaces the grid's data source with a DataView of dtItemClone filtered by lblSearch,
    ''' combined with filt and sorted by ord; directSearchResult reports whether any row matched,
    ''' and the search text is cleared afterwards.
    ''' </summary>
    Public Sub Item_DirectSearch()
        directSearchResult = False
        Dim lensearch As Integer = 0
        lensearch = Len(Trim(lblSearch.Text))
        Dim wher As String = String.Empty
        ' Single quotes are removed because the text is placed inside quoted literals of the
        ' filter expression.
        lblSearch.Text = lblSearch.Text.Replace("'", "")
        ' "*" and "%" are bracketed so the DataView LIKE treats them as literal characters, not
        ' wildcards.
        Dim likeText As String = Replace(Replace(lblSearch.Text, "*", "[*]"), "%", "[%]")
        Dim newDV As DataView
        Try
            If uset_ItemIndex = "I" Then
                If InStr(lblSearch.Text, " ") > 0 Then
                    Try
                        ' The loop runs up to the text length, past the word count, so
                        ' Split(...)(j) throws once the words run out; the empty Catch ends the
                        ' loop and keeps the clauses built so far.
                        For j = 0 To Len(lblSearch.Text)
                            ' Multi-word clauses keep the typed case, unlike single-word clauses,
                            ' which are upper-cased.
                            Dim j1 As String = Split(likeText, " ")(j)
                            If j = 0 Then
                                wher = wher & " (billname like '" & j1 & "%') "
                            Else
                                wher = wher & " and (billname like '% " & j1 & "%') "
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                Else
                    wher = " (billname like '" & UCase(likeText) & "%') "
                End If
            ElseIf uset_ItemIndex = "C" Then
                ' Mode C matches the upper-cased text only against the start of name.
                wher = " (name like '" & UCase(likeText) & "%') "
            Else
                ' Other modes match anywhere: the first word may appear anywhere in billname and
                ' later words must begin a word; a single word is tried against billname or
                ' product.
                If InStr(lblSearch.Text, " ") > 0 Then
                    Try
                        For j = 0 To Len(lblSearch.Text)
                            Dim j1 As String = Split(likeText, " ")(j)
                            If j = 0 Then
                                wher = wher & " (billname like '%" & j1 & "%') "
                            Else
                                wher = wher & " and (billname like '% " & j1 & "%') "
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                Else
                    wher = " (billname like '%" & UCase(likeText) & "%' OR product like '%" & UCase(likeText) & "%') "
                End If
            End If
        Catch ex As Exception
            ' If building the expression fails, the broad contains-match on billname or product is
            ' used.
            wher = " (billname like '%" & UCase(likeText) & "%' OR product like '%" & UCase(likeText) & "%') "
        End Try
        ' The caller's filter filt, when set, is ANDed with the search clause, and only current
        ' rows, not deleted ones, are kept.
        If filt.Length > 0 Then
            newDV = New DataView(dtItemClone, filt & " AND " & wher, ord, System.Data.DataViewRowState.CurrentRows)
        Else
            newDV = New DataView(dtItemClone, wher, ord, System.Data.DataViewRowState.CurrentRows)
        End If
        DGV.DataSource = newDV
        lblCount.Text = DGV.Rows.Count
        If DGV.Rows.Count > 0 Then
            directSearchResult = True
        End If
        lblSearch.Text = ""
    End Sub
    ''' <summary>
    ''' Makes current the grid row that holds the first dtItemClone row whose fldname value equals
    ''' strs, using its index in filt's Select result sorted like the grid (name then billname in
    ''' mode C); without a match the first row is used.
    ''' </summary>
    Sub DGV_DirectSeek(ByVal strs As String, ByVal fldname As String)
        Dim iin As Integer = 0
        Dim flg As Boolean = False
        Dim sortData As String = "billname"
        If uset_ItemIndex = "C" Then sortData = "name,billname"

        Dim Find() As DataRow = dtItemClone.Select(filt, sortData)
        For Each r As DataRow In Find
            If r.Item(fldname) = strs Then
                DGV.Rows(iin).Selected = True
                DGV.CurrentCell = DGV.Rows(iin).Cells("billname")
                flg = True
                Exit For
            End If
            iin += 1
        Next
        If flg = False Then
            DGV.CurrentCell = DGV.Rows(0).Cells("billname")
        End If
    End Sub
    ''' <summary>
    ''' Searches dtItemClone with a VB Like pattern built from lblSearch and works on the existing
    ''' grid rows through their srno instead of rebinding.
    ''' </summary>
    Public Sub Item_DirectSearch_Barcode()
        Dim flg As Boolean
        Dim sortData As String = "billname"
        directSearchResult = False
        Dim FirstFind As Integer = 0
        Dim lensearch As Integer = 0
        lensearch = Len(Trim(lblSearch.Text))
        Dim wher As String
        Dim UnitOrBill As String = "U"
        Dim fd As Object
        If setupmodule.Setting.SearchPaternItem = "F" Then
            ' Every row is hidden first, so only rows matched below end up visible. The row at the
            ' binding position cannot be hidden until the first match takes the position, and the
            ' new row cannot be hidden at all.
            Dim posRow As Integer = DGV.BindingContext(DGV.DataSource).Position
            For j = 0 To DGV.Rows.Count - 1
                If j <> posRow And Not DGV.Rows(j).IsNewRow Then DGV.Rows(j).Visible = False
            Next
again:      wher = String.Empty
            ' Each space becomes '* ' and a '*' ends the pattern, so 'red sh' becomes 'red* sh*':
            ' billname must start with 'red' and later contain ' sh'.
            wher = Replace(lblSearch.Text, " ", "* ") & "*"
            fd = From item In dtItemClone
                 Where item.Field(Of String)("billname") Like wher
                 Order By item.Field(Of String)(fldName)
                 Select item
            For Each dr In fd
                Dim rowIndex As Integer = dr!srno
                ' Setting posRow to -1 records that the bound row matched, so it stays visible at
                ' the end.
                If rowIndex = posRow Then posRow = -1
                DGV.Rows(rowIndex).Visible = True
                If FirstFind = 0 Then
                    DGV.Rows(rowIndex).Selected = True
                    DGV.CurrentCell = DGV.Rows(rowIndex).Cells(fldName)
                    FirstFind = 1
                End If
            Next
            ' With no match, the last character of lblSearch is dropped and the search retried,
            ' e.g. 'abcx' retries as 'abc'; the shortened text stays in lblSearch.
            If FirstFind <> 1 And lensearch > 0 Then
                Dim ook As Integer = Len(lblSearch.Text)
                If ook > 0 Then
                    lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, ook - 1)
                End If
                GoTo again
            End If
            ' Once a match holds the current cell, the bound row is hidden if it did not match
            ' itself.
            If posRow >= 0 AndAlso FirstFind = 1 AndAlso Not DGV.Rows(posRow).IsNewRow Then DGV.Rows(posRow).Visible = False
        Else
            ' Mode A with typed text searches item codes (itemcode when Setting.Itmcode is A,
            ' otherwise ICode), sorted by billname; with empty text the pattern is '*' on fldName.
            If uset_ItemIndex = "A" Then
                If lensearch > 0 Then
                    If Setting.Itmcode = "A" Then


                        wher = Replace(lblSearch.Text, " ", "* ") & "*"
                        fd = From item In dtItemClone
                             Where item.Field(Of String)("itemcode") Like wher
                             Order By item.Field(Of String)("billname")
                             Select item

                    Else
                        wher = Replace(lblSearch.Text, " ", "* ") & "*"
                        fd = From item In dtItemClone
                             Where item.Field(Of String)("ICode") Like wher
                             Order By item.Field(Of String)("billname")
                             Select item
                    End If

                Else
                    wher = Replace(lblSearch.Text, " ", "* ") & "*"
                    fd = From item In dtItemClone
                         Where item.Field(Of String)(fldName) Like wher
                         Order By item.Field(Of String)(fldName)
                         Select item
                End If
            ElseIf uset_ItemIndex = "I" Then
                wher = Replace(lblSearch.Text, " ", "* ") & "*"
                fd = From item In dtItemClone
                     Where item.Field(Of String)(fldName) Like wher
                     Select item
            Else

                wher = Replace(lblSearch.Text, " ", "* ") & "*"
                fd = From item In dtItemClone
                     Where item.Field(Of String)(fldName) Like wher
                     Order By item.Field(Of String)(fldName)
                     Select item
            End If
            For Each dr In fd
                Dim rowIndex As Integer = dr!srno
                ' The first match becomes current, scrolled to sit about three rows below the top,
                ' and sets directSearchResult; tables over 10000 rows stop after this first match.
                If FirstFind = 0 Then

                    DGV.Rows(rowIndex).Selected = True
                    DGV.CurrentCell = DGV.Rows(rowIndex).Cells(fldName)
                    DGV.FirstDisplayedScrollingRowIndex = IIf(rowIndex > 3, rowIndex - 3, 0)
                    FirstFind = 1
                    directSearchResult = True
                    If dtItemClone.Rows.Count > 10000 Then
                        Exit For
                    End If
                End If

                ' Only tables under 10000 rows with typed text get every match colored with
                ' ColorMybaseSelectedForeDGV; colors set by earlier searches are not reset here.
                If lensearch > 0 And dtItemClone.Rows.Count < 10000 Then
                    DGV.Rows(rowIndex).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                End If

            Next
        End If
        ' With no match the search text is cleared; in mode F with typed text the retry loop exits
        ' only after a match, so clearing there happens only for empty text.
        If FirstFind = 0 Then
            lblSearch.Text = ""
        End If
    End Sub
End Class
