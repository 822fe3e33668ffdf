' Chooses which ledger grid columns are shown, in what order and at what width, so that the
' columns line up under the header labels above the grid. Every column is hidden first. The code,
' name, city, balance and balance-type columns are then revealed one by one, each taking the next
' display index. In multiselect mode a check column comes first, and the balance pair is hidden
' again at the end when the setting turns it off.
Imports System.Data.SqlClient
Partial Friend Class ledgerform
    Inherits System.Windows.Forms.Form

    Public WithEvents Label19 As Label
    Public WithEvents lblState As Label
    Public WithEvents PictureBox1 As PictureBox
    Public WithEvents PbCallPhone As PictureBox
    Public WithEvents PbCallWhatsApp As PictureBox

    Private Sub Create_DGV_column()
        Dim I As Integer
        ' Hiding everything first leaves only the columns named below visible, whatever other
        ' columns the grid already holds.
        For J As Integer = 0 To DGV.ColumnCount - 1 Step 1
            DGV.Columns(J).Visible = False
        Next J

        I = 0
        If meLoadAs = "multiselect" Then
            Dim chk = New DataGridViewCheckBoxColumn
            chk.Name = "check"
            ' The check column takes its 30 pixels out of the first text column after it, so the
            ' two together still span that column's header label.
            Dim ChkWidth As Integer = 30

            DGV.Columns("check").Visible = True
            DGV.Columns("check").Width = ChkWidth
            DGV.Columns("check").DisplayIndex = I

            If Setting.AskLedgerCode <> "N" Then

                I = I + 1
                DGV.Columns("scode").Width = lblHeaderCode.Width - ChkWidth
                DGV.Columns("scode").Visible = True
                DGV.Columns("scode").DisplayIndex = I
                DGV.Columns("scode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' Zeroing here lets lname keep its full header width once scode has already given
                ' up space for the check column.
                ChkWidth = 0
            End If

            I = I + 1
            ' When the code column is off, ChkWidth is still 30, so a 200-pixel name header gives
            ' a 170-pixel name column.
            DGV.Columns("lname").Width = lblHeaderName.Width - ChkWidth
            DGV.Columns("lname").Visible = True
            DGV.Columns("lname").DisplayIndex = I
            DGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Else

            If Setting.AskLedgerCode <> "N" Then
                I = I + 1
                DGV.Columns("scode").Width = lblHeaderCode.Width
                DGV.Columns("scode").Visible = True
                DGV.Columns("scode").DisplayIndex = I
                DGV.Columns("scode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            End If

            I = I + 1
            DGV.Columns("lname").Width = lblHeaderName.Width
            DGV.Columns("lname").Visible = True
            DGV.Columns("lname").DisplayIndex = I
            DGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        End If

        I = I + 1
        DGV.Columns("city").Width = lblHeaderStation.Width
        DGV.Columns("city").Visible = True
        DGV.Columns("city").DisplayIndex = I
        DGV.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        I = I + 1
        DGV.Columns("balance1").Width = lblHeaderBalance.Width - 40
        DGV.Columns("balance1").Visible = True
        DGV.Columns("balance1").DisplayIndex = I
        ' Formatting zero with a pattern of Setting.Deci zeros builds the column's numeric format;
        ' for example, Deci 2 gives "0.00".
        DGV.Columns("balance1").DefaultCellStyle.Format = Format(0, "0." & New String("0"c, Setting.Deci))
        DGV.Columns("balance1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        I = I + 1
        DGV.Columns("baltype1").Width = 35
        DGV.Columns("baltype1").Visible = True
        DGV.Columns("baltype1").DisplayIndex = I
        DGV.Columns("baltype1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The balance columns still receive their width and display index before being hidden, so
        ' the columns before them keep the same positions either way.
        If Setting.LedgerBalanceInLedgerWindow = "N" Then
            DGV.Columns("balance1").Visible = False
            DGV.Columns("baltype1").Visible = False
        End If

    End Sub

End Class
