' Prints or previews mailing labels for the grid's rows, using a layout stored in the mdoc table
' under the format chosen in cmbLabelFormat. format_Label first calls format_LabelGetSetting,
' which fills the shared ftp_ layout fields, the fdt line table and the starting row and column
' for the first label. It then counts the labels to print and the pages needed. Finally it hands a
' PrintDocument to the preview form or sends it straight to the printer.
Imports System.Data.OleDb
Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    Private mySettingLoaded As Boolean
    Public LabelNo, LabelColNo As Object

    Public Sub format_Label(ByRef myLabel As Short, ByVal prn As String)
        Dim pd As New System.Drawing.Printing.PrintDocument

        ' Label holds the starting position on the first sheet, and format_LabelGetSetting reads
        ' it, so it must be set before that call.
        Label = myLabel
        Call format_LabelGetSetting()
        If Not mySettingLoaded Then
            MsgBox("Layout settings not found.")
            Exit Sub
        End If

        Dim i As Integer
        Dim tlabel As Integer
        tlabel = 0
        ' A row counts when txtPrint is "ALL", or when it is "SELECTED" and the row's check cell
        ' is True.
        For i = 0 To DGV.Rows.Count - 1
            If txtPrint.Text = "ALL" Or (txtPrint.Text = "SELECTED" And DGV.Item("check", i).Value = True) Then
                tlabel = tlabel + 1
            End If
        Next
        rowno = 0
        QT = 0

        ftp_TotalLabel = ftp_horz * ftp_vert
        ' For example, 25 labels starting at position 1 on a 24-label sheet gives 26/24, which
        ' Math.Round makes 1. The check below sees 24 < 25 and raises the count to 2.
        noOfPage = Math.Round(((tlabel) + myLabel) / (ftp_horz * ftp_vert))
        If (noOfPage * (ftp_horz * ftp_vert)) < ((tlabel) + myLabel - 1) Then
            noOfPage = noOfPage + 1
        End If

        If prn = "view" Then
            PrintPriviewForm.PrintPreviewControl1.Document = pd
            ' The preview form is given the page total and the form and grid to return focus to.
            AddHandler pd.PrintPage, AddressOf format_Label
            If ftp_LabelPageOrientation = "LANDSCAPE" Then
                pd.DefaultPageSettings.Landscape = True
            Else
                pd.DefaultPageSettings.Landscape = False
            End If
            PrintPriviewForm.totalPage = noOfPage
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = DGV
            PrintPriviewForm.Show()
            PrintPriviewForm.Focus()
        ElseIf prn = "print" Then
            AddHandler pd.PrintPage, AddressOf format_Label
            If ftp_LabelPageOrientation = "LANDSCAPE" Then
                pd.DefaultPageSettings.Landscape = True
            Else
                pd.DefaultPageSettings.Landscape = False
            End If
            pd.Print()
        End If
    End Sub
    Private Sub format_LabelGetSetting()
        Dim i As Short
        ' Any failing step is silently skipped, so a bad connection or missing row leaves
        ' mySettingLoaded False or leaves fields unchanged.
        On Error Resume Next

        LineString = ""
        Dim str1 As String
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        str1 = "select * from mdoc where frmtype = 'LABEL FOR LEDGERS' and frmname = ? and frmhead = 'SETTING'" & " order by sno"
        Dim mAdapter1 As New OleDbDataAdapter(str1, cn)
        mAdapter1.SelectCommand.Parameters.AddWithValue("?", Trim(cmbLabelFormat.Text))
        Dim mDs1 As New DataSet
        mAdapter1.Fill(mDs1, "mdoc1_table")


        Dim str As String
        ' fdt receives the non-SETTING rows for the same format, in sno order.
        str = "select * from mdoc where FRMhead<>'SETTING' and frmtype='LABEL FOR LEDGERS' and frmname=? order by sno"
        Dim mAdapter As New OleDbDataAdapter(str, cn)
        mAdapter.SelectCommand.Parameters.AddWithValue("?", Trim(cmbLabelFormat.Text))
        fdt = New DataTable
        mAdapter.Fill(fdt)
        cn.Close()
        mySettingLoaded = False
        ' At least 10 SETTING rows are required because rows 0 to 9 are read by position; row 8 is
        ' never used.
        mySettingLoaded = (mDs1.Tables("mdoc1_table").Rows.Count >= 10)
        If Not mySettingLoaded Then Exit Sub

        ftp_vert = mDs1.Tables("mdoc1_table").Rows(0).Item("misc").ToString

        i = 0
        ' Commas are counted to size the array. For "10,60,110", i is 2, so ftp_LabelColumn gets
        ' indices 1 to 3 and index 0 stays unused.
        For j As Integer = 1 To Len(mDs1.Tables("mdoc1_table").Rows(0).Item("misc1").ToString)
            If Mid(mDs1.Tables("mdoc1_table").Rows(0).Item("misc1").ToString, j, 1) = "," Then
                i = i + 1
            End If
        Next
        ReDim ftp_LabelColumn(i + 1)

        For index As Integer = 0 To i
            ftp_LabelColumn(index + 1) = Split(mDs1.Tables("mdoc1_table").Rows(0).Item("misc1").ToString, ",")(index)
        Next

        ftp_horz = mDs1.Tables("mdoc1_table").Rows(1).Item("misc").ToString

        i = 0
        For j As Integer = 1 To Len(mDs1.Tables("mdoc1_table").Rows(1).Item("misc1").ToString)
            If Mid(mDs1.Tables("mdoc1_table").Rows(1).Item("misc1").ToString, j, 1) = "," Then
                i = i + 1
            End If
        Next
        ReDim ftp_LabelRow(i + 1)

        For index As Integer = 0 To i
            ftp_LabelRow(index + 1) = Split(mDs1.Tables("mdoc1_table").Rows(1).Item("misc1").ToString, ",")(index)
        Next

        ftp_LabelLine = mDs1.Tables("mdoc1_table").Rows(2).Item("misc").ToString
        ftp_TotalLabel = mDs1.Tables("mdoc1_table").Rows(3).Item("misc").ToString
        ftp_LRightMargin = mDs1.Tables("mdoc1_table").Rows(4).Item("misc").ToString
        ftp_MarginWidht = mDs1.Tables("mdoc1_table").Rows(5).Item("misc").ToString
        ftp_LTopMargin = mDs1.Tables("mdoc1_table").Rows(6).Item("misc").ToString
        ftp_MarginHeight = mDs1.Tables("mdoc1_table").Rows(7).Item("misc").ToString
        ftp_LabelPageOrientation = mDs1.Tables("mdoc1_table").Rows(9).Item("misc").ToString

        xxxx = 0
        yyyy = 0.0
        ' The starting label becomes a row and a zero-based column. With ftp_vert 3 and Label 5:
        ' LabelNo is 4, Fix(4/3) is 1, and since 4 > 3 the row becomes 2. Then 4 is not above 6,
        ' so LabelColNo is 4 - 3 = 1.
        LabelNo = Label - 1
        If Label > Val(ftp_vert) Then
            LabelRowNo = Fix(LabelNo / Val(ftp_vert))
            If LabelNo > (LabelRowNo * Val(ftp_vert)) Then
                LabelRowNo = LabelRowNo + 1
            End If
        Else
            LabelRowNo = 1
        End If
        If LabelNo > (LabelRowNo * Val(ftp_vert)) Then
            LabelColNo = (LabelRowNo - 1) * Val(ftp_vert)
            LabelColNo = (Label - LabelColNo) - 1
        Else
            LabelColNo = (LabelRowNo - 1) * Val(ftp_vert)
            LabelColNo = LabelNo - LabelColNo
            ' Label 1 gives row 1 and column 0.
            If LabelColNo < 1 Then LabelColNo = 0
        End If
    End Sub

End Class
