' Builds a paged data-entry screen from the setups table: each matching row becomes a question
' label and an answer box, stacked PP to a panel, with one panel shown at a time. A box starts
' with a slice of a field from the first row of dtSlipno, cut at that setup's Position and Length.
' Update_Dt writes every box back into the same slice of every dtSlipno row. Load_Setups must run
' before the key handlers, because they index the arrays it sizes, and TextIndex and j carry the
' current box and the visible panel between handlers.
Imports System.Data.OleDb
Friend Class stptransactionform
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Answer boxes indexed 1 to stpcount in query order; slot 0 stays empty, and the stp* arrays
    ''' share this index.
    ''' </summary>
    Public ATextBox() As TextBox
    ''' <summary>
    ''' Current box for the key handlers; only Load_Setups and the key handlers set it, so it
    ''' follows keyboard moves, not mouse clicks.
    ''' </summary>
    Public TextIndex As Integer
    Public PP As Integer
    ''' <summary>
    ''' The Handles clauses below name this field, but the generated boxes reach those handlers
    ''' through AddHandler in Load_Setups.
    ''' </summary>
    Private WithEvents ctlATextBox As TextBox
    Private WithEvents ctlfRAME As Panel
    Public Frame1() As Panel
	Private FrmCount As Short
	Private i As Object
	''' <summary>
	''' Holds stpcount Mod PP while panels are counted, then the 1-based number of the panel being
	''' filled or shown.
	''' </summary>
	Private j As Short
	''' <summary>
	''' Row slot inside the current panel, from 1 to PP; a control's top is 30 * tp + 20.
	''' </summary>
	Private tp As Double
    Private ALabel() As Label

    ''' <summary>
    ''' Fills the main area from the top-left corner; the question list is built later by
    ''' Load_Setups.
    ''' </summary>
    Public Sub stptransactionform_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.BackColor = Color.White
        Me.Width = MainWidth
        Me.Height = MainHeight
         Me.Top = 0
		Me.Left = 0
		lblHeader.Text = "Setups for " & softsetupmenuform.softsetupType
		lblHeader.Width = Me.Width
	End Sub
    ''' <summary>
    ''' Queries the setups, then creates the panels, labels and boxes and fills the stp* arrays that
    ''' Update_Dt and the key handlers read.
    ''' </summary>
    Public Sub Load_Setups()
        

        ' Rows of 30 pixels that fit under the header, less one; a height of 800 with a 40-pixel
        ' header gives 760 / 30 - 1, about 24.3, which CInt rounds to 24.
        PP = CInt(((Me.Height - lblHeader.Height) / 30) - 1)

        Dim DMyDataSet As New DataSet
        Dim dm As DataRow = dtSlipno.Rows(0)
        Dim sqlstr As String
        Dim sqlparams As New List(Of String)
        Dim locn As Integer
        ' "ALL" skips the style filter, so its branch adds no parameter.
        If softsetupmenuform.softsetupType = "ALL" Then
            sqlstr = "select * from setups where style is not null "
        Else
            sqlstr = "select * from setups where style= ? "
            sqlparams.Add(softsetupmenuform.softsetupType)
        End If
        If Trim(txtSearch.Text).ToString.Length > 0 Then
            If txtWhere.Text = "In Start" Then
                locn = Len(txtSearch.Text.Trim())
                If txtSearch.Text.Trim.Length > 0 Then
                    ' Prefix match: compares the first locn characters of question with the
                    ' trimmed search text.
                    sqlstr = sqlstr & " and mid(question,1," & locn & ")= ? "
                    sqlparams.Add(txtSearch.Text.Trim)
                End If
            ElseIf txtWhere.Text = "Anywhere" Then
                If txtSearch.Text.Trim.Length > 0 Then
                    sqlstr = sqlstr & " and question Like ? "
                    sqlparams.Add("%" & txtSearch.Text.Trim & "%")
                End If
            End If
        End If
        sqlstr = sqlstr & " order by serial"


        Dim DMyOleDbConnection As New OleDb.OleDbConnection
        Dim DMyOleDbDataAdapter As OleDb.OleDbDataAdapter
        DMyOleDbConnection.ConnectionString = connectionString
        DMyOleDbConnection.Open()
        DMyOleDbDataAdapter = New OleDb.OleDbDataAdapter(sqlstr, DMyOleDbConnection)
        ' OLE DB parameters bind by position, so they are added in the order their ? markers
        ' appear in sqlstr.
        For Each sqlparam As String In sqlparams
            DMyOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("?", sqlparam)
        Next

        DMyOleDbDataAdapter.Fill(DMyDataSet, "setups_Table")
        DMyOleDbConnection.Close()

        If DMyDataSet.Tables(0).Rows.Count > 0 Then
            Dim mm As Integer
            Try
                panelSearch.Visible = False
                panelShadow.Visible = False
                stpcount = DMyDataSet.Tables(0).Rows.Count
                ' Panels needed: 50 setups with PP 24 give CShort(2.08) = 2 and a remainder of 2,
                ' so FrmCount becomes 3.
                FrmCount = CShort((stpcount) / PP)
                j = CShort(stpcount Mod PP)
                If FrmCount <= 1 Then FrmCount = 1
                If j > 0 Then FrmCount = FrmCount + 1
                ReDim ALabel(stpcount)
                ReDim Frame1(FrmCount)
                ReDim ATextBox(stpcount)
                ReDim stpsrno(stpcount)
                ReDim stpfldname(stpcount)
                ReDim stptxtstring(stpcount)
                ReDim stppos(stpcount)
                ReDim stplen(stpcount)
                ReDim stpnewtxt(stpcount)

                ' Panels are numbered from 1 and all start hidden; only panel 1 is shown after the
                ' rows are placed.
                For mm = 1 To FrmCount
                    Frame1(mm) = New Panel
                    Frame1(mm).Parent = Me
                    Frame1(mm).Name = "FRAME1" & mm
                    Frame1(mm).Height = MainHeight
                    Frame1(mm).Width = MainWidth
                    Frame1(mm).Left = 0
                    Frame1(mm).Top = 0
                    Frame1(mm).BackColor = Me.BackColor
                    Frame1(mm).Visible = False
                    Me.Controls.Add(Frame1(mm))
                Next

                j = 1
                i = 0
                tp = 1

                ' Rows fill panel j until i reaches PP * j; then j advances and tp restarts at 1.
                For Each dmr As DataRow In DMyDataSet.Tables("setups_Table").Rows
                    i += 1
                    ALabel(i) = New Label
                    Frame1(j).Controls.Add(ALabel(i))

                    ALabel(i).Name = "Label" & Val(dmr("serial").ToString())
                    ALabel(i).Text = IIf((i < 10), "  " & i, IIf(i > 9 And i < 100, " " & i, i)) & " . " & dmr("question").ToString()
                    ' Pads to a total of 131 characters, with dots on even rows and dashes on odd
                    ' ones, so the lines end evenly.
                    ALabel(i).Text = LTrim(ALabel(i).Text) & " " & New String(IIf(i Mod 2 = 0, ".", "-"), 130 - LTrim(ALabel(i).Text).Length)
                    If txtSearch.Text.Trim.Length > 0 Then
                        ' Matching text is shown in upper case; Replace compares case-sensitively,
                        ' so only exact-case occurrences change.
                        ALabel(i).Text = Replace(ALabel(i).Text, txtSearch.Text.Trim, UCase(txtSearch.Text.Trim))
                    End If
                    ALabel(i).Width = MainWidth - 300
                    ALabel(i).Visible = True
                    ALabel(i).Top = 30 * tp + 20
                    ALabel(i).Height = 30
                    ALabel(i).Left = 10
                    ALabel(i).Font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
                    ALabel(i).BackColor = Color.Transparent
                    ALabel(i).ForeColor = Color.Blue
                    ATextBox(i) = New TextBox
                    Frame1(j).Controls.Add(ATextBox(i))
                    AddHandler ATextBox(i).KeyPress, AddressOf ATextBox_KeyPress
                    AddHandler ATextBox(i).KeyUp, AddressOf ctlATextBox_KeyUp
                    AddHandler ATextBox(i).LostFocus, AddressOf ATextBox_Leave
                    AddHandler ATextBox(i).GotFocus, AddressOf ATextBox_Enter
                    ATextBox(i).Name = "ATextBox" & i
                    ' Tab order follows the serial column, not the query's row order.
                    ATextBox(i).TabIndex = Val(dmr("serial").ToString())
                    ATextBox(i).Parent = Frame1(j)
                    ' Starting value is Mid of the named field in dtSlipno's first row; a Position
                    ' of 3 and a Length of 2 on "ABCDEFG" give "CD".
                    ATextBox(i).Text = Mid(dm(Trim(dmr("fldname").ToString())).ToString, Val(dmr("Position").ToString()), Val(dmr("Length").ToString()))
                    ATextBox(i).Left = ALabel(i).Width + 20
                    ATextBox(i).Top = 30 * tp + 20
                    ATextBox(i).Height = 30
                    If Len(ATextBox(i).Text) > 0 Then
                        ' About 15 pixels per character of the 15-point Courier font; an empty box
                        ' gets 100.
                        ATextBox(i).Width = Len(ATextBox(i).Text) * 15
                    Else
                        ATextBox(i).Width = 100
                    End If
                    ATextBox(i).Visible = True
                    ATextBox(i).Font = New System.Drawing.Font("Courier New", 15, FontStyle.Bold)
                    ATextBox(i).ForeColor = Color.Navy
                    ATextBox(i).BackColor = Me.BackColor
                    ATextBox(i).BorderStyle = BorderStyle.None
                    ' A non-empty answer holds the allowed choices, so the box cannot be typed in
                    ' and ChangeTextForAll sets its value from that list.
                    If Trim(dmr("answer").ToString()) <> "" Then
                        ATextBox(i).ReadOnly = True
                    End If
                    
                    stpsrno(i) = Val(dmr("serial").ToString())
                    stpfldname(i) = Trim(dmr("fldname").ToString())
                    stptxtstring(i) = Trim(dmr("answer").ToString())
                    stppos(i) = Val(dmr("Position").ToString())
                    stplen(i) = Val(dmr("Length").ToString())

                    tp = tp + 1
                    ' After PP rows the next row starts the next panel at its top slot.
                    If i = (PP * j) Then
                        j = j + 1
                        tp = 1
                    End If
                Next
                ' Filling ends on the last panel, so j goes back to 1 to match the panel shown.
                j = 1
                TextIndex = 1
                ATextBox(TextIndex).Focus()
                Frame1(j).Visible = True
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            MsgBox("Not Found")
            txtSearch.Text = ""
            txtSearch.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Escape saves and returns to the menu; Enter moves to the next box, switching panels at a
    ''' page boundary, or saves and returns after the last box.
    ''' </summary>
    Public Sub ATextBox_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ctlATextBox.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim TextBoxIndex_Renamed As Integer
        TextBoxIndex_Renamed = Me.TextIndex

        If KeyAscii = 27 Then
            Update_Dt()
            Me.Close()
            softsetupmenuform.Visible = True
            softsetupmenuform.AlignMe()
        End If

        If KeyAscii = 13 Then
            If TextBoxIndex_Renamed + 1 <= stpcount Then
                TextBoxIndex_Renamed = TextBoxIndex_Renamed + 1
                If TextBoxIndex_Renamed > (PP * j) Then
                    j = j + 1
                    Frame1(j).Visible = True
                    Frame1(j - 1).Visible = False
                End If
                ATextBox(TextBoxIndex_Renamed).Focus()
            Else
                Update_Dt()
                Me.Close()
                softsetupmenuform.Visible = True
                softsetupmenuform.AlignMe()
            End If
        End If

        ' Runs on the box that is current after any Enter move, with its answer list as the
        ' choices, then refits the width to the new text.
        If ATextBox(TextBoxIndex_Renamed).ReadOnly = True Then
            ChangeTextForAll(Me, KeyAscii, ATextBox(TextBoxIndex_Renamed), Trim(stptxtstring(TextBoxIndex_Renamed)))
            ATextBox(TextBoxIndex_Renamed).Width = Len(ATextBox(TextBoxIndex_Renamed).Text) * 15
        End If

        ' The code is written back to the event, and a zero code marks the key handled so nothing
        ' is typed.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        Me.TextIndex = TextBoxIndex_Renamed

    End Sub
    Private Sub ATextBox_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ctlATextBox.GotFocus
        eventSender.BackColor = Color.DarkGreen
        eventSender.ForeColor = Color.White
    End Sub

    Private Sub ATextBox_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ctlATextBox.LostFocus
        eventSender.BackColor = Me.BackColor
        eventSender.ForeColor = Color.Navy
    End Sub

    ''' <summary>
    ''' Up and Down move one box, showing the previous or next panel when the index crosses a
    ''' multiple of PP; Up on the first box or Down on the last saves and returns to the menu.
    ''' </summary>
    Private Sub ctlATextBox_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ctlATextBox.KeyUp
        Dim KeyCode As Short = e.KeyCode
        Dim TextBoxIndex_Renamed As Integer = Me.TextIndex
        If KeyCode = System.Windows.Forms.Keys.Up Then
            If TextBoxIndex_Renamed - 1 >= 1 Then
                TextBoxIndex_Renamed = TextBoxIndex_Renamed - 1
                ' With PP 24 on panel 2, moving from box 25 to 24 gives 24 <= 24, so panel 1 is
                ' shown.
                If TextBoxIndex_Renamed <= (PP * (j - 1)) Then
                    j = j - 1
                    Frame1(j).Visible = True
                    Frame1(j + 1).Visible = False
                End If
                ATextBox(TextBoxIndex_Renamed).Focus()
            Else
                Update_Dt()
                Me.Close()
                softsetupmenuform.Visible = True
                softsetupmenuform.AlignMe()
            End If
        End If
        If KeyCode = System.Windows.Forms.Keys.Down Then
            If TextBoxIndex_Renamed + 1 <= stpcount Then
                TextBoxIndex_Renamed = TextBoxIndex_Renamed + 1
                If TextBoxIndex_Renamed > (PP * j) Then
                    j = j + 1
                    Frame1(j).Visible = True
                    Frame1(j - 1).Visible = False
                End If
                ATextBox(TextBoxIndex_Renamed).Focus()
            Else
                Update_Dt()
                Me.Close()
                softsetupmenuform.Visible = True
                softsetupmenuform.AlignMe()
            End If
        End If
        Me.TextIndex = TextBoxIndex_Renamed
    End Sub
    Private Sub txtS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Enter, txtWhere.Enter
        eventSender.BackColor = Color.DarkGreen
        eventSender.ForeColor = Color.White
    End Sub

    Private Sub txtS_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Leave, txtWhere.Leave
        eventSender.BackColor = Color.LavenderBlush
        eventSender.ForeColor = Color.Navy
    End Sub

	
	''' <summary>
	''' Escape leaves without saving; Enter in txtSearch moves to txtWhere, and Enter in txtWhere
	''' runs the query.
	''' </summary>
	Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown, txtWhere.KeyDown
		Dim KeyCode As Short = e.KeyCode
		If KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
            softsetupmenuform.Close()
            softsetupmenuform.Show()
		End If
		If KeyCode = System.Windows.Forms.Keys.Enter Then
			If sender.Name = "txtSearch" Then
				txtWhere.Focus()
			Else
                Load_Setups()
                ' panelSearch is hidden only when rows were found, so the first box gets focus
                ' only after a successful load.
                If panelSearch.Visible = False Then ATextBox(TextIndex).Focus()
            End If
        End If
        If sender.Name = "txtWhere" Then
            ' txtWhere's choices are the two match modes that Load_Setups checks.
            ChangeTextForAll(Me, KeyCode, txtWhere, "Anywhere,In Start")

        End If
    End Sub
    ''' <summary>
    ''' Pads each field with 250 spaces and overwrites the characters at the setup's position with
    ''' the box text, cut or space-padded to exactly the setup's length.
    ''' </summary>
    Private Sub Update_Dt()
        Dim jj As Integer
        Dim kk As Integer
        Dim rw As DataRow
        Dim ustr As String = String.Empty

        For jj = 0 To dtSlipno.Rows.Count - 1
            rw = dtSlipno.Rows(jj)
            For kk = 1 To stpcount
                ustr = rw(stpfldname(kk)).ToString & Space(250)
                ' With field "ABCDEFG", Position 3, Length 2 and text "X", the slice becomes "X ",
                ' giving "ABX EFG" plus the padding.
                Mid(ustr, stppos(kk), stplen(kk)) = Mid(ATextBox(kk).Text, 1, stplen(kk)) & Space(stplen(kk) - Len(Mid(ATextBox(kk).Text, 1, stplen(kk))))
                dtSlipno.Rows(jj).Item(stpfldname(kk)) = ustr
            Next
            ' AcceptChanges marks each row as unchanged right after its fields are written.
            dtSlipno.AcceptChanges()
        Next
    End Sub
End Class
