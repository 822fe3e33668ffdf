''' <summary>
''' Holds the program-wide setup state and the routines that load and save it. Load_Setups reads the
''' slipno table and unpacks settings, stored as single characters at fixed positions in a few text
''' columns, into the shared Setting object. It then builds the currency number patterns and calls
''' load_TreeView_Setups for the per-user tree-view thresholds. setup_update writes the edited
''' dtSlipno rows back, lets SetDefault_Setups force edition-dependent flags in the same packed
''' strings, and reloads Setting through SettingsDataLoader.LoadSetups. load_fromat_Setups fills the
''' ftp_ print-layout fields by position from a format's rows in the in-memory table dtMdoc, and
''' Get_Printer_Setting_Name finds a printer name in dtPrnSetup, so both tables must be filled
''' before those calls. ChangeTextForAll is a keystroke helper that cycles a text box through a
''' comma-separated list or opens the shared popup list.
''' </summary>
Module setupmodule
    ''' <summary>
    ''' The four tree-view thresholds are text even though load_TreeView_Setups fills them with
    ''' numbers. They start empty and get the defaults 90, 60, 5 and 30 each time
    ''' load_TreeView_Setups runs, before any stored values replace them.
    ''' </summary>
    Public tvstp_ItemNonMovingDays As String = String.Empty
    Public tvstp_ItemSlowMovingDays As String = String.Empty
    Public tvstp_ItemSlowMovingTransNo As String = String.Empty
    Public tvstp_LedgerNonMovingDays As String = String.Empty
    ''' <summary>
    ''' Shared settings object. Load_Setups fills its properties in place from the slipno table,
    ''' while setup_update replaces the whole instance with the one returned by
    ''' SettingsDataLoader.LoadSetups, so code holding an older reference keeps the old values after
    ''' a save.
    ''' </summary>
    Public Setting As New CaldaTro.Models.Settings
    Public stpcount As Int16
    Public stptxtstring() As String
    Public stptxtstringDEF() As String
    Public stptxtstringDMP() As String
    Public stpsrno() As Int16
    Public stppos() As Int16
    Public stplen() As Int16
    Public stpfldname() As String
    Public stpnewtxt() As String
    ''' <summary>
    ''' Working copy of the slipno table that setup_update writes back. Its column order decides the
    ''' order of the positional parameters, and the columns VOUCHER, SVOUCHER, INVOICE and SRNO are
    ''' never written.
    ''' </summary>
    Public dtSlipno As DataTable
    Public dtSetups As DataTable
    ''' <summary>
    ''' Number patterns for amounts. currencyFormat carries as many zero places after the point as
    ''' Setting.Deci gives, and currencyFormatRounded has none. Load_Setups rebuilds both, and
    ''' setup_update copies both from Setting.
    ''' </summary>
    Public currencyFormat As String
    Public currencyFormatRounded As String
    ''' <summary>
    ''' Print-layout values that load_fromat_Setups fills by position from a format's SETTING rows.
    ''' The numeric ones declared here go through Val, so blank text becomes 0, while the string
    ''' fields below keep the raw text.
    ''' </summary>
    Public ftp_PixelLine As Integer
    Public ftp_TotLine As Integer
    Public ftp_itemLine As Integer
    Public ftp_headLine As Integer
    Public ftp_footLine As Integer
    Public ftp_FWDLine As Integer
    Public ftp_LeftMargin As Integer
    Public ftp_PrintCopies As Integer
    Public ftp_TopMargin As Int16
    ''' <summary>
    ''' Format type and name that Get_Format_name picks from the DEFAULT mdoc row for a transaction
    ''' type.
    ''' </summary>
    Public FormatTypePrint As String
    Public FormatNamePrint As String
    Public ftp_MergeOn As String
    Public ftp_CopyName1 As String
    Public ftp_CopyName2 As String
    Public ftp_CopyName3 As String
    Public ftp_CopyName4 As String
    Public ftp_CopyName5 As String
    Public ftp_CopyName6 As String
    Public ftp_CopyName7 As String
    Public ftp_CopyName8 As String
    Public ftp_CopyName9 As String
    Public ftp_SR_FromColumn As Integer
    Public ftp_SR_Head As String
    Public ftp_SRWS_Head As String
    Public ftp_REPL_Head As String
    Public ftp_SpaceBtGrandTotal As String
    ''' <summary>
    ''' The port text comes from the format's settings row at index 19, while the printer name
    ''' declared next is filled separately by Get_Printer_Setting_Name from dtPrnSetup.
    ''' </summary>
    Public ftp_PrinterPort As String
    Public ftp_PrinterName As String
    Public ftp_SpaceBtSundriesTotal As String
    Public ftp_IndexOn As String
    Public ftp_IndexHeadPrint As String
    Public ftp_IndexHeadPrintColumn As String
    Public ftp_IndexSubTotal As String
    Public ftp_IndexSeperatePrint As String
    Public ftp_DupliHoriCol As String
    Public ftp_DupliHoriHead1 As String
    Public ftp_DupliHoriHead2 As String
    Public ftp_DupliVertRow As String
    Public ftp_DupliVertHead1 As String
    Public ftp_DupliVertHead2 As String
    Public ftp_Dmp As String
    Public ftp_PageSize As String
    Public ftp_PageOrt As String
    Public ftp_MergeOnBases As String
    Public ftp_MergePrintBase As String
    Public ftp_MergePrintPos As String
    Public ftp_MergeHowMany As String
    Public ftp_RemarkPrintBase As String
    Public ftp_RemarkPrintPos As String
    Public ftp_CopyNameActuleBases As String
    Public ftp_RemarkAuto1 As String
    Public ftp_RemarkAuto2 As String
    Public ftp_RemarkAuto3 As String
    Public ftp_RemarkAuto4 As String
    Public ftp_RemarkAuto5 As String
    Public ftp_RemarkAuto6 As String
    Public ftp_RemarkAuto7 As String
    Public ftp_RemarkAuto8 As String
    Public ftp_TaxHeading As String
    Public ftp_RetailHeading As String
    Public ftp_SaleInvoiceHeading As String
    Public ftp_SaleChallanHeading As String
    Public ftp_PurchaseInvoiceHeading As String
    Public ftp_PurchaseChallanHeading As String
    Public ftp_SaleRetrunInvoiceHeading As String
    Public ftp_SaleRetrunChallanHeading As String
    Public ftp_PurchaseReturnInvoiceHeading As String
    Public ftp_PurchaseReturnChallanHeading As String
    Public ftp_SaleWRInvoiceHeading As String
    Public ftp_SaleWRChallanHeading As String
    Public ftp_PurchaseWRInvoiceHeading As String
    Public ftp_PurchaseWRChallanHeading As String
    Public ftp_RIInvoiceHeading As String
    Public ftp_RIChallanHeading As String
    Public ftp_RRInvoiceHeading As String
    Public ftp_RRChallanHeading As String
    Public ftp_OtherIssueHeading As String
    Public ftp_OtherREceiveHeading As String
    Public ftp_SaleOrderHeading As String
    Public ftp_PurchaseOrderHeading As String
    Public ftp_PageSizeToConverted As String
    Public ftp_HsnWiseSummary As String
    Public ftp_HsnWiseSummaryDigit As String
    Public ftp_ShowPrintableArea As String
    Public ftp_DontPrint3DollarItemsAsNormal As String
    Public ftp_SaleDebitNoteHeading As String
    Public ftp_SaleCreditNoteHeading As String
    Public ftp_PurchaseDebitNoteHeading As String
    Public ftp_PurchaseCreditNoteHeading As String
    Public ftp_PageSizeWIDTH As String
    Public ftp_PageSizeHEIGHT As String
    ''' <summary>
    ''' These yes/no print flags hold "Y" or an empty string. load_fromat_Setups clears them on
    ''' every call and sets "Y" only when the chosen format contains a matching field code, so they
    ''' never carry over from a previously loaded format.
    ''' </summary>
    Public ftp_UnbilledAmountVariablePrint As String
    Public ftp_SubTotalSeprateTPEprint As String
    Public ftp_DiscountSeprateTPEprint As String
    Public ftp_ChallanNoItemWisePrint As String
    Public ftp_ChallanDtItemWisePrint As String
    Public ftp_ChallanNoDtItemWisePrint As String
    Public ftp_GodwonNameInPrint As String
    Public ftp_EntryByInPrint As String
    Public ftp_EntryEditByPrint As String
    Public ftp_VatMessagePrint As String
    Public ftp_DiscountMessagePrint As String
    Public ftp_VolumeDis1TotalPrint As String
    Public ftp_VolumeDis2TotalPrint As String
    Public ftp_VolumeDis12TotalPrint As String
    Public ftp_SalManNamePrint As String
    Public ftp_SalManMobilePrint As String
    Public ftp_SaleShortNamePrint As String
    Public ftp_SaleNamePrint As String
    Public ftp_LedgerBalancePrint As String
    Public ftp_LedgerBalanceDueBeforePrint As String
    Public ftp_AreaPrint As String
    Public ftp_RoutPrint As String
    Public ftp_PrintLastReceipt As String
    Public ftp_CharactersForProductName As String
    Public ftp_LTopMargin As Integer
    Public ftp_TotalLabel As Integer
    Public ftp_horz As Integer
    Public ftp_vert As Integer
    Public ftp_LabelLine As Integer
    Public ftp_LRightMargin As Integer
    Public ftp_MarginWidht As Integer
    Public ftp_MarginHeight As Int16
    Public ftp_LabelAsDLL As String
    Public ftp_LabelPageOrientation As String
    Public ftp_LabelPrinterPort As String
    Public ftp_LabelPrinterName As String
    ''' <summary>
    ''' Keystroke helper for a text box that accepts one entry from the comma-separated list in
    ''' text. A plus key, or any key except Escape on a blank box, opens the shared popup list. On a
    ''' filled box, Space steps to the next entry and another key jumps to the next entry starting
    ''' with that character. The box is changed through txtbox, and text is only read here.
    ''' </summary>
    Public Sub ChangeTextForAll(callForm As Form, KeyAscii As Integer, ByRef txtbox As TextBox, ByRef text As String)
        ' 43 is the '+' character code, while 107 and 187 equal Keys.Add and Keys.Oemplus, so the
        ' numeric-pad and main-keyboard plus keys also open the list when raw key codes are
        ' passed.
        If KeyAscii = 43 Or KeyAscii = 187 Or KeyAscii = 107 Then

            ' Do … Loop While False runs its body exactly once. The calling form is disabled here
            ' and this method does not re-enable it. The shadow form is closed and shown again,
            ' and the popup is told which box to fill, which to focus, which form opened it and
            ' what list to offer. Its search label gets the box's current text before DirectSerch
            ' is called, and the grid takes focus last.
            Do
                callForm.Enabled = False
                ShadowPopUpForm.Close()
                ShadowPopUpForm.Show()
                PopUpForm.meFocusTo = txtbox
                PopUpForm.myTextTo = txtbox
                PopUpForm.meLoadFrom = callForm
                PopUpForm.myList = text
                ShadowPopUpForm.ShadoAlign(PopUpForm)
                ShadowPopUpForm.BringToFront()
                PopUpForm.BringToFront()
                PopUpForm.lblSearch.Text = txtbox.Text

                PopUpForm.DirectSerch()

                PopUpForm.DGV.Focus()
            Loop While False
        Else
            'CHANGE TEXT AS KEYASCII

            If Trim(txtbox.Text).Length > 0 Then
                Dim str As String()
                Dim p As Integer
                Dim j As Boolean
                ' Splits the list on commas without trimming the pieces. Entries are trimmed when
                ' written to the box and in the Space comparison, but not in the other-key
                ' matching below.
                str = Split(text, ",")
                If str.Length > 0 Then
                    ' Space cycles forward through the list and wraps at the end. Example with
                    ' text "Cash,Credit,Card": Credit becomes Card, Card becomes Cash, and a box
                    ' holding something not in the list becomes Cash through the j = False
                    ' fallback.
                    If KeyAscii = 32 Then
                        'space
                        j = False
                        For i As Integer = 0 To str.Length - 1
                            ' The last-entry test comes first, so str(i + 1) below is reached only
                            ' for an earlier entry and never indexes past the array.
                            If Trim(txtbox.Text) = Trim(str(i)) And i = str.Length - 1 Then
                                txtbox.Text = Trim(str(0))
                                j = True
                                Exit For
                            End If
                            If Trim(txtbox.Text) = Trim(str(i)) Then
                                txtbox.Text = Trim(str(i + 1))
                                j = True
                                Exit For
                            End If
                        Next
                        If j = False Then
                            txtbox.Text = Trim(str(0))
                        End If
                    Else
                        ' p becomes the index of the last entry equal to the box text. This
                        ' comparison is untrimmed, so an entry written with a space after its
                        ' comma matches only if the box holds that space too; otherwise p stays 0.
                        p = 0
                        For i As Integer = 0 To str.Length - 1
                            If str(i) = txtbox.Text Then
                                p = i
                            End If
                        Next
                        j = False
                        ' Scans forward from p for the first entry whose first character code
                        ' equals KeyAscii and which differs from the box text. If none is found
                        ' from p, it rescans once from 0; with p already 0 it gives up and leaves
                        ' the box unchanged. Example with "Cash,Credit,Card" and key 67 ('C'):
                        ' Cash gives Credit, Credit gives Card, and Card finds nothing after index
                        ' 2, so the rescan from 0 gives Cash.
                        Do
                            For i As Integer = p To str.Length - 1
                                Try
                                    ' Asc reads the first character of the untrimmed entry and is
                                    ' case-sensitive, so 99 ('c') does not match Credit, and an
                                    ' entry with a leading space starts with code 32. An empty
                                    ' entry makes Asc throw, and the empty Catch moves on to the
                                    ' next entry.
                                    If KeyAscii = Asc(str(i)) Then
                                        If txtbox.Text <> Trim(str(i)) Then
                                            txtbox.Text = Trim(str(i))
                                            j = True
                                            Exit For
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                            If j = True Then Exit Do
                            If p > 0 Then
                                p = 0
                            Else
                                Exit Do
                            End If
                        Loop
                    End If

                End If
            Else
                ' With a blank box, the popup opens for any key except Escape (Keys.Escape is 27),
                ' and only when there is a list to show.
                If Trim(txtbox.Text).Length = 0 Then
                    If text.Length > 0 Then
                        If KeyAscii <> Keys.Escape Then
                            Do
                                callForm.Enabled = False
                                ShadowPopUpForm.Close()
                                ShadowPopUpForm.Show()
                                PopUpForm.meFocusTo = txtbox
                                PopUpForm.myTextTo = txtbox
                                PopUpForm.meLoadFrom = callForm
                                PopUpForm.myList = text
                                ShadowPopUpForm.ShadoAlign(PopUpForm)
                                ShadowPopUpForm.BringToFront()
                                PopUpForm.BringToFront()
                                PopUpForm.lblSearch.Text = txtbox.Text

                                PopUpForm.DirectSerch()

                                PopUpForm.DGV.Focus()
                            Loop While False
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes every row of dtSlipno back to slipno, one UPDATE per row keyed by srno. It then lets
    ''' SetDefault_Setups enforce the edition and store flags, and reloads Setting and the currency
    ''' patterns from the database. A failure while writing shows ErrorInfoForm but still runs the
    ''' reload, and rows updated before the failure stay written because each UPDATE runs on its
    ''' own. A failure to open the connection is not caught here.
    ''' </summary>
    Public Sub setup_update()

        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Try
            Try
                Dim mycmd As OleDb.OleDbCommand
                Dim strsql As String = String.Empty
                Dim strupdateall As String = String.Empty
                ' Builds the SET list as "[name]=?," for each writable column. The square brackets
                ' let column names that are reserved words or contain spaces still parse.
                For Each col As DataColumn In dtSlipno.Columns
                    If UCase(col.ColumnName) = "VOUCHER" Or UCase(col.ColumnName) = "SVOUCHER" Or UCase(col.ColumnName) = "INVOICE" Or UCase(col.ColumnName) = "SRNO" Then
                    Else
                        strupdateall &= "[" & col.ColumnName & "]=?,"
                    End If
                Next
                ' Drops the trailing comma; for example, columns srno, mf1 and mf8 give
                ' "[mf1]=?,[mf8]=?". If every column were one of the four skipped names, the
                ' string would be empty, Mid would receive a length of -1 and throw into the Catch
                ' below.
                strupdateall = Mid(strupdateall, 1, Len(strupdateall) - 1)
                Dim strupdatatoe As String = "update slipno set " & strupdateall & " "
                For Each sRow As DataRow In dtSlipno.Rows
                    ' A fresh command per row keeps each row's parameter list separate.
                    mycmd = New OleDb.OleDbCommand
                    mycmd.Connection = conn
                    mycmd.CommandText = strupdatatoe & " where srno=?"
                    ' OleDb binds ? placeholders by position, not by name. This loop must
                    ' therefore walk the same columns in the same order, and skip the same four
                    ' names, as the SET list above; a mismatch would put values into the wrong
                    ' columns.
                    For Each col As DataColumn In dtSlipno.Columns
                        If UCase(col.ColumnName) = "VOUCHER" Or UCase(col.ColumnName) = "SVOUCHER" Or UCase(col.ColumnName) = "INVOICE" Or UCase(col.ColumnName) = "SRNO" Then
                        Else
                            If col.DataType Is GetType(String) Then
                                ' Trailing blanks are cut before saving (leading ones hold the
                                ' first settings' places), and a null becomes an empty string.
                                mycmd.Parameters.AddWithValue("@" & col.ColumnName, RTrim(sRow(col.ColumnName) & ""))
                            ElseIf col.DataType Is GetType(Double) Then
                                ' Double and Integer columns are both sent as Double. Val turns
                                ' blank or null into 0 and reads only the leading number, so
                                ' "12.5kg" is saved as 12.5.
                                mycmd.Parameters.Add(col.ColumnName, OleDb.OleDbType.Double)
                                mycmd.Parameters(col.ColumnName).Value = Val(sRow(col.ColumnName) & "")
                            ElseIf col.DataType Is GetType(Integer) Then
                                mycmd.Parameters.Add(col.ColumnName, OleDb.OleDbType.Double)
                                mycmd.Parameters(col.ColumnName).Value = Val(sRow(col.ColumnName) & "")
                            Else
                                ' Any other column type is sent as Char with blanks trimmed from
                                ' both ends, unlike String columns, which keep leading blanks.
                                mycmd.Parameters.Add(col.ColumnName, OleDb.OleDbType.Char)
                                mycmd.Parameters(col.ColumnName).Value = Trim(sRow(col.ColumnName) & "")
                            End If
                        End If

                    Next
                    ' The srno value is added last because its placeholder is the final ? in the
                    ' WHERE clause. srno itself is never updated.
                    mycmd.Parameters.AddWithValue("@srno", sRow("srno"))
                    mycmd.ExecuteNonQuery()
                Next

            Catch ex As Exception
                ' The error form gets fixed labels and is shown modally. The method then carries
                ' on with SetDefault_Setups and the reload.
                ErrorInfoForm.lblLineNo.Text = "1"
                ErrorInfoForm.lblOnPage.Text = "Setups"
                ErrorInfoForm.lblDetail.Text = "Saving Setups"
                ErrorInfoForm.ShowDialog()
            End Try
            ' Runs after the writes so the edition and store corrections are applied over whatever
            ' was just saved. SetDefault_Setups opens its own connection while this one is still
            ' open.
            SetDefault_Setups()

            ' Replaces Setting with a newly loaded instance rather than updating it in place. It
            ' then copies that instance's currency patterns into the module fields, so amount
            ' formatting follows the saved decimals.
            Setting = CaldaTro.Services.SettingsDataLoader.LoadSetups(connectionString)
            currencyFormat = Setting.CurrencyFormat
            currencyFormatRounded = Setting.CurrencyFormatRounded
        Catch ex As Exception
            ' Failures that reach here, such as SetDefault_Setups failing to open its connection
            ' or an error in the reload, are shown as the full exception text.
            MsgBox(ex.ToString)
        End Try
        conn.Close()
    End Sub
    ''' <summary>
    ''' Rewrites fixed-position flags in the srno = 1 slipno row so they agree with the running
    ''' edition (software.softType, software.softStore) and the company type text comptype. Each
    ''' change is written straight to the database and also copied into the filled row in ds. The
    ''' later store step reads mf1 from ds again, so it builds on the earlier edits instead of
    ''' overwriting them. Any error, including an empty table, is swallowed and leaves the remaining
    ''' steps undone.
    ''' </summary>
    Public Sub SetDefault_Setups()
        'To Set Default Setup if Adx file got corrected by other Adx file
        Dim conn As New OleDb.OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Dim mycmd As New OleDb.OleDbCommand
        Dim mf1 As String
        Dim mf3 As String = String.Empty
        Try

            ' Only the srno = 1 row is read; every change below targets that row.
            Dim strsql As String = "select * from slipno where srno=1"
            Dim mydata As New OleDb.OleDbDataAdapter(strsql, conn)
            Dim ds As New DataSet
            Dim mycmbr As New OleDb.OleDbCommandBuilder(mydata)
            mydata.Fill(ds, "slp_table")
            ' Chemist-shop company on the W07 edition. The first six characters of mf3 become
            ' "Batch."; Load_Setups reads five characters of mf3 as BatchHeading, so it sees
            ' "Batch". mf1 positions 3, 4, 19, 47 and 48 are set to Y, B, Y, Y and Y; Load_Setups
            ' reads them as Askbatch, Withitemintransaction, AskExp, AskPatient and AskDoctor.
            If software.softType = "W07" And InStr(comptype, "CHEMIST SHOP") > 0 Then
                mf3 = ds.Tables("slp_table").Rows(0)("mf3")
                ' The Mid statement overwrites characters in place and never lengthens the string,
                ' so a shorter mf3 keeps only as much of "Batch." as fits. An empty value, shorter
                ' than the start position, makes the statement throw.
                Mid(mf3, 1, 6) = "Batch."
                mf1 = ds.Tables("slp_table").Rows(0)("mf1")
                Mid(mf1, 3, 1) = "Y"
                Mid(mf1, 4, 1) = "B"
                Mid(mf1, 19, 1) = "Y"
                Mid(mf1, 47, 1) = "Y"
                Mid(mf1, 48, 1) = "Y"
                Dim mycmd1 As New OleDb.OleDbCommand
                mycmd1.Connection = conn
                mycmd1.CommandText = "Update slipno set mf1=?,mf3=?  where srno=1"
                ' Both values are trimmed before saving, so blanks at either end of mf1 and mf3
                ' are not stored.
                mycmd1.Parameters.AddWithValue("@a", Trim(mf1))
                mycmd1.Parameters.AddWithValue("@b", Trim(mf3))
                mycmd1.ExecuteNonQuery()
                ds.Tables("slp_table").Rows(0)("mf1") = mf1
                ds.Tables("slp_table").Rows(0)("mf3") = mf3
            End If
            ' Any other W07 company has mf1 position 3 (Askbatch) set to N.
            If software.softType = "W07" And InStr(comptype, "CHEMIST SHOP") = 0 Then
                mf1 = ds.Tables("slp_table").Rows(0)("mf1")
                Mid(mf1, 3, 1) = "N"
                ds.Tables("slp_table").Rows(0)("mf1") = mf1
                Dim mycmd1 As New OleDb.OleDbCommand
                mycmd1.Connection = conn
                mycmd1.CommandText = "Update slipno set mf1=? where srno=1 "
                mycmd1.Parameters.AddWithValue("@a", Trim(mf1))
                mycmd1.ExecuteNonQuery()
            End If
            ' The store count lives in mf1 positions 78–79 (Setting.Store). For a multi-store
            ' edition whose stored count is not "01", the count from software.softStore is written
            ' as two digits, and an UN-LIMITED edition leaves the stored count as it is. Every
            ' other case, a Single edition or a stored "01", writes "01".
            If software.softStore <> "Single" And Mid(ds.Tables("slp_table").Rows(0)("mf1"), 78, 2) <> "01" Then
                If software.softStore <> "UN-LIMITED" Then
                    mf1 = ds.Tables("slp_table").Rows(0)("mf1")
                    ' Val("5") is 5 and the "00" pattern pads it to "05". A count of 100 or more
                    ' gives three characters, of which the Mid statement keeps only the first two.
                    Mid(mf1, 78, 2) = Format(Val(software.softStore), "00")
                    ds.Tables("slp_table").Rows(0)("mf1") = mf1
                    Dim mycmd1 As New OleDb.OleDbCommand
                    mycmd1.Connection = conn
                    mycmd1.CommandText = "Update slipno set mf1=?  where srno=1"
                    mycmd1.Parameters.AddWithValue("@a", Trim(mf1))
                    mycmd1.ExecuteNonQuery()
                End If
            Else
                'major correction
                mf1 = ds.Tables("slp_table").Rows(0)("mf1")
                Mid(mf1, 78, 2) = "01"
                ds.Tables("slp_table").Rows(0)("mf1") = mf1
                Dim mycmd1 As New OleDb.OleDbCommand
                mycmd1.Connection = conn
                mycmd1.CommandText = "Update slipno set mf1=? where srno=1 "
                mycmd1.Parameters.AddWithValue("@a", Trim(mf1))
                mycmd1.ExecuteNonQuery()
            End If

        Catch ex As Exception
        End Try

        ' Closed outside the Try, so the connection is released even when a step fails.
        conn.Close()

    End Sub
    ''' <summary>
    ''' Reads every slipno row in srno order and decodes it into Setting. Row 1 holds most settings,
    ''' packed as single characters at fixed 1-based positions in mf1 and mf8, plus some in mf2–mf6,
    ''' misc10 and other columns. Row 2 reuses some of the same column names for different values.
    ''' After the loop it builds the currency patterns, then always calls load_TreeView_Setups. One
    ''' empty Catch covers the whole decode, so an exception at any property stops every later
    ''' assignment and the currency patterns, leaving them as they were.
    ''' </summary>
    Public Sub Load_Setups()
        Dim conn As New OleDb.OleDbConnection

        conn.ConnectionString = connectionString
        conn.Open()
        Try
            Dim strsql As String = "select * from slipno order by srno"
            Dim mydata As New OleDb.OleDbDataAdapter(strsql, conn)
            Dim ds As New DataSet
            Dim mycmbr As New OleDb.OleDbCommandBuilder(mydata)
            mydata.Fill(ds, "slp_table")
            For Each sRow As DataRow In ds.Tables("slp_table").Rows
                If sRow("srno") = 1 Then
                    Setting.OtherAddLess1_LedgerCode = sRow("footi1") & String.Empty
                    Setting.OtherAddLess2_LedgerCode = sRow("footi2") & String.Empty
                    Setting.OtherAddLess3_LedgerCode = sRow("footi3") & String.Empty
                    ' Theme, like the width and expiry-day columns below, is assigned straight
                    ' from the row, without the & String.Empty or .ToString used elsewhere, so a
                    ' null reaches the property as DBNull.
                    Setting.Theme = sRow("mf12")
                    ' Mid counts from 1 and returns an empty string when the start lies past the
                    ' end of the text, so a shorter mf1 gives empty settings for the missing
                    ' positions instead of an error. Positions must stay fixed, because
                    ' SetDefault_Setups writes positions 3, 4, 19, 47, 48 and 78–79 of this same
                    ' string.
                    Setting.Itmcode = Mid(sRow("mf1").ToString, 1, 1)
                    Setting.Realcust = Mid(sRow("mf1").ToString, 2, 1)
                    Setting.Askbatch = Mid(sRow("mf1").ToString, 3, 1)
                    Setting.Withitemintransaction = Mid(sRow("mf1").ToString, 4, 1)
                    ' Deci is the one-character decimal count used for currencyFormat at the end
                    ' of this method; "2" gives two zero places.
                    Setting.Deci = Mid(sRow("mf1").ToString, 5, 1)

                    Setting.OthEffect1 = Mid(sRow("mf1").ToString, 6, 1)
                    Setting.OthEffect2 = Mid(sRow("mf1").ToString, 7, 1)
                    Setting.OthEffect3 = Mid(sRow("mf1").ToString, 8, 1)
                    ' mf2 holds nine rate captions in seven-character slots starting at 1, 8, 15
                    ' and so on up to 57. CaptionRateC, for example, is characters 15–21, and
                    ' captions keep their padding because they are not trimmed.
                    Setting.CaptionRateA = Mid(sRow("mf2").ToString, 1, 7)
                    Setting.CaptionRateB = Mid(sRow("mf2").ToString, 8, 7)
                    Setting.CaptionRateC = Mid(sRow("mf2").ToString, 15, 7)
                    Setting.CaptionRateD = Mid(sRow("mf2").ToString, 22, 7)
                    Setting.CaptionRateE = Mid(sRow("mf2").ToString, 29, 7)
                    Setting.CaptionRateF = Mid(sRow("mf2").ToString, 36, 7)
                    Setting.CaptionRateG = Mid(sRow("mf2").ToString, 43, 7)
                    Setting.CaptionRateH = Mid(sRow("mf2").ToString, 50, 7)
                    Setting.CaptionRateI = Mid(sRow("mf2").ToString, 57, 7)
                    ' Only five characters are read, so the "Batch." that SetDefault_Setups writes
                    ' comes back as "Batch".
                    Setting.BatchHeading = Mid(sRow("mf3").ToString, 1, 5)
                    Setting.Status = Mid(sRow("mf1").ToString, 9, 1)
                    Setting.AskSalesman = Mid(sRow("mf1").ToString, 10, 1)
                    Setting.ZeroBill = Mid(sRow("mf1").ToString, 11, 1)
                    Setting.AskBillno = Mid(sRow("mf1").ToString, 12, 1)
                    Setting.GenRates = Mid(sRow("mf1").ToString, 13, 1)
                    Setting.AskCategary = Mid(sRow("mf1").ToString, 14, 1)
                    Setting.FreeQty = Mid(sRow("mf1").ToString, 15, 1)
                    Setting.ItemDisc = Mid(sRow("mf1").ToString, 16, 1)
                    ' Taken from the first five characters of mf4, not from mf1.
                    Setting.AmtWithItem = Mid(sRow("mf4").ToString, 1, 5)

                    Setting.AskLedgerCode = Mid(sRow("mf1").ToString, 17, 1)
                    Setting.MultiUnitBill = Mid(sRow("mf1").ToString, 18, 1)
                    ' mf5 packs two unit headings: a ten-character one at 1–10 and a
                    ' five-character one at 11–15. Each is trimmed after cutting.
                    Setting.Head1unit = Mid(sRow("mf5").ToString, 1, 10).Trim
                    Setting.Head2unit = Mid(sRow("mf5").ToString, 11, 5).Trim
                    Setting.AskExp = Mid(sRow("mf1").ToString, 19, 1)
                    Setting.AskColor = Mid(sRow("mf1").ToString, 20, 1)
                    Setting.AskChallan = Mid(sRow("mf1").ToString, 21, 1)
                    Setting.RatesFrom = Mid(sRow("mf1").ToString, 22, 1)
                    Setting.WithItem = Mid(sRow("mf1").ToString, 23, 1)
                    Setting.BillRate = Mid(sRow("mf1").ToString, 24, 1)
                    ' DaysOfDelv takes two characters, 25–26, which is why the next flag starts at
                    ' 27. The multi-character fields in mf1 are 25–26, 43–44, 56–57, 58–59, 78–79,
                    ' 95–96, 110–111 and 174–183.
                    Setting.DaysOfDelv = Mid(sRow("mf1").ToString, 25, 2)
                    Setting.JobEntryNo = Mid(sRow("mf1").ToString, 27, 1)
                    Setting.JobFrame = Mid(sRow("mf1").ToString, 28, 1)
                    Setting.PurChallNo = Mid(sRow("mf1").ToString, 29, 1)
                    ' Email and SMS account values are whole columns, and ToString turns a null
                    ' column into an empty string.
                    Setting.EmailID = sRow("misc17").ToString
                    Setting.EmailPassword = sRow("misc18").ToString
                    Setting.EmailSignature = sRow("misc19").ToString
                    Setting.EmailSmtpName = sRow("misc15").ToString
                    Setting.EmailSmtpPort = sRow("misc16").ToString
                    Setting.DeciStock = Mid(sRow("mf1").ToString, 30, 1)
                    Setting.Barcode = Mid(sRow("mf1").ToString, 31, 1)
                    Setting.BarcodeFrom = Mid(sRow("mf6").ToString, 1, 12)
                    Setting.PrintAll = Mid(sRow("mf1").ToString, 32, 1)
                    Setting.PrintCopies = Mid(sRow("mf1").ToString, 33, 1)
                    Setting.PrintCopiesReport = Mid(sRow("mf1").ToString, 34, 1)
                    Setting.PrintODT = Mid(sRow("mf1").ToString, 35, 1)
                    ' misc10 is a separate SMS flag string whose positions 1 to 8 are read across
                    ' this method: 1 here, 2–4 for jobs, 5–6 for bills and 7–8 for rent.
                    Setting.Sms = Mid(sRow("misc10").ToString, 1, 1)
                    Setting.SmsUserId = sRow("misc11").ToString
                    Setting.SmsPassword = sRow("misc12").ToString
                    Setting.SmsSenderid = sRow("misc13").ToString
                    Setting.AskJobLabelFormat = Mid(sRow("mf1").ToString, 36, 1)
                    Setting.AskJobDia = Mid(sRow("mf1").ToString, 37, 1)
                    Setting.SmsJobSend = Mid(sRow("misc10").ToString, 2, 1)
                    Setting.SmsJobSendAsk = Mid(sRow("misc10").ToString, 3, 1)
                    Setting.SmsJobToAdmin = Mid(sRow("misc10").ToString, 4, 1)
                    ' At most the first 100 characters are kept.
                    Setting.SmsAdminNo = Mid(sRow("misc9").ToString, 1, 100)

                    Setting.BatchCreate = Mid(sRow("mf1").ToString, 38, 1)
                    Setting.RateOnUnit = Mid(sRow("mf1").ToString, 39, 1)
                    Setting.ItemBoxNo = Mid(sRow("mf1").ToString, 40, 1)
                    Setting.AskJobRefNo = Mid(sRow("mf1").ToString, 41, 1)
                    Setting.WaitOnUnit = Mid(sRow("mf1").ToString, 42, 1)
                    Setting.AccVchAsk = Mid(sRow("mf10").ToString, 1, 1)
                    Setting.LogOff = Mid(sRow("mf1").ToString, 43, 2)
                    Setting.AskMfd = Mid(sRow("mf1").ToString, 45, 1)
                    Setting.BillDisHowMany = Mid(sRow("mf1").ToString, 46, 1)
                    Setting.AskPatient = Mid(sRow("mf1").ToString, 47, 1)
                    ' Patient and doctor headings are cut to fixed widths from their own columns.
                    ' Patient name, mobile and address take 14, 6 and 7 characters, and doctor
                    ' name, reference and address take 8, 6 and 7.
                    Setting.PatientNameHed = Mid(sRow("misc3").ToString, 1, 14)
                    Setting.PatientMobileHed = Mid(sRow("misc4").ToString, 1, 6)
                    Setting.PatientAddHed = Mid(sRow("misc5").ToString, 1, 7)
                    Setting.AskDoctor = Mid(sRow("mf1").ToString, 48, 1)
                    Setting.DoctorNameHed = Mid(sRow("misc6").ToString, 1, 8)
                    Setting.DoctorRefHed = Mid(sRow("misc7").ToString, 1, 6)
                    Setting.DoctorAddHed = Mid(sRow("misc8").ToString, 1, 7)
                    Setting.Licence = Mid(sRow("mf1").ToString, 49, 1)

                    Setting.RateOnQtyBases = Mid(sRow("mf1").ToString, 50, 1)
                    Setting.BarcodeQty = sRow("mf7")
                    Setting.BarcodeWaitQty = Mid(sRow("mf1").ToString, 51, 1)
                    Setting.SmsJobPowerDetail = Mid(sRow("mf1").ToString, 52, 1)
                    Setting.DontGoQty = Mid(sRow("mf1").ToString, 53, 1)
                    Setting.EndKey = Mid(sRow("mf1").ToString, 54, 1)
                    Setting.AskVatType = Mid(sRow("mf1").ToString, 55, 1)
                    Setting.SalInEx = Mid(sRow("mf1").ToString, 56, 2)
                    Setting.PurInEx = Mid(sRow("mf1").ToString, 58, 2)
                    Setting.OpticalPower = Mid(sRow("mf1").ToString, 60, 1)
                    Setting.StockInUnit = Mid(sRow("mf1").ToString, 61, 1)
                    ' One series flag per transaction type at consecutive positions 62–73, in the
                    ' order Sale, Purc, SR, PR, SRWS, PRWS, RI, RR, OI, OR, SO and PO.
                    Setting.Series_Sale = Mid(sRow("mf1").ToString, 62, 1)
                    Setting.Series_Purc = Mid(sRow("mf1").ToString, 63, 1)
                    Setting.Series_SR = Mid(sRow("mf1").ToString, 64, 1)
                    Setting.Series_PR = Mid(sRow("mf1").ToString, 65, 1)
                    Setting.Series_SRWS = Mid(sRow("mf1").ToString, 66, 1)
                    Setting.Series_PRWS = Mid(sRow("mf1").ToString, 67, 1)
                    Setting.Series_RI = Mid(sRow("mf1").ToString, 68, 1)
                    Setting.Series_RR = Mid(sRow("mf1").ToString, 69, 1)
                    Setting.Series_OI = Mid(sRow("mf1").ToString, 70, 1)
                    Setting.Series_OR = Mid(sRow("mf1").ToString, 71, 1)
                    Setting.Series_SO = Mid(sRow("mf1").ToString, 72, 1)
                    Setting.Series_PO = Mid(sRow("mf1").ToString, 73, 1)
                    Setting.LoadChallan = Mid(sRow("mf1").ToString, 74, 1)
                    Setting.LoadOrder = Mid(sRow("mf1").ToString, 75, 1)
                    Setting.LoadJob = Mid(sRow("mf1").ToString, 76, 1)
                    Setting.Excise = Mid(sRow("mf1").ToString, 77, 1)
                    ' Excise percentages come from their own columns, seven characters each,
                    ' untrimmed.
                    Setting.ExciseMrp = Mid(sRow("bedonp").ToString, 1, 7)
                    Setting.ExciseBED = Mid(sRow("bedp").ToString, 1, 7)
                    Setting.ExciseEC = Mid(sRow("ecessp").ToString, 1, 7)
                    Setting.ExciseHEC = Mid(sRow("hecessp").ToString, 1, 7)
                    ' Two characters, 78–79, holding the store count that SetDefault_Setups
                    ' normalises, such as "01" or "05".
                    Setting.Store = Mid(sRow("mf1").ToString, 78, 2)
                    Setting.StoreAsk = Mid(sRow("mf1").ToString, 80, 1)
                    Setting.StockNegative = Mid(sRow("mf1").ToString, 81, 1)
                    Setting.DiscAfter = Mid(sRow("mf1").ToString, 82, 1)
                    Setting.CalculatioSale = Mid(sRow("mf1").ToString, 83, 1)
                    Setting.CalculatiooPur = Mid(sRow("mf1").ToString, 84, 1)
                    Setting.TaxInOthIssue = Mid(sRow("mf1").ToString, 85, 1)
                    Setting.TaxInOthRecv = Mid(sRow("mf1").ToString, 86, 1)
                    Setting.AskArea = Mid(sRow("mf1").ToString, 87, 1)
                    Setting.AskRout = Mid(sRow("mf1").ToString, 88, 1)
                    Setting.PrintFormatAsk = Mid(sRow("mf1").ToString, 89, 1)
                    Setting.AskOpdReceiptPrint = Mid(sRow("mf1").ToString, 90, 1)
                    Setting.AskOpdPrescriptionPrint = Mid(sRow("mf1").ToString, 91, 1)
                    Setting.SmsBillSend = Mid(sRow("misc10").ToString, 5, 1)
                    Setting.SmsBillSendAsk = Mid(sRow("misc10").ToString, 6, 1)
                    Setting.SaveAccounts = Mid(sRow("mf1").ToString, 92, 1)
                    Setting.OldDealIssue = Mid(sRow("mf1").ToString, 93, 1)
                    Setting.OldDealReceive = Mid(sRow("mf1").ToString, 94, 1)
                    Setting.RentTime = Mid(sRow("mf1").ToString, 95, 2)
                    Setting.VolumeDisAsk = Mid(sRow("mf1").ToString, 97, 1)
                    Setting.VolumeDis1 = Mid(sRow("mf1").ToString, 98, 1)
                    Setting.VolumeDis2 = Mid(sRow("mf1").ToString, 99, 1)
                    Setting.VolumeDisAB = Mid(sRow("mf1").ToString, 100, 1)
                    Setting.BatchInOrder = Mid(sRow("mf1").ToString, 101, 1)
                    Setting.AutoDiffrentBill = Mid(sRow("mf1").ToString, 102, 1)
                    Setting.AutoDiffrentBillSeries = Mid(sRow("mf1").ToString, 103, 1)
                    Setting.RackNo = Mid(sRow("mf1").ToString, 104, 1)
                    Setting.DeletedItems = Mid(sRow("mf1").ToString, 105, 1)
                    Setting.CRM = Mid(sRow("mf1").ToString, 106, 1)
                    Setting.SmsRentSendAsk = Mid(sRow("misc10").ToString, 7, 1)
                    Setting.SmsRentSend = Mid(sRow("misc10").ToString, 8, 1)
                    Setting.RateRentDefault = Mid(sRow("mf1").ToString, 107, 1)
                    Setting.PrinterDialoge_Transaction = Mid(sRow("mf1").ToString, 108, 1)
                    Setting.PrintReportDateTime = Mid(sRow("mf1").ToString, 109, 1)
                    Setting.LogOffPassword = Mid(sRow("mf1").ToString, 110, 2)
                    Setting.AskTaxPaid = Mid(sRow("mf1").ToString, 112, 1)
                    Setting.AskMrpTax = Mid(sRow("mf1").ToString, 113, 1)
                    Setting.LogBook = Mid(sRow("mf1").ToString, 114, 1)
                    Setting.PrinterDialoge_Report = Mid(sRow("mf1").ToString, 115, 1)
                    Setting.MarkCheckItem = Mid(sRow("mf1").ToString, 116, 1)
                    Setting.MarkCheckBill = Mid(sRow("mf1").ToString, 117, 1)
                    Setting.ItmCodeInTransaction = Mid(sRow("mf1").ToString, 118, 1)
                    Setting.ExciseAsk = Mid(sRow("mf1").ToString, 119, 1)
                    Setting.BillToLedger = Mid(sRow("mf1").ToString, 120, 1)
                    Setting.BillToAreaRout = Mid(sRow("mf1").ToString, 121, 1)
                    Setting.WaitAfterQty = Mid(sRow("mf1").ToString, 122, 1)
                    Setting.ChallanUpdateDelete = Mid(sRow("mf1").ToString, 123, 1)
                    Setting.Salt = Mid(sRow("mf1").ToString, 124, 1)
                    Setting.ExciseAccount = Mid(sRow("mf1").ToString, 125, 1)
                    Setting.MaintainPrintNo = Mid(sRow("mf1").ToString, 126, 1)
                    ' Expiry-day counts are read raw from their own columns, with no null guard.
                    Setting.ExpDaySales = sRow("expdays")
                    Setting.ExpDayPur = sRow("expdayp")
                    Setting.ExpDaySalesIndicate = Mid(sRow("mf1").ToString, 127, 1)
                    Setting.ExpDayPurIndicate = Mid(sRow("mf1").ToString, 128, 1)
                    Setting.CounterRetailSale = Mid(sRow("mf1").ToString, 129, 1)
                    Setting.CounterSaleEnterWork = Mid(sRow("mf1").ToString, 130, 1)
                    Setting.SalManItemWise = Mid(sRow("mf1").ToString, 131, 1)
                    Setting.SalManItemWiseLoop = Mid(sRow("mf1").ToString, 132, 1)
                    Setting.SmsPort = Mid(sRow("smsPort").ToString, 1, 10)
                    Setting.GroupWiseStockStatus = Mid(sRow("mf1").ToString, 133, 1)
                    Setting.SecondarySalesReport = Mid(sRow("mf1").ToString, 134, 1)
                    Setting.RateChangeSave = Mid(sRow("mf1").ToString, 135, 1)
                    Setting.LBT = Mid(sRow("mf1").ToString, 136, 1)
                    Setting.ExciseAsService = Mid(sRow("mf1").ToString, 137, 1)
                    Setting.BricksOutputDetail = Mid(sRow("mf1").ToString, 138, 1)
                    Setting.BricksTransport = Mid(sRow("mf1").ToString, 139, 1)
                    Setting.ScheduleH = Mid(sRow("mf1").ToString, 140, 1)
                    Setting.Narco = Mid(sRow("mf1").ToString, 141, 1)
                    Setting.AutoRemark = Mid(sRow("mf1").ToString, 142, 1)
                    Setting.RemarkOnItemName = Mid(sRow("mf1").ToString, 143, 1)
                    Setting.ScheduleHBilling = Mid(sRow("mf1").ToString, 144, 1)
                    Setting.ScheduleH1 = Mid(sRow("mf1").ToString, 145, 1)
                    Setting.BricksPageNo = Mid(sRow("mf1").ToString, 146, 1)
                    Setting.BalancingMethod = Mid(sRow("mf1").ToString, 147, 1)
                    Setting.SmsSignature = Trim(sRow("smsSign").ToString)
                    Setting.ExciseInReceive = Mid(sRow("mf1").ToString, 148, 1)
                    Setting.ItemInHindi = Mid(sRow("mf1").ToString, 149, 1)
                    Setting.BarcodeAtuoGenerate = Mid(sRow("mf1").ToString, 150, 1)
                    ' Up to 99 characters of pwdKiler. Row 2 uses the same column for
                    ' GstApplyFromDate.
                    Setting.PwdKiler = Mid(sRow("pwdKiler").ToString, 1, 99)
                    Setting.VoucherPrint = Mid(sRow("mf1").ToString, 151, 1)
                    Setting.LossIndication = Mid(sRow("mf1").ToString, 152, 1)
                    Setting.PartyAddOutinBill = Mid(sRow("mf1").ToString, 153, 1)
                    Setting.EntryNoinBill = Mid(sRow("mf1").ToString, 154, 1)
                    Setting.VoucherBlockDay = Mid(sRow("mf1").ToString, 155, 1)
                    Setting.TestReportItemWise = Mid(sRow("mf1").ToString, 156, 1)
                    Setting.ItemCodeDuplicate = Mid(sRow("mf1").ToString, 157, 1)
                    Setting.StockNegativeIndicate = Mid(sRow("mf1").ToString, 158, 1)
                    Setting.AutoPartyAnalysis = Mid(sRow("mf1").ToString, 159, 1)
                    Setting.LineInTransaction = Mid(sRow("mf1").ToString, 160, 1)
                    Setting.AskChlNo = Mid(sRow("mf1").ToString, 161, 1)
                    Setting.AskCashInBill = Mid(sRow("mf1").ToString, 162, 1)
                    Setting.HeadSph = Mid(sRow("hedsph").ToString, 1, 10)
                    Setting.HeadCyl = Mid(sRow("hedcyl").ToString, 1, 10)
                    Setting.HeadAxis = Mid(sRow("hedaxis").ToString, 1, 10)
                    Setting.HeadAddd = Mid(sRow("hedaddd").ToString, 1, 10)
                    Setting.PayrolCalc = Mid(sRow("mf1").ToString, 163, 1)
                    Setting.ItemCodeAutoGenerate = Mid(sRow("mf1").ToString, 164, 1)
                    Setting.ServerItemBalance = Mid(sRow("mf1").ToString, 165, 1)
                    Setting.ServerLedgerBalance = Mid(sRow("mf1").ToString, 166, 1)
                    Setting.AskAdmissionFormatPrint = Mid(sRow("mf1").ToString, 167, 1)
                    Setting.SmsSchoolAdmission = Mid(sRow("mf1").ToString, 168, 1)
                    Setting.SmsReceipt = Mid(sRow("mf1").ToString, 169, 1)
                    Setting.SmsPayment = Mid(sRow("mf1").ToString, 170, 1)
                    Setting.SalInExAccount = Mid(sRow("mf1").ToString, 171, 1)
                    Setting.PurInExAccount = Mid(sRow("mf1").ToString, 172, 1)
                    Setting.SmsCrmEntry = Mid(sRow("mf1").ToString, 173, 1)
                    ' Ten characters, 174–183, so the next flag is at 184.
                    Setting.DateFormat = Mid(sRow("mf1").ToString, 174, 10)
                    Setting.AskRateABC = Mid(sRow("mf1").ToString, 184, 1)
                    Setting.AskExtraItemDetail = Mid(sRow("mf1").ToString, 185, 1)
                    Setting.OpticalPowerMatrix = Mid(sRow("mf1").ToString, 186, 1)
                    ' A blank or null font column falls back to Courier New. The & String.Empty
                    ' turns a null into empty text first, so the length test works.
                    Setting.FontLedger = sRow("lFont") & String.Empty
                    If Setting.FontLedger.Length = 0 Then
                        Setting.FontLedger = "Courier New"
                    End If
                    Setting.FontItem = sRow("iFont") & String.Empty
                    If Setting.FontItem.Length = 0 Then
                        Setting.FontItem = "Courier New"
                    End If
                    Setting.SchoolOutStanding = Mid(sRow("mf1").ToString, 187, 1)
                    ' Account series flags occupy 188–197 in the order Rec, Pay, Jour, Cont, Debt,
                    ' Cred, Sale, Purc, Tds and Int.
                    Setting.AccSereis_Rec = Mid(sRow("mf1").ToString, 188, 1)
                    Setting.AccSereis_Pay = Mid(sRow("mf1").ToString, 189, 1)
                    Setting.AccSereis_Jour = Mid(sRow("mf1").ToString, 190, 1)
                    Setting.AccSereis_Cont = Mid(sRow("mf1").ToString, 191, 1)
                    Setting.AccSereis_Debt = Mid(sRow("mf1").ToString, 192, 1)
                    Setting.AccSereis_Cred = Mid(sRow("mf1").ToString, 193, 1)
                    Setting.AccSereis_Sale = Mid(sRow("mf1").ToString, 194, 1)
                    Setting.AccSereis_Purc = Mid(sRow("mf1").ToString, 195, 1)
                    Setting.AccSereis_Tds = Mid(sRow("mf1").ToString, 196, 1)
                    Setting.AccSereis_Int = Mid(sRow("mf1").ToString, 197, 1)
                    Setting.Series_Job = Mid(sRow("mf1").ToString, 198, 1)
                    Setting.JobImportReq = Mid(sRow("mf1").ToString, 199, 1)
                    Setting.JobExportReq = Mid(sRow("mf1").ToString, 200, 1)
                    Setting.ItemRepeatIndication = Mid(sRow("mf1").ToString, 201, 1)
                    Setting.AskJobFormat = Mid(sRow("mf1").ToString, 202, 1)
                    Setting.MemberDirectoryReq = Mid(sRow("mf1").ToString, 203, 1)
                    Setting.StockMinimumIndicate = Mid(sRow("mf1").ToString, 204, 1)
                    Setting.StockMaximumIndicate = Mid(sRow("mf1").ToString, 205, 1)
                    Setting.BatchSelectionAllOne = Mid(sRow("mf1").ToString, 206, 1)
                    Setting.MaintainStockItems = Mid(sRow("mf1").ToString, 207, 1)
                    Setting.SmsResponceMessage = Mid(sRow("mf1").ToString, 208, 1)
                    Setting.AskExtraItemDetailAt = Mid(sRow("mf1").ToString, 209, 1)
                    Setting.AskExtraItemDetailCopyBarcode = Mid(sRow("mf1").ToString, 210, 1)
                    Setting.AutoSelectBatch = Mid(sRow("mf1").ToString, 211, 1)
                    ' Transaction grid widths are read raw from their own columns, with no null
                    ' guard or Val, unlike taxW and packingW further down.
                    Setting.WidthCodeInTransaction = sRow("codeW")
                    Setting.WidthBatchInTransaction = sRow("batchW")
                    Setting.WidthQty1InTransaction = sRow("qtyW1")
                    Setting.WidthQtyInTransaction = sRow("qtyW")
                    Setting.WidthQtyFInTransaction = sRow("qtyFW")
                    Setting.WidthRateInTransaction = sRow("rateW")
                    Setting.WidthAmountInTransaction = sRow("amtW")
                    Setting.LedgerCodeInSingleEntry = Mid(sRow("mf1").ToString, 212, 1)
                    Setting.WaitOnDateInSingleEntry = Mid(sRow("mf1").ToString, 213, 1)
                    Setting.CrDiscountInSingleEntry = Mid(sRow("mf1").ToString, 214, 1)
                    Setting.DrDiscountInSingleEntry = Mid(sRow("mf1").ToString, 215, 1)
                    Setting.WidthDebit = sRow("debitW")
                    Setting.WidthCredit = sRow("creditW")
                    Setting.CrDrAskInSingleEntry = Mid(sRow("mf1").ToString, 216, 1)
                    Setting.RemarkInSingleEntry = Mid(sRow("mf1").ToString, 217, 1)
                    Setting.SalManInSingleEntry = Mid(sRow("mf1").ToString, 218, 1)
                    Setting.OptMatrixDeleteAndInsert = Mid(sRow("mf1").ToString, 219, 1)
                    Setting.BatchSyncsToServer = Mid(sRow("mf1").ToString, 220, 1)
                    Setting.SchoolAcGroup = Mid(sRow("mf1").ToString, 221, 1)
                    Setting.SchoolLikeCollege = Mid(sRow("mf1").ToString, 222, 1)
                    Setting.VoucherNoOnEntryNo = Mid(sRow("mf1").ToString, 223, 1)
                    Setting.DecimalSales = Mid(sRow("mf1").ToString, 224, 1)
                    Setting.DecimalPurchase = Mid(sRow("mf1").ToString, 225, 1)
                    Setting.DecimalIssues = Mid(sRow("mf1").ToString, 226, 1)
                    Setting.DecimalReceives = Mid(sRow("mf1").ToString, 227, 1)
                    Setting.DuplicateInSingleEntry = Mid(sRow("mf1").ToString, 228, 1)
                    Setting.LedgerCodeInLedger = Mid(sRow("mf1").ToString, 229, 1)
                    Setting.GroupOfAccounts = Mid(sRow("mf1").ToString, 230, 1)
                    Setting.GroupOfAccountsWiseChallan = Mid(sRow("mf1").ToString, 231, 1)
                    Setting.OrderNoInJobCard = Mid(sRow("mf1").ToString, 232, 1)
                    Setting.SalManHeading = Mid(sRow("sman").ToString, 1, 10)
                    Setting.ExciseOnMrpOrRate = Mid(sRow("mf1").ToString, 233, 1)
                    Setting.ExciseBeforeAfterVat = Mid(sRow("mf1").ToString, 234, 1)
                    Setting.AutoDiffBillorChallan = Mid(sRow("mf1").ToString, 235, 1)
                    ' mf1 ends at position 236 here, so a new mf1 flag needs a position above
                    ' that.
                    Setting.AutoDiffrentBillPrint = Mid(sRow("mf1").ToString, 236, 1)
                    ' mf8 is the second packed flag string, read from position 1 up to 229. Its
                    ' multi-character fields are 51–52, 72–73, 89–91, 94–95 and 96–97.
                    Setting.BillEntryDateAutoManual = Mid(sRow("mf8").ToString, 1, 1)
                    Setting.PurchaseOrderGodwonWise = Mid(sRow("mf8").ToString, 2, 1)
                    Setting.WidthTransactionForm = sRow("tranW")
                    Setting.StockReceiveDate = Mid(sRow("mf8").ToString, 3, 1)
                    Setting.AreaWiseRestaurentBilling = Mid(sRow("mf8").ToString, 4, 1)
                    Setting.ConversionFromBatch = Mid(sRow("mf8").ToString, 5, 1)
                    Setting.BarcodeReadasDLL = Mid(sRow("mf8").ToString, 6, 1)
                    Setting.NegativeCashAllowed = Mid(sRow("mf8").ToString, 7, 1)

                    Setting.VoucherGreater20Allowed = Mid(sRow("mf8").ToString, 8, 1)
                    Setting.AskItemWiseBatch = Mid(sRow("mf8").ToString, 9, 1)
                    Setting.AccVchAskReceipt = Mid(sRow("mf8").ToString, 10, 1)
                    Setting.AccVchAskPayment = Mid(sRow("mf8").ToString, 11, 1)
                    Setting.AccVchAskJournal = Mid(sRow("mf8").ToString, 12, 1)
                    Setting.StoreItemWise_AutoSelection = Mid(sRow("mf8").ToString, 13, 1)
                    Setting.StoreItemWise_OtherAccount = Mid(sRow("mf8").ToString, 14, 1)
                    Setting.StoreItemWise_StoreCode = Mid(sRow("mf8").ToString, 15, 1)
                    Setting.ImageCategarytoServer = Mid(sRow("mf8").ToString, 16, 1)
                    Setting.SmsEngine = Mid(sRow("mf8").ToString, 17, 1)
                    Setting.KitchenDisplayNameHindi = Mid(sRow("mf8").ToString, 18, 1)
                    Setting.FreezeAmount = Mid(sRow("mf8").ToString, 19, 1)
                    Setting.RoundOffSalesIssue = Mid(sRow("mf8").ToString, 20, 1)
                    Setting.RoundOffPurchRec = Mid(sRow("mf8").ToString, 21, 1)
                    ' The first 20 characters of numAlpha.
                    Setting.NumtoAlpha = Mid(sRow("numAlpha").ToString, 1, 20)

                    Setting.PayrollRequiredHighLevel = Mid(sRow("mf8").ToString, 22, 1)
                    Setting.ExtraQtySplitIfRateOnQtyBases = Mid(sRow("mf8").ToString, 23, 1)
                    Setting.FreeQtyValueInVolumeDiscount = Mid(sRow("mf8").ToString, 24, 1)

                    Setting.OtherAddLess1Per = Mid(sRow("mf8").ToString, 25, 1)
                    Setting.OtherAddLess2Per = Mid(sRow("mf8").ToString, 26, 1)
                    Setting.OtherAddLess3Per = Mid(sRow("mf8").ToString, 27, 1)
                    Setting.OtherAddLess1PerBeforeAfter = Mid(sRow("mf8").ToString, 28, 1)
                    Setting.OtherAddLess2PerBeforeAfter = Mid(sRow("mf8").ToString, 29, 1)
                    Setting.OtherAddLess3PerBeforeAfter = Mid(sRow("mf8").ToString, 30, 1)

                    Setting.AutoImportAutomation = Mid(sRow("mf8").ToString, 31, 1)
                    Setting.ProductKeyGenerate = Mid(sRow("mf8").ToString, 32, 1)
                    Setting.MobileNoChangeNotAllowd = Mid(sRow("mf8").ToString, 33, 1)
                    Setting.OnEnterKeyInBillGoToSave = Mid(sRow("mf8").ToString, 34, 1)
                    Setting.CustomerDetailInReceive = Mid(sRow("mf8").ToString, 35, 1)

                    Setting.DuplicateIMEIallow = Mid(sRow("mf8").ToString, 36, 1)
                    Setting.SearchPaternItem = Mid(sRow("mf8").ToString, 37, 1)
                    Setting.SearchPaternLedger = Mid(sRow("mf8").ToString, 38, 1)

                    Setting.ExciseRound = Mid(sRow("mf8").ToString, 39, 1)

                    Setting.PurFullTaxRate = Mid(sRow("mf8").ToString, 40, 1)
                    Setting.SaleMarginOn = Mid(sRow("mf8").ToString, 41, 1)
                    Setting.PrintPurchase = Mid(sRow("mf8").ToString, 42, 1)
                    Setting.RateChangeSaveFocus = Mid(sRow("mf8").ToString, 43, 1)
                    Setting.TransactionExtraDetailAsk = Mid(sRow("mf8").ToString, 44, 1)
                    ' The currency symbol is a single mf8 character, while the currency names
                    ' below come from their own columns, up to 20 characters each. CurrencyName is
                    ' tested after the loop when the patterns are built.
                    Setting.CurrencySymbol = Mid(sRow("mf8").ToString, 45, 1)
                    Setting.CurrencyName = Mid(sRow("currencyN").ToString, 1, 20)
                    Setting.CurrencySubName = Mid(sRow("currencySn").ToString, 1, 20)
                    Setting.CurrencyPreFix = Mid(sRow("currencyPf").ToString, 1, 20)

                    Setting.SerialColumn = Mid(sRow("mf8").ToString, 46, 1)
                    Setting.OtherIssueInAccounts = Mid(sRow("mf8").ToString, 47, 1)
                    Setting.OtherReceiveInAccounts = Mid(sRow("mf8").ToString, 48, 1)
                    Setting.OtherCashVoucher = Mid(sRow("mf8").ToString, 49, 1)
                    Setting.FindSamePowerRequired = Mid(sRow("mf8").ToString, 50, 1)

                    ' Two characters, 51–52; the sound flag follows at 53.
                    Setting.FindSamePowerWithinDays = Mid(sRow("mf8").ToString, 51, 2)
                    Setting.FindSamePowerPlaySound = Mid(sRow("mf8").ToString, 53, 1)

                    Setting.BarcodeDuplicateInItem = Mid(sRow("mf8").ToString, 54, 1)
                    Setting.EcessOnGross = Mid(sRow("mf8").ToString, 55, 1)
                    Setting.HEcessOnGross = Mid(sRow("mf8").ToString, 56, 1)
                    Setting.BagWeightInTransaction = Mid(sRow("mf8").ToString, 57, 1)
                    Setting.SalesManInLoop = Mid(sRow("mf8").ToString, 58, 1)
                    Setting.MarginColumnInReceive = Mid(sRow("mf8").ToString, 59, 1)
                    Setting.MarginColumnFormula = Mid(sRow("mf8").ToString, 60, 1)
                    Setting.StatusforPurchase = Mid(sRow("mf8").ToString, 61, 1)
                    Setting.ExciseInclusiveExclusive = Mid(sRow("mf8").ToString, 62, 1)
                    Setting.SaleBillPrint2Time = Mid(sRow("mf8").ToString, 63, 1)
                    Setting.SaleChallanPrint2Time = Mid(sRow("mf8").ToString, 64, 1)
                    Setting.KitchenDisplayFor = Mid(sRow("mf8").ToString, 65, 1)
                    Setting.ChallanWithoutRate = Mid(sRow("mf8").ToString, 66, 1)
                    Setting.OutstandingVaribale = Mid(sRow("mf8").ToString, 67, 1)
                    Setting.QtyInLedger = Mid(sRow("mf8").ToString, 68, 1)
                    Setting.QtyInVoucherEntry = Mid(sRow("mf8").ToString, 69, 1)
                    Setting.MachineReading = Mid(sRow("mf8").ToString, 70, 1)
                    Setting.AutoSynctoServer = Mid(sRow("mf8").ToString, 71, 1)
                    ' Two characters, 72–73.
                    Setting.AutoSynctoServerInTime = Mid(sRow("mf8").ToString, 72, 2)
                    Setting.DailySalesSMS = Mid(sRow("mf8").ToString, 74, 1)
                    Setting.DailySalesSMStime = Mid(sRow("mf8").ToString, 75, 1)
                    Setting.TransactionInLoop = Mid(sRow("mf8").ToString, 76, 1)
                    Setting.FormatFromSeriesSALE = Mid(sRow("mf8").ToString, 77, 1)
                    Setting.InvoiceNoBases = Mid(sRow("mf8").ToString, 78, 1)
                    Setting.ProfitDontCalCostZero = Mid(sRow("mf8").ToString, 79, 1)
                    Setting.TokenBases = Mid(sRow("mf8").ToString, 80, 1)
                    Setting.CustomerInRetail = Mid(sRow("mf8").ToString, 81, 1)
                    Setting.SmsInPUC = Mid(sRow("mf8").ToString, 82, 1)
                    Setting.SubjectInAdmission = Mid(sRow("mf8").ToString, 83, 1)
                    Setting.WidthNumberModifyTran = sRow("mtranVcnW")
                    Setting.PrintSales = Mid(sRow("mf8").ToString, 84, 1)
                    Setting.RateZeroInTransaction = Mid(sRow("mf8").ToString, 85, 1)
                    Setting.SmsforReadyOrder = Mid(sRow("mf8").ToString, 86, 1)
                    Setting.SmsforDeleveryOrder = Mid(sRow("mf8").ToString, 87, 1)
                    Setting.MultiFirmBilling = Mid(sRow("mf8").ToString, 88, 1)
                    ' Three characters, 89–91, so the next flag is at 92.
                    Setting.MultiFirmBillingCode = Mid(sRow("mf8").ToString, 89, 3)
                    Setting.MultiUnitBillingIn_Purchase = Mid(sRow("mf8").ToString, 92, 1)
                    Setting.IpdDirectOrFromOpd = Mid(sRow("mf8").ToString, 93, 1)
                    ' Two characters each: OpdAmount is 94–95 and IpdAmount is 96–97.
                    Setting.OpdAmount = Mid(sRow("mf8").ToString, 94, 2)
                    Setting.IpdAmount = Mid(sRow("mf8").ToString, 96, 2)

                    Setting.OpdDirectSave = Mid(sRow("mf8").ToString, 98, 1)
                    Setting.ShowStockInSecondUnitIfConv = Mid(sRow("mf8").ToString, 99, 1)
                    Setting.TaxColumnInSales = Mid(sRow("mf8").ToString, 100, 1)
                    Setting.TaxColumnInPurchase = Mid(sRow("mf8").ToString, 101, 1)
                    Setting.PackingColumnInSales = Mid(sRow("mf8").ToString, 102, 1)
                    Setting.PackingColumnInPurchase = Mid(sRow("mf8").ToString, 103, 1)
                    ' These two widths go through Val with & String.Empty, so a null or blank
                    ' column becomes 0 instead of reaching the property as DBNull.
                    Setting.WidthTaxInTransaction = Val(sRow("taxW") & String.Empty)
                    Setting.WidthPackingInTransaction = Val(sRow("packingW") & String.Empty)
                    Setting.DecimalDiscountSales = Mid(sRow("mf8").ToString, 104, 1)
                    Setting.DecimalDiscountPurchase = Mid(sRow("mf8").ToString, 105, 1)
                    Setting.ImportSaleAmul_ImportKeySale = Mid(sRow("mf8").ToString, 106, 1)
                    Setting.SaleReturnToPurchaseRate = Mid(sRow("mf8").ToString, 107, 1)
                    Setting.ItemRemarkInLedger = Mid(sRow("mf8").ToString, 108, 1)
                    Setting.CRMasConsignee = Mid(sRow("mf8").ToString, 109, 1)
                    Setting.LinesInLedgerForm = Mid(sRow("mf8").ToString, 110, 1)
                    Setting.LinesInItemForm = Mid(sRow("mf8").ToString, 111, 1)
                    Setting.SeprateGroupCodeAsPrinterPort = Mid(sRow("mf8").ToString, 112, 1)
                    Setting.MultiAdjustmentCashReceived = Mid(sRow("mf8").ToString, 113, 1)
                    Setting.SaveRatesGroupWise = Mid(sRow("mf8").ToString, 114, 1)
                    Setting.OtherIssueNotInLogBook = Mid(sRow("mf8").ToString, 115, 1)
                    Setting.ItemDiscount1AsInclusive = Mid(sRow("mf8").ToString, 116, 1)
                    Setting.ItemDiscount2AsInclusive = Mid(sRow("mf8").ToString, 117, 1)
                    Setting.ChangeSaleRateAtTheTimeOfPurchase = Mid(sRow("mf8").ToString, 118, 1)
                    Setting.ChangeSaleRateOnBases_WhichRate = Mid(sRow("mf8").ToString, 119, 1)
                    Setting.LedgerBalanceInLedgerWindow = Mid(sRow("mf8").ToString, 120, 1)
                    Setting.ChangeSaleRateOpenBatchWindow = Mid(sRow("mf8").ToString, 121, 1)
                    Setting.MarginColumnInSales = Mid(sRow("mf8").ToString, 122, 1)
                    Setting.GstMigration = Mid(sRow("mf8").ToString, 123, 1)
                    Setting.GstApply = Mid(sRow("mf8").ToString, 124, 1)
                    Setting.GstWithoutHSN = Mid(sRow("mf8").ToString, 125, 1)
                    Setting.ShowTypeInGST = Mid(sRow("mf8").ToString, 126, 1)
                    Setting.ExciseItemWise = Mid(sRow("mf8").ToString, 127, 1)
                    Setting.ExtraChargeTax = Mid(sRow("mf8").ToString, 128, 1)
                    Setting.ExtraChargeTaxSeperateAccount = Mid(sRow("mf8").ToString, 129, 1)
                    Setting.PointCalculationRequired = Mid(sRow("mf8").ToString, 130, 1)
                    Setting.ImportSalesImportRate = Mid(sRow("mf8").ToString, 131, 1)
                    Setting.StatusfromSeries = Mid(sRow("mf8").ToString, 132, 1)
                    Setting.GSTcompositionSystem = Mid(sRow("mf8").ToString, 133, 1)
                    Setting.LotOnNumberDateBasis = Mid(sRow("mf8").ToString, 134, 1)
                    Setting.LotListAsPerPartyCode = Mid(sRow("mf8").ToString, 135, 1)
                    Setting.MultiQuantityOnConversionBase = Mid(sRow("mf8").ToString, 136, 1)
                    Setting.ItemsDiscontinueInStockStatus = Mid(sRow("mf8").ToString, 137, 1)
                    Setting.EmailAutoSendInvoice = Mid(sRow("mf8").ToString, 138, 1)
                    Setting.KillDataTransferToHO = Mid(sRow("mf8").ToString, 139, 1)
                    Setting.PurchaseAndCostFromBills = Mid(sRow("mf8").ToString, 140, 1)
                    Setting.ItemLedgerInGroupedFormat = Mid(sRow("mf8").ToString, 141, 1)
                    Setting.JobRateOnPowerBase = Mid(sRow("mf8").ToString, 142, 1)
                    Setting.JobBlankBaseRequired = Mid(sRow("mf8").ToString, 143, 1)
                    Setting.JobIndexRequired = Mid(sRow("mf8").ToString, 144, 1)
                    Setting.ItemWiseExpensesAsk = Mid(sRow("mf8").ToString, 145, 1)
                    Setting.ItemWiseExpensesAskType = Mid(sRow("mf8").ToString, 146, 1)
                    Setting.PetrolPumpSlipNoInLedger = Mid(sRow("mf8").ToString, 147, 1)
                    Setting.PetrolPumpKMInLedger = Mid(sRow("mf8").ToString, 148, 1)
                    Setting.SizeStockMRPwise = Mid(sRow("mf8").ToString, 149, 1)
                    Setting.ShowMRPwithItemInTransaction = Mid(sRow("mf8").ToString, 150, 1)

                    Setting.OutstandigNewRef = Mid(sRow("mf8").ToString, 151, 1)
                    Setting.SmsUnicode = Mid(sRow("mf8").ToString, 152, 1)
                    Setting.FCMNotificationToCustomer = Mid(sRow("mf8").ToString, 153, 1)
                    Setting.FCMNotificationToOwner = Mid(sRow("mf8").ToString, 154, 1)
                    Setting.PackingFromBatch = Mid(sRow("mf8").ToString, 155, 1)
                    Setting.OrderNoInOutstanding = Mid(sRow("mf8").ToString, 156, 1)
                    Setting.TaxOnMargin = Mid(sRow("mf8").ToString, 157, 1)
                    Setting.BarcodeSecond = Mid(sRow("mf8").ToString, 158, 1)
                    Setting.WeldaLioDiscountType = Mid(sRow("mf8").ToString, 159, 1)
                    Setting.VatWithGST = Mid(sRow("mf8").ToString, 160, 1)
                    Setting.RetailBillingChallanWaitSalesMan = Mid(sRow("mf8").ToString, 161, 1)
                    Setting.RetailBillingChallanWaitCustomer = Mid(sRow("mf8").ToString, 162, 1)
                    Setting.RetailBillingBillWaitSalesMan = Mid(sRow("mf8").ToString, 163, 1)
                    Setting.RetailBillingBillWaitCustomer = Mid(sRow("mf8").ToString, 164, 1)
                    Setting.CustomerAskOnSavingBill = Mid(sRow("mf8").ToString, 165, 1)
                    Setting.WhatsAppCompanyInfo = Mid(sRow("mf8").ToString, 166, 1)
                    Setting.LessBillSystemRequired = Mid(sRow("mf8").ToString, 167, 1)
                    Setting.SalManInJob = Mid(sRow("mf8").ToString, 168, 1)
                    Setting.AutoImportAndSaveOnServerAccounts = Mid(sRow("mf8").ToString, 169, 1)
                    Setting.AutoGenerateDifferentBillsQtyWise = Mid(sRow("mf8").ToString, 170, 1)
                    Setting.AutoImportAndSaveOnServerInventory = Mid(sRow("mf8").ToString, 171, 1)
                    Setting.CustomerMobileInPOSBilling = Mid(sRow("mf8").ToString, 172, 1)
                    Setting.EyeWithPowerInBillingOptical = Mid(sRow("mf8").ToString, 173, 1)
                    Setting.SendSmsAutoResaving = Mid(sRow("mf8").ToString, 174, 1)
                    Setting.CustomerNameMobileShowInAppSales = Mid(sRow("mf8").ToString, 175, 1)
                    Setting.GSTcompositionPurchase = Mid(sRow("mf8").ToString, 176, 1)
                    Setting.ExportSalesZalleTec = Mid(sRow("mf8").ToString, 177, 1)
                    Setting.ItemDiscountShowInPOS = Mid(sRow("mf8").ToString, 178, 1)
                    Setting.ShoeDistributorsWorking = Mid(sRow("mf8").ToString, 179, 1)
                    Setting.OtherAddLess1Negative = Mid(sRow("mf8").ToString, 180, 1)
                    Setting.OtherAddLess2Negative = Mid(sRow("mf8").ToString, 181, 1)
                    Setting.OtherAddLess3Negative = Mid(sRow("mf8").ToString, 182, 1)
                    Setting.SizeFromSizeMaster = Mid(sRow("mf8").ToString, 183, 1)
                    Setting.ColorFromColorMaster = Mid(sRow("mf8").ToString, 184, 1)
                    Setting.BestBeforeDayMonthItemWise = Mid(sRow("mf8").ToString, 185, 1)
                    Setting.BestBeforeDayMonth = Mid(sRow("mf8").ToString, 186, 1)
                    Setting.ExpiryInDateFormat = Mid(sRow("mf8").ToString, 187, 1)
                    Setting.MfdInDateFormat = Mid(sRow("mf8").ToString, 188, 1)
                    Setting.BatchIsBlankNotAllowed = Mid(sRow("mf8").ToString, 189, 1)
                    Setting.DontImportRateTax = Mid(sRow("mf8").ToString, 190, 1)
                    Setting.AutoGenerateRatesForBatch = Mid(sRow("mf8").ToString, 191, 1)
                    Setting.SendSmsUsingWhatsApp = Mid(sRow("mf8").ToString, 192, 1)
                    Setting.WhatsAppUsingWebOrDesktop = Mid(sRow("mf8").ToString, 193, 1)
                    Setting.Tcs50LACKS = Mid(sRow("mf8").ToString, 194, 1)
                    Setting.GroupBeforeItemListInJob = Mid(sRow("mf8").ToString, 195, 1)
                    Setting.SuppManufInJob = Mid(sRow("mf8").ToString, 196, 1)
                    Setting.DriverMobileInSale = Mid(sRow("mf8").ToString, 197, 1)
                    Setting.PageUpKeyToDateBillto = Mid(sRow("mf8").ToString, 198, 1)
                    Setting.EInvoiceRequired = Mid(sRow("mf8").ToString, 199, 1)
                    Setting.CreateLedgerInCommonDatabase = Mid(sRow("mf8").ToString, 200, 1)
                    Setting.CarryLedgerBalances = Mid(sRow("mf8").ToString, 201, 1)
                    Setting.CarryItemBalances = Mid(sRow("mf8").ToString, 202, 1)
                    Setting.UploadSalesToWovvTech = Mid(sRow("mf8").ToString, 203, 1)
                    Setting.WineStoreDutiesCalculationInPurchase = Mid(sRow("mf8").ToString, 204, 1)
                    Setting.WhatsAppUsing3PartyApp = Mid(sRow("mf8").ToString, 205, 1)
                    Setting.AutoGst12To5forLess1000 = Mid(sRow("mf8").ToString, 206, 1)
                    Setting.WhatsAppToBillToShippedToAuto = Mid(sRow("mf8").ToString, 207, 1)
                    Setting.WhatsAppWithMessage = Mid(sRow("mf8").ToString, 208, 1)
                    Setting.WhatsAppWithMessageOfBill = Mid(sRow("mf8").ToString, 209, 1)
                    Setting.DecimalGSTper = Mid(sRow("mf8").ToString, 210, 1)
                    Setting.TaxOnFreeQty = Mid(sRow("mf8").ToString, 211, 1)
                    Setting.MinimumOrderFromMasterOrBatch = Mid(sRow("mf8").ToString, 212, 1)
                    Setting.NotificationToSalesMan = Mid(sRow("mf8").ToString, 213, 1)
                    Setting.NotificationOfKOT_to_Kitchen = Mid(sRow("mf8").ToString, 214, 1)
                    Setting.AdvanceFromJobDateorBillDate = Mid(sRow("mf8").ToString, 215, 1)
                    Setting.ReportAmountBeforeAfterTax = Mid(sRow("mf8").ToString, 216, 1)
                    Setting.OtpInCreditBill = Mid(sRow("mf8").ToString, 217, 1)
                    Setting.WISUploadImport = Mid(sRow("mf8").ToString, 218, 1)
                    Setting.WISImportPendingAllowed = Mid(sRow("mf8").ToString, 219, 1)
                    Setting.FixedBatchForWineStore = Mid(sRow("mf8").ToString, 220, 1)
                    Setting.WISUploadImport_ForSalesOrOtherIsse = Mid(sRow("mf8").ToString, 221, 1)
                    Setting.SalesManLedgerOnApp = Mid(sRow("mf8").ToString, 222, 1)
                    Setting.OrderNotification = Mid(sRow("mf8").ToString, 223, 1)
                    Setting.MetreReadingDailyOrShifts = Mid(sRow("mf8").ToString, 224, 1)
                    Setting.BranchAccountsInOthers = Mid(sRow("mf8").ToString, 225, 1)
                    Setting.CustomerMobileFirst = Mid(sRow("mf8").ToString, 226, 1)
                    Setting.TaxColumnInPOSBilling = Mid(sRow("mf8").ToString, 227, 1)
                    Setting.TokenCashBillPOSBilling = Mid(sRow("mf8").ToString, 228, 1)
                    ' Last mf8 position read; a new mf8 flag needs position 230 or later.
                    Setting.PurchaseCostWithGST = Mid(sRow("mf8").ToString, 229, 1)
                ElseIf sRow("srno") = 2 Then
                    ' Row 2 gives columns other meanings. pwdkiler holds the first ten characters
                    ' of GstApplyFromDate, mf6 and mf7 hold the point values, misc17 and misc18
                    ' hold PrintToPDF and FreezeSalesPurchase, tranW holds the item limit and
                    ' footi1 the shop code.
                    Setting.GstApplyFromDate = Mid(sRow("pwdkiler").ToString, 1, 10)
                    ' Val turns a null or non-numeric column into 0.
                    Setting.PointCalculateOnAmount = Val(sRow("mf6") & String.Empty)
                    Setting.PointToAmountRate = Val(sRow("mf7") & String.Empty)
                    Setting.PrintToPDF = Trim(sRow("misc17") & String.Empty)
                    Setting.FreezeSalesPurchase = Trim(sRow("misc18") & String.Empty)
                    ' A freeze date is stored only when the text parses as a date. Otherwise the
                    ' date property gets DateTime.MinValue, so it always holds a value.
                    If IsDate(Setting.FreezeSalesPurchase) Then
                        Setting.FreezeSalesPurchaseDate = Convert.ToDateTime(Setting.FreezeSalesPurchase)
                    Else
                        Setting.FreezeSalesPurchaseDate = DateTime.MinValue
                    End If
                    ' A positive tranW becomes the sales item limit, so "25" gives 25. Blank, zero
                    ' or negative text falls back to 999.
                    If Val(sRow("tranW") & String.Empty) > 0 Then
                        Setting.HowManyItemsInSales = Val(sRow("tranW") & String.Empty)
                    Else
                        Setting.HowManyItemsInSales = "999"
                    End If
                    Setting.ShopCode = Trim(sRow("footi1") & String.Empty)

                End If
            Next
            ' Both branches build the same two patterns, so the currency name does not change
            ' them. The number of zeros comes from Setting.Deci: "2" gives
            ' "##,##,##,##,##,##0.00", and the rounded pattern never has decimals. A Deci that
            ' cannot be turned into a count ends in the empty Catch and leaves the previous
            ' patterns in place.
            If UCase(Setting.CurrencyName) = "RUPEES" Then
                currencyFormat = "##,##,##,##,##,##0." & New String(CChar("0"), Setting.Deci)
                currencyFormatRounded = "##,##,##,##,##,##0"
            Else
                currencyFormat = "##,##,##,##,##,##0." & New String(CChar("0"), Setting.Deci)
                currencyFormatRounded = "##,##,##,##,##,##0"
            End If

        Catch ex As Exception
        End Try
        ' The connection is closed and load_TreeView_Setups runs even after a decode failure,
        ' since both come after the Try.
        conn.Close()
        load_TreeView_Setups()
    End Sub
    ''' <summary>
    ''' Loads one print format's layout from the in-memory table dtMdoc into the ftp_ fields. With
    ''' sn above 0, the DEFAULT row of that number first chooses the format and overwrites ftype and
    ''' fname for the caller, along with formatHead, FormatName and formatTyp. The format's SETTING
    ''' rows, sorted by sno, are then read by position. Its other rows are scanned for field codes
    ''' that switch on the "Y" print flags.
    ''' </summary>
    Public Sub load_fromat_Setups(ByRef ftype As String, ByRef fname As String, Optional sn As Integer = 0)
        Dim where As String = String.Empty
        Try

            Dim F_dt As DataTable
            Dim i As Integer

            If sn > 0 Then
                ' sn is inserted unquoted, as a number. If several DEFAULT rows share it, the last
                ' one found supplies the values.
                where = "frmtype='DEFAULT' and sno = " & sn & " "
                Dim foundRow_m = dtMdoc.Select(where)
                For Each sRow As DataRow In foundRow_m
                    ftype = sRow("misc2")
                    fname = sRow("frmname")
                    formatHead = sRow("frmhead")
                    FormatName = fname
                    formatTyp = ftype
                Next
            End If

            ' Single quotes in the type and name are doubled so the values stay inside their
            ' quoted literals in the DataTable filter; a name Shop's A4 becomes 'Shop''s A4'.
            where = "frmtype = '" & Replace(Trim(ftype), "'", "''") & "' and frmname = '" & Replace(Trim(fname), "'", "''") & "' and frmhead = 'SETTING'"
            F_dt = New DataTable
            ' Clone copies dtMdoc's columns but no rows. The matching rows are then imported in
            ' sno order, so a row's index equals its rank by sno.
            F_dt = dtMdoc.Clone
            Dim foundRow = dtMdoc.Select(where, "sno")
            For Each sRow As DataRow In foundRow
                F_dt.ImportRow(sRow)
            Next

            ' Each SETTING row's misc value is taken by index. Index 0 fills ftp_headLine, 19
            ' ftp_PrinterPort, 84 the purchase credit-note heading, 85 the purchase debit-note
            ' heading and 89 ftp_PageSizeHEIGHT, 90 rows in all. A new setting must be added after
            ' the last one so earlier indexes keep their meaning.
            i = 0
            ' With fewer than 90 rows, Rows(i) throws at the first missing index and the empty
            ' Catch ends the read. The fields from that index on keep whatever the previously
            ' loaded format left in them.
            If F_dt.Rows.Count > 0 Then
                ' The first nine values are numeric and go through Val, so blank text gives 0.
                ' ftp_TopMargin is Int16, so a value above 32767 cannot be stored and throws.
                ftp_headLine = Val(F_dt.Rows(i)("misc").ToString) : i = i + 1
                ftp_itemLine = Val(F_dt.Rows(i)("misc").ToString) : i = i + 1
                ftp_footLine = Val(F_dt.Rows(i)("misc").ToString) : i = i + 1
                ftp_TotLine = Val(F_dt.Rows(i)("misc").ToString) : i = i + 1
                ftp_FWDLine = Val(F_dt.Rows(i)("misc").ToString) : i = i + 1
                ftp_PrintCopies = Val(F_dt.Rows(i)("misc").ToString) : i = i + 1
                ftp_PixelLine = Val(F_dt.Rows(i)("misc").ToString) : i = i + 1
                ftp_LeftMargin = Val(F_dt.Rows(i)("misc").ToString) : i = i + 1
                ftp_TopMargin = Val(F_dt.Rows(i)("misc").ToString) : i = i + 1
                ' From here on the text is kept as it is, without trimming.
                ftp_MergeOn = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CopyName1 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CopyName2 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CopyName3 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CopyName4 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SR_FromColumn = Val(F_dt.Rows(i)("misc").ToString) : i = i + 1
                ftp_SR_Head = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SRWS_Head = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_REPL_Head = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SpaceBtGrandTotal = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PrinterPort = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SpaceBtSundriesTotal = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_IndexOn = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_IndexHeadPrint = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_IndexHeadPrintColumn = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_IndexSubTotal = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_IndexSeperatePrint = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_DupliHoriCol = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_DupliHoriHead1 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_DupliHoriHead2 = F_dt.Rows(i)("misc").ToString : i = i + 1

                ftp_DupliVertRow = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_DupliVertHead1 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_DupliVertHead2 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_Dmp = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PageSize = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PageOrt = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_MergeOnBases = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_MergePrintBase = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_MergePrintPos = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_MergeHowMany = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RemarkPrintBase = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RemarkPrintPos = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CopyNameActuleBases = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RemarkAuto1 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RemarkAuto2 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RemarkAuto3 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RemarkAuto4 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RemarkAuto5 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RemarkAuto6 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RemarkAuto7 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RemarkAuto8 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CopyName5 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CopyName6 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CopyName7 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CopyName8 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CopyName9 = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_TaxHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RetailHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SaleInvoiceHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SaleChallanHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PurchaseInvoiceHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PurchaseChallanHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SaleRetrunInvoiceHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SaleRetrunChallanHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PurchaseReturnInvoiceHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PurchaseReturnChallanHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SaleWRInvoiceHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SaleWRChallanHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PurchaseWRInvoiceHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PurchaseWRChallanHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RIInvoiceHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RIChallanHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RRInvoiceHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_RRChallanHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_OtherIssueHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_OtherREceiveHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SaleOrderHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PurchaseOrderHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PageSizeToConverted = F_dt.Rows(i)("misc").ToString : i = i + 1

                ftp_HsnWiseSummary = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_HsnWiseSummaryDigit = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_ShowPrintableArea = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_DontPrint3DollarItemsAsNormal = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SaleDebitNoteHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_SaleCreditNoteHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PurchaseCreditNoteHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PurchaseDebitNoteHeading = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PrintLastReceipt = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_CharactersForProductName = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PageSizeWIDTH = F_dt.Rows(i)("misc").ToString : i = i + 1
                ftp_PageSizeHEIGHT = F_dt.Rows(i)("misc").ToString
            Else
                ' With no SETTING rows at all, nothing is assigned, so every ftp_ value from the
                ' previous format stays and only this message reports it.
                MsgBox("Format Not Found")
            End If
        Catch ex As Exception
        End Try
        ' A separate Try, so the flag scan runs even when the positional read failed. The flags
        ' are cleared first so each call reflects only the format just chosen.
        Try
            ftp_UnbilledAmountVariablePrint = String.Empty
            ftp_SubTotalSeprateTPEprint = String.Empty
            ftp_DiscountSeprateTPEprint = String.Empty
            ftp_ChallanNoItemWisePrint = String.Empty
            ftp_ChallanDtItemWisePrint = String.Empty
            ftp_ChallanNoDtItemWisePrint = String.Empty
            ftp_GodwonNameInPrint = String.Empty
            ftp_EntryByInPrint = String.Empty
            ftp_EntryEditByPrint = String.Empty
            ftp_VatMessagePrint = String.Empty
            ftp_DiscountMessagePrint = String.Empty
            ftp_VolumeDis1TotalPrint = String.Empty
            ftp_VolumeDis2TotalPrint = String.Empty
            ftp_VolumeDis12TotalPrint = String.Empty
            ftp_SalManNamePrint = String.Empty
            ftp_SalManMobilePrint = String.Empty
            ftp_SaleShortNamePrint = String.Empty
            ftp_SaleNamePrint = String.Empty
            ftp_LedgerBalancePrint = String.Empty
            ftp_LedgerBalanceDueBeforePrint = String.Empty
            ftp_AreaPrint = String.Empty
            ftp_RoutPrint = String.Empty

            ' Selects the same format's non-SETTING rows and leaves out those whose field starts
            ' with "**". SUBSTRING in a DataTable filter counts from 1, so SUBSTRING(field,1,2) is
            ' the first two characters.
            where = "frmtype = '" & Replace(Trim(ftype), "'", "''") & "' and frmname = '" & Replace(Trim(fname), "'", "''") & "' and frmhead<>'SETTING' and SUBSTRING(field,1,2)<>'**' "
            Dim foundRow_m = dtMdoc.Select(where, "sno")
            ' InStr looks for a code anywhere in the field text, and ElseIf stops at the first
            ' match, so each row sets at most one flag. Longer codes must be tested before the
            ' codes they contain: BH_CHALLANCD before BH_CHALLANC, and BH_SALMANMOB before
            ' BH_SALMAN. A field BH_SALMANMOB therefore sets only ftp_SalManMobilePrint.
            For Each sRow As DataRow In foundRow_m
                If InStr(sRow("field"), "BF_UNBILLEDT") > 0 Or InStr(sRow("field"), "BF_UNBILLEDR") > 0 Then
                    ftp_UnbilledAmountVariablePrint = "Y"
                ElseIf InStr(sRow("field"), "BF_SUBTAXABLE") > 0 Or InStr(sRow("field"), "BF_SUBEXEMPTED") > 0 Or InStr(sRow("field"), "BF_SUBTAXPAID") > 0 Then
                    ftp_SubTotalSeprateTPEprint = "Y"
                ElseIf InStr(sRow("field"), "BF_DISTAXPAID") > 0 Or InStr(sRow("field"), "BF_DISEXEMPTED") > 0 Or InStr(sRow("field"), "BF_DISTAXABLE") > 0 Then
                    ftp_DiscountSeprateTPEprint = "Y"
                ElseIf InStr(sRow("field"), "BH_CHALLANCD") > 0 Then
                    ftp_ChallanNoDtItemWisePrint = "Y"
                ElseIf InStr(sRow("field"), "BH_CHALLANC") > 0 Then
                    ftp_ChallanNoItemWisePrint = "Y"
                ElseIf InStr(sRow("field"), "BH_CHALLAND") > 0 Then
                    ftp_ChallanDtItemWisePrint = "Y"
                ElseIf InStr(sRow("field"), "BH_GODWON") > 0 Then
                    ftp_GodwonNameInPrint = "Y"
                ElseIf InStr(sRow("field"), "BH_ENTRYBYUSER") > 0 Then
                    ftp_EntryByInPrint = "Y"
                ElseIf InStr(sRow("field"), "BH_EDITBYUSER") > 0 Then
                    ftp_EntryEditByPrint = "Y"
                ElseIf InStr(sRow("field"), "BF_TAXMESSAGE") > 0 Then
                    ftp_VatMessagePrint = "Y"
                ElseIf InStr(sRow("field"), "BF_DISMESSAGE") > 0 Then
                    ftp_DiscountMessagePrint = "Y"
                ElseIf InStr(sRow("field"), "BF_VDISA1") > 0 Then
                    ftp_VolumeDis1TotalPrint = "Y"
                ElseIf InStr(sRow("field"), "BF_VDISA2") > 0 Then
                    ftp_VolumeDis2TotalPrint = "Y"
                ElseIf InStr(sRow("field"), "BF_VDISAMO") > 0 Then
                    ftp_VolumeDis12TotalPrint = "Y"
                ElseIf InStr(sRow("field"), "BH_SALMANMOB") > 0 Then
                    ftp_SalManMobilePrint = "Y"
                ElseIf InStr(sRow("field"), "BH_SALMAN") > 0 Then
                    ftp_SalManNamePrint = "Y"
                ElseIf InStr(sRow("field"), "BH_SALESHORT") > 0 Then
                    ftp_SaleShortNamePrint = "Y"
                ElseIf InStr(sRow("field"), "BH_SALENAME") > 0 Then
                    ftp_SaleNamePrint = "Y"
                ElseIf InStr(sRow("field"), "BH_DUEBEFORE") > 0 Then
                    ftp_LedgerBalanceDueBeforePrint = "Y"
                ElseIf InStr(sRow("field"), "BH_LEDBAL") > 0 Or InStr(sRow("field"), "BH_LEDBALCUR") > 0 Then
                    ' BH_LEDBALCUR contains BH_LEDBAL, so the first half of this test already
                    ' matches it. BH_DUEBEFORE is tested earlier and sets its own flag.
                    ftp_LedgerBalancePrint = "Y"
                ElseIf InStr(sRow("field"), "BH_PARTYROUT") > 0 Then
                    ftp_RoutPrint = "Y"
                ElseIf InStr(sRow("field"), "BH_PARTYAREA") > 0 Then
                    ftp_AreaPrint = "Y"
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Sets the four tree-view thresholds for the current user. Defaults come first, then up to
    ''' four TREEVIEWSET rows from mdoc whose usedfor equals currentuserID, taken in sno order with
    ''' frmName holding each value.
    ''' </summary>
    Public Sub load_TreeView_Setups()
        Dim strSql As String = String.Empty
        Try
            ' Integers assigned to String fields become their text, such as "90". These defaults
            ' stay for any value the stored rows do not supply.
            tvstp_ItemNonMovingDays = 90
            tvstp_ItemSlowMovingDays = 60
            tvstp_ItemSlowMovingTransNo = 5
            tvstp_LedgerNonMovingDays = 30

            Dim conn As New OleDb.OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            ' currentuserID is bound as a text parameter through CStr rather than placed in the
            ' SQL text.
            strSql = "select * from mdoc where usedfor=? and frmtype='TREEVIEWSET' order by sno"
            Dim mydata As New OleDb.OleDbDataAdapter(strSql, conn)
            mydata.SelectCommand.Parameters.AddWithValue("@usedfor", CStr(currentuserID))
            Dim F_dt As New DataTable
            mydata.Fill(F_dt)
            conn.Close()
            Dim i As Integer = 0
            If F_dt.Rows.Count > 0 Then
                Try

                    ' Read by position: row 0 fills tvstp_ItemNonMovingDays, 1
                    ' tvstp_ItemSlowMovingDays, 2 tvstp_ItemSlowMovingTransNo and 3
                    ' tvstp_LedgerNonMovingDays. With fewer rows the read stops at the missing one
                    ' and the rest keep their defaults, so two rows holding 120 and 45 give 120,
                    ' 45, 5 and 30. Val turns non-numeric text into 0.
                    tvstp_ItemNonMovingDays = Val(F_dt.Rows(i)("frmName").ToString) : i = i + 1
                    tvstp_ItemSlowMovingDays = Val(F_dt.Rows(i)("frmName").ToString) : i = i + 1
                    tvstp_ItemSlowMovingTransNo = Val(F_dt.Rows(i)("frmName").ToString) : i = i + 1
                    tvstp_LedgerNonMovingDays = Val(F_dt.Rows(i)("frmName").ToString)
                Catch ex As Exception
                End Try

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Picks the printing format for a transaction type. S maps to DEFAULT row 1 and P to DEFAULT
    ''' row 2 of mdoc, and that row's frmhead and frmname go to FormatTypePrint and FormatNamePrint.
    ''' tranType is only read. Any failure, including no matching row, shows the exception text.
    ''' </summary>
    Public Sub Get_Format_name(ByRef tranType As String)
        Dim head As Int16
        Try
            ' Any other type leaves head at 0, so the query asks for sno 0.
            Select Case tranType

                Case "S"
                    head = 1
                Case "P"
                    head = 2

            End Select

            Dim conn As New OleDb.OleDbConnection
            conn.ConnectionString = connectionString
            conn.Open()
            ' head is placed in the SQL as quoted text. trim(frmtype) lets stored values with
            ' surrounding blanks still match DEFAULT.
            Dim strsql As String = "select * from mdoc where trim(frmtype) = 'DEFAULT' AND sno='" & head & "' "
            Dim mydata As New OleDb.OleDbDataAdapter(strsql, conn)
            Dim ds As New DataSet
            Dim mycmbr As New OleDb.OleDbCommandBuilder(mydata)
            mydata.Fill(ds, "slp_table")
            conn.Close()
            ' Here the format type comes from frmhead, whereas load_fromat_Setups takes it from
            ' misc2 for the same kind of DEFAULT row.
            FormatTypePrint = ds.Tables("slp_table").Rows(i)("frmhead").ToString
            FormatNamePrint = ds.Tables("slp_table").Rows(i)("frmname").ToString
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the printer name for a port on this computer in dtPrnSetup and stores it in
    ''' ftp_PrinterName. When none is set, it asks PrintSetup.getDefaultPrinter for the port,
    ''' reloads dtPrnSetup and looks again, repeating until a name is found.
    ''' </summary>
    Public Sub Get_Printer_Setting_Name(ByVal port As String)
        ' A missing port falls back to "11". port is ByVal, so the caller's variable is unchanged.
        If port Is Nothing Then
            port = "11"
        End If
        Dim where As String = String.Empty
        ' id is compared as a number without quotes, so port must be numeric text. cmp is matched
        ' against EncryptData applied to this computer's name, so rows are stored under that
        ' encrypted form.
        where = "id=" & port & " and cmp='" & EncryptDecrypt.EncryptData(My.Computer.Name) & "' "

        ' Cleared first so a name from an earlier call is never reused; if several rows match, the
        ' last one wins.
        ftp_PrinterName = String.Empty
        Dim foundRow = dtPrnSetup.Select(where)
        For Each sRow As DataRow In foundRow
            ftp_PrinterName = sRow("nameprn")
        Next
        If ftp_PrinterName.Length <= 0 Then
            ' Both the default-printer lookup and the reload of dtPrnSetup run before the
            ' recursive call, so the next search sees the updated table instead of repeating the
            ' same empty search.
            PrintSetup.getDefaultPrinter(port)
            DataTable_PrnSetup()
            Call Get_Printer_Setting_Name(port)
        End If
    End Sub
    Public Const dnd = "YOUR_SECRET_HERE"
End Module
