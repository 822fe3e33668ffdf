' Loads the label layout named in txtLabelFormatName from the mdoc table and works out where the
' current label sits on the sheet. The SETTING rows fill the shared setupmodule values and the
' column and row position arrays, while the format's other rows go into fdt. The row and column of
' the current label are then derived from Label and the number of labels across (ftp_vert). If
' fewer than ten setting rows exist, nothing after the load runs.
Imports System.Data.OleDb

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by format_LabelGetSetting: true only when the last load found at least ten SETTING rows.
    ''' </summary>
    Private mySettingLoaded As Boolean

    Private Sub format_LabelGetSetting()
        Dim fTp_LabelPrinterType As Short

        Dim fst_TransactionType() As Short
        ReDim fst_TransactionType(7)

        ' Any failure here, such as the connection, a missing column or a row index, skips that
        ' statement and carries on, so the layout values can end up partly filled.
        On Error Resume Next

        LineString = ""

        Dim cn As OleDbConnection = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim sql As String = "select * from mdoc where frmtype = 'LABEL FOR LEDGERS' and frmname = ? and frmhead = 'SETTING' order by sno"
        Dim cmd As New OleDbDataAdapter(sql, cn)
        cmd.SelectCommand.Parameters.AddWithValue("?", Trim(txtLabelFormatName.Text))
        Dim dt = New DataSet
        cmd.Fill(dt, "mdoc1_table")

        Dim sql3 As String = "select * from mdoc where FRMhead<>'SETTING' and frmtype='LABEL FOR LEDGERS' and frmname=? order by sno"
        Dim cmd3 As New OleDbDataAdapter(sql3, cn)
        cmd3.SelectCommand.Parameters.AddWithValue("?", Trim(txtLabelFormatName.Text))
        fdt = New DataTable
        cmd3.Fill(fdt)

        cn.Close()
        mySettingLoaded = False
        ' Setting rows are read by position in sno order: row 0 holds the count across and the
        ' column positions, row 1 the count down and the row positions, row 2 the line, row 3 the
        ' total, rows 4 to 7 the margins and row 9 the orientation; row 8 is never read.
        mySettingLoaded = (dt.Tables("mdoc1_table").Rows.Count >= 10)
        If Not mySettingLoaded Then Exit Sub
        setupmodule.ftp_vert = dt.Tables("mdoc1_table").Rows(0).Item("misc").ToString
        Dim commacount2 As Short = 0
        ' Counting commas gives the number of entries minus one, so "10,40,70" has 2 commas.
        For stringlength = 1 To Len(dt.Tables("mdoc1_table").Rows(0).Item("misc1").ToString)
            If Mid(dt.Tables("mdoc1_table").Rows(0).Item("misc1").ToString, stringlength, 1) = "," Then
                commacount2 = commacount2 + 1
            End If
        Next
        ' The array is 1-based: "10,40,70" fills ftp_LabelColumn(1) to (3) with 10, 40 and 70, and
        ' index 0 stays unused.
        ReDim ftp_LabelColumn(commacount2 + 1)
        For stringlength = 0 To commacount2
            ftp_LabelColumn(stringlength + 1) = Split(dt.Tables("mdoc1_table").Rows(0).Item("misc1").ToString, ",")(stringlength)
        Next
        '-----------------------------------------------------

        setupmodule.ftp_horz = dt.Tables("mdoc1_table").Rows(1).Item("misc").ToString

        Dim commacount4 As Short = 0
        For stringlength = 1 To Len(dt.Tables("mdoc1_table").Rows(1).Item("misc1").ToString)
            If Mid(dt.Tables("mdoc1_table").Rows(1).Item("misc1").ToString, stringlength, 1) = "," Then
                commacount4 = commacount4 + 1
            End If
        Next
        ' Same 1-based filling as the column list, using the row 1 text.
        ReDim ftp_LabelRow(commacount4 + 1)
        For stringlength = 0 To commacount4
            ftp_LabelRow(stringlength + 1) = Split(dt.Tables("mdoc1_table").Rows(1).Item("misc1").ToString, ",")(stringlength)
        Next

        '----------------------------------------------------------------------------

        setupmodule.ftp_LabelLine = dt.Tables("mdoc1_table").Rows(2).Item("misc").ToString

        '*** Common For FORMAT ***
        setupmodule.ftp_TotalLabel = dt.Tables("mdoc1_table").Rows(3).Item("misc").ToString
        setupmodule.ftp_LRightMargin = dt.Tables("mdoc1_table").Rows(4).Item("misc").ToString
        setupmodule.ftp_MarginWidht = dt.Tables("mdoc1_table").Rows(5).Item("misc").ToString

        setupmodule.ftp_LTopMargin = dt.Tables("mdoc1_table").Rows(6).Item("misc").ToString
        setupmodule.ftp_MarginHeight = dt.Tables("mdoc1_table").Rows(7).Item("misc").ToString
        setupmodule.ftp_LabelPageOrientation = dt.Tables("mdoc1_table").Rows(9).Item("misc").ToString

        '----------------------------------------------------------
        xxxx = 0
        yyyy = 0
        '-----------------------------------------------------------------------

        LabelNo = Label - 1
        '-----------------Here we Calculate current row no and current column no----------------
        If Label > Val(setupmodule.ftp_vert) Then
            ' For example, with ftp_vert 3 and Label 5, LabelNo is 4 and Fix(4/3) is 1; 4 exceeds
            ' 3, so the row becomes 2.
            LabelRowNo = Fix(LabelNo / Val(setupmodule.ftp_vert))
            If LabelNo > (LabelRowNo * Val(setupmodule.ftp_vert)) Then
                LabelRowNo = LabelRowNo + 1
            End If
        Else
            LabelRowNo = 1
        End If
        If LabelNo > (LabelRowNo * Val(setupmodule.ftp_vert)) Then
            LabelColNo = (LabelRowNo - 1) * Val(setupmodule.ftp_vert)
            LabelColNo = Label - LabelColNo - 1
        Else
            LabelColNo = (LabelRowNo - 1) * Val(setupmodule.ftp_vert)
            ' Continuing the example, (2-1)*3 is 3, so LabelColNo is 4-3 = 1.
            LabelColNo = LabelNo - LabelColNo
            ' Label 0 gives LabelNo -1 and so -1 here, which is clamped to 0.
            If LabelColNo < 1 Then LabelColNo = 0
        End If
        '-------------------------------------------------------------------------------------------
    End Sub
End Class
