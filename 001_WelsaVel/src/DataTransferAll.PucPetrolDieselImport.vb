' Imports test records from a password-protected Jet database at pathFrom (table trmain) into
' PUCForm, one row at a time, with one sub for petrol and one for diesel. Each sub reads the whole
' table into a DataTable and closes the connection. It then copies each row into PUCForm's
' controls and calls Save_Records and AlignMe, so the form's own save logic is what stores each
' record. The form must be shown and given myType and meLoadAs before the loop starts.
' IndexUpdateForm shows the progress, and pathFrom must be set before either sub is called.
Imports System.Data.OleDb
Partial Module DataTransferAll

    ''' <summary>
    ''' Petrol import: besides the shared fields, only txtFees is filled from the row. The DGV is
    ''' not touched here.
    ''' </summary>
    Public Sub PUCPETROL1_Import_Transaction()
        Dim CN As New OleDbConnection
        Try
            ' The loop runs on the UI thread with no yielding, so the screen updates only where
            ' Refresh is called explicitly.
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            ''control Panel
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Importing : TRANSACTION FROM EXCEL" & vbCrLf &
            "File Name : " & pathFrom & vbCrLf &
            "Data From : " & pathFrom
            mainform.Refresh()

            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()

            Dim conString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pathFrom & ";Jet OLEDB:Database Password=<PETROL_DB_PASSWORD>;"
            CN = New OleDbConnection(conString)
            CN.Open()

            Dim schemaTable = CN.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)

            Dim sSQL As String
            Dim da As OleDbDataAdapter
            Dim dt As DataTable
            Dim dr As DataRow
            dt = New DataTable
            ' Rows are saved in ascending serial order, so PUC numbers are built in that order.
            sSQL = "SELECT * FROM trmain order by serial "

            da = New OleDbDataAdapter(sSQL, CN)
            dt = New DataTable
            Try
                da.Fill(dt)
                ' Closing here is possible because Fill has already copied every row into dt,
                ' which frees the database file before the long UI loop.
                CN.Close()

                ' The maximum equals the row count, so the bar is full when ix reaches it. With
                ' zero rows the loop never runs and the percentage division never happens.
                IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count
                Dim ix As Integer = 0

                Dim rowNo As String = String.Empty
                ' These are set before Show so the form loads in petrol, multi-record mode.
                ' Disabling it stops user edits while the import drives its controls.
                PUCForm.myType = "PETROL"
                PUCForm.meLoadAs = "multi"
                PUCForm.Show()
                PUCForm.Enabled = False
                Dim OleDbCommand1 As New OleDbCommand

                For Each dr In dt.Rows
                    Dim gross As String = String.Empty
                    Dim refno As String = String.Empty

                    ' Pads the serial with zeros to Setting.Deci digits, e.g. serial 42 with Deci
                    ' 5 gives "00042". Longer serials are not truncated.
                    PUCForm.myNewNo = Format(Val(dr.Item("serial")), New String("0", Setting.Deci))

                    PUCForm.txtPucNo.Text = CompanyModule.companydlno & Format(Val(dr.Item("serial")), New String("0", Setting.Deci))
                    PUCForm.txtVehicleNo.Text = dr.Item("regno")
                    PUCForm.txtMake.Text = dr.Item("make")
                    PUCForm.txtModel.Text = dr.Item("model")
                    PUCForm.txtCategary.Text = dr.Item("category")
                    ' These assignments convert the cell values implicitly. A DBNull or
                    ' unconvertible value throws into the inner Catch, which stops the remaining
                    ' rows.
                    PUCForm.txtYear.Text = dr.Item("regdate")
                    PUCForm.txtOilTemp.Text = String.Empty
                    PUCForm.txtChamTemp.Text = String.Empty
                    PUCForm.txtDate.Value = dr.Item("testdate")
                    ' Gives 12-hour time with the culture's AM/PM designator, e.g. 14:05:09
                    ' becomes "02:05:09 PM".
                    PUCForm.txtTime.Text = Format(Convert.ToDateTime(dr.Item("testtime")), "hh:mm:ss tt")
                    PUCForm.txtValidUpto.Value = dr.Item("validupto")

                    PUCForm.myImageServerPath = String.Empty
                    ' Appending an empty string turns DBNull into "", and Val reads only the
                    ' leading number. So "150 Rs" gives 150, and a null or text value gives 0.
                    PUCForm.txtFees.Text = Val(dr.Item("NAME") & String.Empty)

                    PUCForm.Refresh()
                    ' The order matters: all controls are filled first, Save_Records stores them,
                    ' and then AlignMe runs on the saved form.
                    PUCForm.Save_Records()
                    PUCForm.Refresh()
                    PUCForm.AlignMe()
                    PUCForm.Refresh()

                    ix = ix + 1
                    IndexUpdateForm.ProgressBar1.Value = ix
                    ' Math.Round uses banker's rounding, so 1 of 8 (12.5) shows 12 % and 3 of 8
                    ' (37.5) shows 38 %.
                    IndexUpdateForm.lblCentre.Text = Math.Round(ix / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & ix
                    IndexUpdateForm.Refresh()

                Next
                PUCForm.Close()
                MessageBox.Show("The import is complete!")
            Catch ex As Exception
                CN.Close()
                MsgBox(ex.ToString)
                MessageBox.Show("Import Failed, Please Select a Valid file")
                PUCForm.Close()
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Diesel import: it uses the same flow as the petrol sub, with type "DIESEL", companyMdlno as
    ''' the number prefix, and the five DGV rows filled from val1 to val5 instead of fees.
    ''' </summary>
    Public Sub PUCDIESEL_Import_Transaction()
        Dim CN As New OleDbConnection
        Try
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            ''control Panel
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Importing : TRANSACTION FROM EXCEL" & vbCrLf &
            "File Name : " & pathFrom & vbCrLf &
            "Data From : " & pathFrom
            mainform.Refresh()

            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()

            Dim conString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pathFrom & ";Jet OLEDB:Database Password=<DIESEL_DB_PASSWORD>;"
            CN = New OleDbConnection(conString)
            CN.Open()

            Dim schemaTable = CN.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)

            Dim sSQL As String
            Dim da As OleDbDataAdapter
            Dim dt As DataTable
            Dim dr As DataRow
            dt = New DataTable
            sSQL = "SELECT * FROM trmain order by serial "

            da = New OleDbDataAdapter(sSQL, CN)
            dt = New DataTable
            Try
                da.Fill(dt)
                CN.Close()

                IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count
                Dim ix As Integer = 0

                Dim rowNo As String = String.Empty
                PUCForm.myType = "DIESEL"
                PUCForm.meLoadAs = "multi"
                PUCForm.Show()
                PUCForm.Enabled = False
                Dim OleDbCommand1 As New OleDbCommand

                For Each dr In dt.Rows
                    Dim gross As String = String.Empty
                    Dim refno As String = String.Empty

                    PUCForm.myNewNo = Format(Val(dr.Item("serial")), New String("0", Setting.Deci))

                    ' The prefix here is companyMdlno, not the companydlno used by the petrol sub.
                    PUCForm.txtPucNo.Text = CompanyModule.companyMdlno & Format(Val(dr.Item("serial")), New String("0", Setting.Deci))
                    PUCForm.txtVehicleNo.Text = dr.Item("regno")
                    PUCForm.txtMake.Text = dr.Item("make")
                    PUCForm.txtModel.Text = dr.Item("model")
                    PUCForm.txtCategary.Text = dr.Item("category")
                    PUCForm.txtYear.Text = dr.Item("regdate")
                    PUCForm.txtOilTemp.Text = String.Empty
                    PUCForm.txtChamTemp.Text = String.Empty
                    PUCForm.txtDate.Value = dr.Item("testdate")
                    PUCForm.txtTime.Text = Format(Convert.ToDateTime(dr.Item("testtime")), "hh:mm:ss tt")
                    PUCForm.txtValidUpto.Value = dr.Item("validupto")

                    PUCForm.myImageServerPath = String.Empty
                    ' Each valN string is split on runs of six spaces into five values for info1
                    ' to info5. For example, "a      b      c      d      e" gives a to e. With
                    ' fewer parts, the cells up to the missing index are set and the rest are left
                    ' unassigned.
                    Try
                        PUCForm.DGV.Rows(0).Cells("info1").Value = Split(dr.Item("val1"), "      ")(0)
                        PUCForm.DGV.Rows(0).Cells("info2").Value = Split(dr.Item("val1"), "      ")(1)
                        PUCForm.DGV.Rows(0).Cells("info3").Value = Split(dr.Item("val1"), "      ")(2)
                        PUCForm.DGV.Rows(0).Cells("info4").Value = Split(dr.Item("val1"), "      ")(3)
                        PUCForm.DGV.Rows(0).Cells("info5").Value = Split(dr.Item("val1"), "      ")(4)
                    Catch ex As Exception
                    End Try
                    ' Each grid row has its own empty Catch, so a bad or null val2 does not stop
                    ' val3 to val5 from being read.
                    Try
                        PUCForm.DGV.Rows(1).Cells("info1").Value = Split(dr.Item("val2"), "      ")(0)
                        PUCForm.DGV.Rows(1).Cells("info2").Value = Split(dr.Item("val2"), "      ")(1)
                        PUCForm.DGV.Rows(1).Cells("info3").Value = Split(dr.Item("val2"), "      ")(2)
                        PUCForm.DGV.Rows(1).Cells("info4").Value = Split(dr.Item("val2"), "      ")(3)
                        PUCForm.DGV.Rows(1).Cells("info5").Value = Split(dr.Item("val2"), "      ")(4)
                    Catch ex As Exception
                    End Try
                    Try
                        PUCForm.DGV.Rows(2).Cells("info1").Value = Split(dr.Item("val3"), "      ")(0)
                        PUCForm.DGV.Rows(2).Cells("info2").Value = Split(dr.Item("val3"), "      ")(1)
                        PUCForm.DGV.Rows(2).Cells("info3").Value = Split(dr.Item("val3"), "      ")(2)
                        PUCForm.DGV.Rows(2).Cells("info4").Value = Split(dr.Item("val3"), "      ")(3)
                        PUCForm.DGV.Rows(2).Cells("info5").Value = Split(dr.Item("val3"), "      ")(4)
                    Catch ex As Exception
                    End Try
                    Try
                        PUCForm.DGV.Rows(3).Cells("info1").Value = Split(dr.Item("val4"), "      ")(0)
                        PUCForm.DGV.Rows(3).Cells("info2").Value = Split(dr.Item("val4"), "      ")(1)
                        PUCForm.DGV.Rows(3).Cells("info3").Value = Split(dr.Item("val4"), "      ")(2)
                        PUCForm.DGV.Rows(3).Cells("info4").Value = Split(dr.Item("val4"), "      ")(3)
                        PUCForm.DGV.Rows(3).Cells("info5").Value = Split(dr.Item("val4"), "      ")(4)
                    Catch ex As Exception
                    End Try
                    Try
                        PUCForm.DGV.Rows(4).Cells("info1").Value = Split(dr.Item("val5"), "      ")(0)
                        PUCForm.DGV.Rows(4).Cells("info2").Value = Split(dr.Item("val5"), "      ")(1)
                        PUCForm.DGV.Rows(4).Cells("info3").Value = Split(dr.Item("val5"), "      ")(2)
                        PUCForm.DGV.Rows(4).Cells("info4").Value = Split(dr.Item("val5"), "      ")(3)
                        PUCForm.DGV.Rows(4).Cells("info5").Value = Split(dr.Item("val5"), "      ")(4)

                    Catch ex As Exception
                    End Try

                    ' Save_Records runs after all five grid rows are filled, so it stores whatever
                    ' the DGV holds at that point.
                    PUCForm.Refresh()
                    PUCForm.Save_Records()
                    PUCForm.Refresh()
                    PUCForm.AlignMe()
                    PUCForm.Refresh()

                    ix = ix + 1
                    IndexUpdateForm.ProgressBar1.Value = ix
                    IndexUpdateForm.lblCentre.Text = Math.Round(ix / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & ix
                    IndexUpdateForm.Refresh()

                Next
                PUCForm.Close()
                MessageBox.Show("The import is complete!")
            Catch ex As Exception
                CN.Close()
                MsgBox(ex.ToString)
                MessageBox.Show("Import Failed, Please Select a Valid file")
                PUCForm.Close()
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Module
