' Imports a prepared transaction into the open document's item table. Staged rows are read from a
' temporary detail table joined to a temporary item table. Each row is matched to a local item
' through a mapping table. Matched rows are appended to dtDis, combining the staged values with
' the mapped item's code, names, rate and GST fields. Unmatched rows are reported and skipped. A
' wait form shows progress throughout, and the bill is recalculated and the list refreshed only
' after every row has been processed.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.Data.Common
Imports System.Math
Imports System.Int16
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Web.UI
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text.RegularExpressions.Regex

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs an existing current row in DGV, because its index sets the starting misc1 number. The
    ''' wait form and its shadow are shown before any work starts and closed at the end on both the
    ''' success and failure paths.
    ''' </summary>
    Public Sub Import_Transaction()
        pleasewaitform.lblMsg1.Text = "Importing Transaction"
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Show()

        WaitShadow.Refresh()

        pleasewaitform.pgBar.Visible = True
        pleasewaitform.Refresh()

        Me.Refresh()
        ' Conn is declared outside the Try so the Catch block can close it if a later step throws.
        Dim Conn As OleDbConnection = Nothing
        Try
            Dim mCmd As OleDbCommand
            ' Names the price column read from the items table. It defaults to ratea, is replaced
            ' from the party or the setting below, and can be forced to prate for certain document
            ' types.
            Dim myvar As String = "ratea"

            ' An empty MyPartyRate, or the value "Default", falls back to the global
            ' Setting.BillRate letter.
            If MyPartyRate.Length > 0 Then
                If MyPartyRate = "Default" Then
                    myvar = IIf(Setting.BillRate = "A", "ratea", IIf(Setting.BillRate = "B", "rateb", IIf(Setting.BillRate = "C", "ratec", IIf(Setting.BillRate = "D", "rated", IIf(Setting.BillRate = "E", "ratee", IIf(Setting.BillRate = "F", "ratef", IIf(Setting.BillRate = "G", "rateg", IIf(Setting.BillRate = "H", "rateh", IIf(Setting.BillRate = "I", "ratei", IIf(Setting.BillRate = "M", "mrp", IIf(Setting.BillRate = "P", "prate", "ratea")))))))))))
                Else
                    ' Party labels such as "C-Rate" map to ratec, "M.R.P." to mrp and "Pur.Rate"
                    ' to prate. Any unrecognised label falls to lprate, not ratea.
                    myvar = IIf(MyPartyRate = "A-Rate", "ratea", IIf(MyPartyRate = "B-Rate", "rateb", IIf(MyPartyRate = "C-Rate", "ratec", IIf(MyPartyRate = "D-Rate", "rated", IIf(MyPartyRate = "E-Rate", "ratee", IIf(MyPartyRate = "F-Rate", "ratef", IIf(MyPartyRate = "G-Rate", "rateg", IIf(MyPartyRate = "H-Rate", "rateh", IIf(MyPartyRate = "I-Rate", "ratei", IIf(MyPartyRate = "M.R.P.", "mrp", IIf(MyPartyRate = "Pur.Rate", "prate", "lprate")))))))))))
                End If
            Else
                myvar = IIf(Setting.BillRate = "A", "ratea", IIf(Setting.BillRate = "B", "rateb", IIf(Setting.BillRate = "C", "ratec", IIf(Setting.BillRate = "D", "rated", IIf(Setting.BillRate = "E", "ratee", IIf(Setting.BillRate = "F", "ratef", IIf(Setting.BillRate = "G", "rateg", IIf(Setting.BillRate = "H", "rateh", IIf(Setting.BillRate = "I", "ratei", IIf(Setting.BillRate = "M", "mrp", IIf(Setting.BillRate = "P", "prate", "ratea")))))))))))
            End If

            ' For these six document type codes, the purchase rate column always wins, overriding
            ' both the party rate and the default.
            If mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                myvar = "prate"
            End If

            mCmd = New OleDbCommand


            Dim strSQLSS As String
            ' Rows are ordered by d.misc1, so imported lines keep the order they had in the
            ' staging table. The LEFT JOIN keeps staged rows that have no matching temporary item,
            ' leaving their item fields null.
            strSQLSS = "select d.*,i.name AS name,i.billname,i.packing,i.schh,i.narco,i.schh1,i.decimal from tempdis as d LEFT JOIN tempitem as i ON i.code=d.code ORDER by d.misc1"
            Dim mDA As OleDbDataAdapter
            ' The staging read uses the im connection, separate from Conn, which is opened
            ' afterwards and used only for the per-row lookups.
            mDA = New OleDbDataAdapter(strSQLSS, im)
            Dim mDT As DataTable
            mDT = New DataTable
            mDA.Fill(mDT)
            X = mDT.Rows.Count
            ' The bar maximum equals the staged row count. Each row advances it by one whether it
            ' is imported, skipped or filtered out, so it ends exactly at the maximum.
            pleasewaitform.pgBar.Maximum = mDT.Rows.Count
            pleasewaitform.pgBar.Value = 0

            pleasewaitform.Refresh()

            Conn = New OleDbConnection
            Conn.ConnectionString = connectionString
            Conn.Open()

            ' Numbering of imported lines continues from the current grid row. For example, if the
            ' current row index is 4, the first imported row gets misc1 5, the next 6, and so on.
            Dim misccol As Integer = DGV.CurrentRow.Index + 1
            Dim row As DataRow
            For Each row In mDT.Rows
                ' Rows with codep "165" are imported only when flg is "D" and flag is "5". Every
                ' other codep value is always imported.
                If row("codep") <> "165" Or (row("codep") = "165" AndAlso row("flg") = "D" AndAlso row("flag") = "5") Then



                    mCmd = New OleDbCommand
                    mCmd.Connection = Conn


                    ' Two lookup modes are used. When importing by item code with Itmcode "A", the
                    ' staged name is matched against mapitemcname. Otherwise the staged billname
                    ' is matched against mapitemname. Mappings with an empty myitemname are
                    ' ignored either way.
                    If txtImportBase.Text = "Item Code" And Setting.Itmcode = "A" Then
                        ' myvar is concatenated into the SQL, but it only ever holds one of the
                        ' fixed column names assigned above. The item value itself is passed as a
                        ' positional OleDb parameter.
                        mCmd.CommandText = "select m.myitemcode,i.billname,i.name,i.packing,i.schh,i.narco,i.schh1,i.[decimal],i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,I." & myvar & ",i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,pgstinex from mapitem as m,items as i where m.mapitemcname=? and m.myitemname<>'' and i.code=m.myitemcode"
                        mCmd.Parameters.AddWithValue("@a", row("name"))
                    Else
                        mCmd.CommandText = "select m.myitemcode,i.billname,i.name,i.packing,i.schh,i.narco,i.schh1,i.[decimal],i.unit,i.unit2,i.rackno,i.secondName,i.sec1,i.sec2,i.sec3,i.sec4,i.sec5,i.sec6,i.sec7,i.sec8,i.gcode,I." & myvar & ",i.gsttype,i.sgst,i.cgst,i.igst,i.sgstinex,pgstinex from mapitem as m,items as i where m.mapitemname=? AND m.myitemname<>'' and i.code=m.myitemcode"
                        mCmd.Parameters.AddWithValue("@a", row("billname"))
                    End If
                    Dim mDA2 As OleDbDataAdapter
                    mDA2 = New OleDbDataAdapter(mCmd)
                    Dim mDT2 As DataTable
                    mDT2 = New DataTable
                    mDA2.Fill(mDT2)

                    ' Only the first matching mapping row is used. If there is no match, nothing
                    ' is appended and a message names the row.
                    If mDT2.Rows.Count > 0 Then

                        ' A blank row is appended and then filled column by column, always
                        ' addressed as the last row of dtDis.
                        dtDis.Rows.Add()
                        Dim col As DataColumn
                        For Each col In dtDis.Columns
                            Try
                                ' sname and sfrateqty are skipped, so they keep whatever a fresh
                                ' row holds.
                                If col.ColumnName <> "sname" And col.ColumnName <> "sfrateqty" Then
                                    ' Every column is first copied from the staged row under the
                                    ' same name. Specific columns are then overwritten from the
                                    ' mapping, the loop counters or the form state. If the staged
                                    ' row lacks a column, this line throws and the Catch below
                                    ' supplies a default.
                                    dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = row(col.ColumnName)
                                    If UCase(col.ColumnName) = "BILLNAME" Then
                                        dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = mDT2.Rows(0)("BILLNAMe")
                                    Else

                                        If UCase(col.ColumnName) = "CODE" Then
                                            dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = mDT2.Rows(0)("myitemcode")
                                        Else
                                            If UCase(col.ColumnName) = "NAME" Then
                                                dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = mDT2.Rows(0)("name")
                                            Else

                                                If UCase(col.ColumnName) = "MISC1" Then
                                                    dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = misccol

                                                Else
                                                    If UCase(col.ColumnName) = "MISC2" Then
                                                        dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = TFindex
                                                    Else
                                                        If UCase(col.ColumnName) = "MISC3" Then
                                                            dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = Val(currentuserID)
                                                        Else
                                                            If UCase(col.ColumnName) = "FLG" Then
                                                                dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = disType1(TFindex)
                                                            Else
                                                                If UCase(col.ColumnName) = "FLAG" Then
                                                                    dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = disType2(TFindex)

                                                                Else
                                                                    ' The staged rate is replaced by the mapped item's
                                                                    ' price column only when DontImportRateTax is "Y".
                                                                    ' Otherwise the staged rate copied above stays.
                                                                    If UCase(col.ColumnName) = "RATE" Then
                                                                        If Setting.DontImportRateTax = "Y" Then
                                                                            dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = mDT2.Rows(0)(myvar)
                                                                        End If
                                                                    Else
                                                                        If UCase(col.ColumnName) = "TAX" Then
                                                                            If Setting.DontImportRateTax = "Y" Then

                                                                                ' The tax and GST percentage overrides apply only
                                                                                ' when DontImportRateTax is "Y" and meAsGst is
                                                                                ' "yes". In all other cases the staged values
                                                                                ' remain.
                                                                                If meAsGst = "yes" Then

                                                                                    Dim itemRow As DataRow = mDT2.Rows(0)
                                                                                    ' These six document types read the sales-side
                                                                                    ' inclusion field sgstinex. All others read
                                                                                    ' pgstinex.
                                                                                    If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                                                                                        ' The code is two parts joined together. The first
                                                                                        ' is T for "Taxable", P for "Taxpaid" and E
                                                                                        ' otherwise. The second is IS for "Inclusive S/R",
                                                                                        ' IM for "Inclusive MRP" and ES for anything else.
                                                                                        ' For example, Taxable with Inclusive MRP gives
                                                                                        ' "TIM", and a blank gsttype with a blank field
                                                                                        ' gives "EES".
                                                                                        dtDis.Rows(dtDis.Rows.Count - 1).Item("tax") = IIf(Trim(itemRow("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(itemRow("gsttype") & String.Empty) = "Taxpaid", "P", "E")) & IIf(Trim(itemRow("sgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(itemRow("sgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(itemRow("sgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
                                                                                    Else
                                                                                        dtDis.Rows(dtDis.Rows.Count - 1).Item("tax") = IIf(Trim(itemRow("gsttype") & String.Empty) = "Taxable", "T", IIf(Trim(itemRow("gsttype") & String.Empty) = "Taxpaid", "P", "E")) & IIf(Trim(itemRow("pgstinex") & String.Empty) = "Inclusive S/R", "IS", IIf(Trim(itemRow("pgstinex") & String.Empty) = "Inclusive MRP", "IM", IIf(Trim(itemRow("pgstinex") & String.Empty) = "Exclusive S/R", "ES", "ES")))
                                                                                    End If


                                                                                End If
                                                                            End If
                                                                        Else

                                                                            If UCase(col.ColumnName) = "IGSTP" Then
                                                                                If Setting.DontImportRateTax = "Y" Then

                                                                                    If meAsGst = "yes" Then

                                                                                        Dim itemRow As DataRow = mDT2.Rows(0)
                                                                                        ' LOCAL transactions zero IGST and take SGST and
                                                                                        ' CGST from the item, while CENTRAL does the
                                                                                        ' reverse. Any other txtType value leaves the staged
                                                                                        ' percentage unchanged.
                                                                                        If txtType.Text = "LOCAL" Then
                                                                                            dtDis.Rows(dtDis.Rows.Count - 1).Item("igstp") = Format(0, "0.00")
                                                                                        Else
                                                                                            If txtType.Text = "CENTRAL" Then
                                                                                                ' Val turns a null or non-numeric IGST into 0, and
                                                                                                ' Format stores the result as text with two
                                                                                                ' decimals. For example, "18" becomes "18.00".
                                                                                                dtDis.Rows(dtDis.Rows.Count - 1).Item("igstp") = Format(Val(itemRow("Igst") & String.Empty), "0.00")
                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            Else

                                                                                If UCase(col.ColumnName) = "SGSTP" Then
                                                                                    If Setting.DontImportRateTax = "Y" Then

                                                                                        If meAsGst = "yes" Then
                                                                                            Dim itemRow As DataRow = mDT2.Rows(0)
                                                                                            If txtType.Text = "LOCAL" Then
                                                                                                dtDis.Rows(dtDis.Rows.Count - 1).Item("sgstp") = Format(Val(itemRow("sgst") & String.Empty), "0.00")
                                                                                            Else
                                                                                                If txtType.Text = "CENTRAL" Then
                                                                                                    dtDis.Rows(dtDis.Rows.Count - 1).Item("sgstp") = Format(0, "0.00")
                                                                                                End If
                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                Else

                                                                                    If UCase(col.ColumnName) = "CGSTP" Then
                                                                                        If Setting.DontImportRateTax = "Y" Then

                                                                                            If meAsGst = "yes" Then
                                                                                                Dim itemRow As DataRow = mDT2.Rows(0)
                                                                                                If txtType.Text = "LOCAL" Then
                                                                                                    dtDis.Rows(dtDis.Rows.Count - 1).Item("cgstp") = Format(Val(itemRow("cgst") & String.Empty), "0.00")
                                                                                                Else
                                                                                                    If txtType.Text = "CENTRAL" Then
                                                                                                        dtDis.Rows(dtDis.Rows.Count - 1).Item("cgstp") = Format(0, "0.00")
                                                                                                    End If
                                                                                                End If
                                                                                            End If
                                                                                        End If
                                                                                    End If

                                                                                End If

                                                                            End If

                                                                        End If

                                                                    End If

                                                                End If

                                                            End If
                                                        End If
                                                    End If

                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            Catch ex As Exception
                                ' Any failure while setting a column writes a default instead.
                                ' Double columns get 0 and all others get an empty string, which
                                ' also overwrites a value copied earlier in the same iteration.
                                If col.DataType = GetType(System.Double) Then
                                    dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = 0
                                Else
                                    dtDis.Rows(dtDis.Rows.Count - 1).Item(col.ColumnName) = String.Empty
                                End If
                            End Try
                        Next

                        ' X starts at the staged row count and grows by one for every row actually
                        ' imported.
                        X = X + 1
                        misccol = misccol + 1

                        ' Batch mapping runs only when batches are asked for, and always uses the
                        ' mapped item's code and names alongside the staged batch and staged code.
                        If Setting.Askbatch = "Y" Then


                            ' For optical businesses with optical power enabled, the staged sph,
                            ' cyl, axis and addd values are passed. Otherwise empty strings are
                            ' passed in their place.
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then

                                Call Check_BatchMapping(mDT2.Rows(0)("myitemcode"), mDT2.Rows(0)("name"), mDT2.Rows(0)("billname"), row("batch"), row("sph"), row("cyl"), row("axis"), row("addd"), row("code"))
                            Else

                                Call Check_BatchMapping(mDT2.Rows(0)("myitemcode"), mDT2.Rows(0)("name"), mDT2.Rows(0)("billname"), row("batch"), "", "", "", "", row("code"))
                            End If

                        End If
                    Else
                        ' The unmatched row is not retried. The loop continues with the next
                        ' staged row.
                        MsgBox(row("name") & " " & row("billname") & vbNewLine & "Not Imported")
                    End If
                End If
                ' This sits outside the import condition, so filtered and unmatched rows still
                ' advance the progress count shown as "n Of total".
                pleasewaitform.pgBar.Value += 1
                pleasewaitform.lblMsg2.Text = pleasewaitform.pgBar.Value & " Of " & pleasewaitform.pgBar.Maximum
                pleasewaitform.Refresh()

            Next

            ' The lookup connection is closed before the follow-up steps, which are called only
            ' after every row has been appended so they act on the complete set.
            Conn.Close()

            Call Update_ModifyBill_datepartybillnosalman()

            Call Bill_Calculations()

            Call list1_refresh("ALL")

            MessageBox.Show("The import is complete!")

        Catch ex As Exception

            ' Rows already appended to dtDis before the failure are not removed. The grid is
            ' re-enabled and focused so the user can continue.
            If Conn IsNot Nothing Then Conn.Close()
            MessageBox.Show("Import Failed, Please Select a Valid file or Call Software Provider")
            DGV.Enabled = True
            DGV.Focus()

        End Try

        ' Reached after both success and failure, so the wait form and its shadow never stay open.
        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub


End Class
