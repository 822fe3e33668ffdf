' Shows the list of online customers in a two-column grid, with each customer spread over five
' label/value rows. LoadDGV builds the "head" and "value" columns and a frozen title row, so it
' must run before LoadLogBook, which fetches a DataSet from the appLoginSer service and appends
' rows to those named columns. Customers are banded in alternating colors, and pressing Escape in
' the grid closes the form and hands control back to mainform.
Imports WelsaVel.appLoginSer

Public Class CustomerOnlineLogBookForm
    Public meLoadFrom As String
    Public myTask As String
    Sub New()
        InitializeComponent()
        ' The form opens as a child window inside MainMdi, and mainform is shown alongside it.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    Private Sub CustomerOnlineLogBookForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Pinned to the parent's top-left corner and sized from the shared mainwidth and
        ' mainheight2 values.
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
    End Sub
    Sub LoadDGV()
        DGV.Columns.Clear()
        DGV.Columns.Add("head", "head") : DGV.Columns("head").Visible = True : DGV.Columns("head").Width = 200 : DGV.Columns("head").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The value column takes the rest of the form's width after the 200-pixel head column.
        DGV.Columns.Add("value", "value") : DGV.Columns("value").Visible = True : DGV.Columns("value").Width = Width - 200
        FormatDataGridView(DGV, StyleGrid.Bold, BackColor, "Arial", Color.Blue, Color.Blue, Color.White, 2)
        ' Rows added later set their own DefaultCellStyle colors, which take precedence over this
        ' alternating style, so the banding follows customers rather than single rows.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("head").Value = "Type  "
            .Cells("value").Value = "Details"
            .DefaultCellStyle.Font = New Font("Arial", 14, FontStyle.Bold)
            .DefaultCellStyle.ForeColor = Color.Yellow
            .DefaultCellStyle.BackColor = Color.DarkKhaki
            .Height = 30
        End With
        ' Freezing row 0 keeps the title row in view while the customer rows scroll.
        DGV.Rows(0).Frozen = True

    End Sub
    Sub LoadLogBook()
        ' Closing first, then showing WaitShadow aligned to pleasewaitform and refreshing, lets
        ' the wait indicator paint before the service call blocks the UI thread.
        pleasewaitform.Close()
        WaitShadow.Close()
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.Refresh()
        Me.Refresh()

        Dim appsettings As New appLoginSer.appLoginSer1
        Dim logds As New DataSet
        ' Table 0 must carry lname, city, mobile, accType and userid columns, and each becomes one
        ' labelled row.
        logds = appsettings.GetOnlineCustomers("demouser01", CuInfo.licNo, compid, compname)
        Dim icount As Double = 1
        Dim bcolor As Color
        Dim fcolor As Color
        bcolor = Me.BackColor
        fcolor = Color.Blue
        For Each lds As DataRow In logds.Tables(0).Rows
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("head").Value = "Name :"
                .Cells("value").Value = lds.Item("lname")
                .DefaultCellStyle.BackColor = bcolor
                .DefaultCellStyle.ForeColor = fcolor
            End With
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("head").Value = "City :"
                .Cells("value").Value = lds.Item("city")
                .DefaultCellStyle.BackColor = bcolor
                .DefaultCellStyle.ForeColor = fcolor
            End With
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("head").Value = "Mobile :"
                .Cells("value").Value = lds.Item("mobile")
                .DefaultCellStyle.BackColor = bcolor
                .DefaultCellStyle.ForeColor = fcolor
            End With
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("head").Value = "Status :"
                .Cells("value").Value = lds.Item("accType")
                .DefaultCellStyle.BackColor = bcolor
                .DefaultCellStyle.ForeColor = fcolor
            End With
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("head").Value = "User Id :"
                .Cells("value").Value = lds.Item("userid")
                .DefaultCellStyle.BackColor = bcolor
                .DefaultCellStyle.ForeColor = fcolor
            End With

            ' icount starts at 1, so after the first customer it is 2 and the second customer gets
            ' the darker band with DarkBlue text, while the third returns to BackColor and Blue.
            icount = icount + 1
            If icount Mod 2 = 0 Then
                bcolor = ColorTranslator.FromOle(RGB(BackColor.R - 10, BackColor.G - 10, BackColor.B - 10))
                fcolor = Color.DarkBlue
            Else
                bcolor = Me.BackColor
                fcolor = Color.Blue
            End If
        Next
        ' The wait windows are closed again once all rows are added.
        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes this form, reloads the frame and re-enables mainform, putting focus on
            ' Buttons.Button0.
            Me.Close() : loadframe()
            mainform.Activate()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

End Class
