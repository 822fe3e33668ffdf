' Updates dispatch rows for pending vouchers, cancels an old voucher across several tables, and
' sets this form's colours from its transaction type. updatePendingStatus_Account reads the
' comma-separated voucher list in myPendingVoucher and the challans in dtDis. It passes them as
' positional OleDb parameters built by VoucherInList, then resets the list to "0".
' CancelOldTransaction reads a voucher's rows before deleting them, so their pcode values can
' still be put into LedgerCodesOf_DeletedVouchers. Each database step opens and closes the shared
' connection around a single command.
Imports System.Data.OleDb
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Web.UI.WebControls
Imports WavesWhatsApp
Imports WavesWhatsApp.Message

Partial Friend Class transactionform
	Inherits System.Windows.Forms.Form

	Private Sub updatePendingStatus_Account(ByVal sno As Integer)

		' "0" means no pending voucher; with it both branches are skipped.
		If myPendingVoucher = String.Empty Then myPendingVoucher = "0"
		myPendingVoucherChallan = "'0'"
		Dim challans As New System.Collections.Generic.List(Of String)
		' Seeding "0" keeps the challan IN list from being empty when no row in dtDis has a
		' challan.
		challans.Add("0")
		For Each dd As DataRow In dtDis.Rows
			' Blank and DBNull challans are skipped, since DBNull & "" gives "".
			If Trim(dd!challan & String.Empty).Length > 0 Then
				' Single quotes are doubled, so O'B becomes 'O''B' in this quoted list.
				myPendingVoucherChallan = myPendingVoucherChallan & ",'" & Replace(dd!challan & String.Empty, "'", "''") & "'"
				challans.Add(dd!challan & String.Empty)
			End If
		Next

		' sno 1 sets account 'N' only on rows that match both a pending voucher and a challan. sno
		' 2 sets 'C' on every row of the pending vouchers. Any other sno changes nothing but still
		' clears the list.
		If sno = 1 And myPendingVoucher <> "0" Then
			Dim con As New OleDbConnection
			con.ConnectionString = connectionString
			con.Open()
			Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = con}
			' OleDb binds parameters by position, so the voucher parameters must be added before
			' the challan ones to match the order of the ? marks in the query.
			Dim voucherMarks As String = VoucherInList(cmd, myPendingVoucher)
			Dim challanMarks As New System.Collections.Generic.List(Of String)
			For Each ch As String In challans
				cmd.Parameters.AddWithValue("@c" & challanMarks.Count, ch)
				challanMarks.Add("?")
			Next
			Dim updateQuery As String = "update mdis set account='N' where voucher in (" & voucherMarks & ") and challan in (" & String.Join(",", challanMarks) & ") "
			cmd.CommandText = updateQuery
			cmd.ExecuteNonQuery()
			con.Close()
		ElseIf sno = 2 And myPendingVoucher <> "0" Then
			Dim con As New OleDbConnection
			con.ConnectionString = connectionString
			con.Open()
			Dim cmd As OleDbCommand = New OleDbCommand With {.Connection = con}
			Dim updateQuery As String = "update mdis set account='C' where voucher in (" & VoucherInList(cmd, myPendingVoucher) & ")"
			cmd.CommandText = updateQuery
			cmd.ExecuteNonQuery()
			con.Close()
		End If

		' Clearing the list here means a repeat call does nothing until new vouchers are queued.
		myPendingVoucher = "0"

	End Sub

	''' <summary>
	''' Adds one Double parameter per non-blank comma item and returns matching marks. For example,
	''' "12, 15,,20" gives parameters 12, 15 and 20 and returns "?,?,?". A non-numeric item throws a
	''' FormatException from Double.Parse.
	''' </summary>
	Private Shared Function VoucherInList(ByVal cmd As OleDbCommand, ByVal vouchers As String) As String
		Dim marks As New System.Collections.Generic.List(Of String)
		For Each item As String In vouchers.Split(","c)
			If item.Trim().Length > 0 Then
				cmd.Parameters.AddWithValue("@v" & marks.Count, Double.Parse(item.Trim(), System.Globalization.CultureInfo.InvariantCulture))
				marks.Add("?")
			End If
		Next
		Return String.Join(",", marks)
	End Function


	Public Sub CancelOldTransaction(ByRef mvch As Double, ByVal entryno As String)
		Dim con As New OleDbConnection
		Try

			con.ConnectionString = connectionString
			' The rows are read before the delete so their pcode values are still available for
			' the ledger list at the end.
			Dim q As String = "select * from vouchers where voucher=" & mvch
			Dim cmd As New OleDbCommand
			cmd = New OleDbCommand
			cmd.Connection = con
			cmd.CommandText = q
			Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
			Dim dt As New DataTable
			con.Open()
			da.Fill(dt)
			con.Close()
			q = "delete from vouchers where voucher=" & mvch
			cmd = New OleDbCommand
			cmd.Connection = con
			cmd.CommandText = q
			con.Open()
			cmd.ExecuteNonQuery()
			con.Close()

			'for deleting row from reconcile table after cancellation of entry
			cmd = New OleDbCommand
			cmd.Connection = con
			cmd.CommandText = "delete from pendings where voucher=" & mvch
			con.Open()
			cmd.ExecuteNonQuery()
			con.Close()

			cmd = New OleDbCommand
			cmd.Connection = con
			cmd.CommandText = "delete from pend where voucher=" & mvch
			con.Open()
			cmd.ExecuteNonQuery()
			con.Close()

			' dis rows are kept but tagged 'CANCEL', matched on vcn. A Nothing entryno is bound as
			' an empty string.
			q = "update dis set mfritem='CANCEL' where voucher=" & mvch & " and vcn=?"
			cmd = New OleDbCommand
			cmd.Connection = con
			cmd.CommandText = q
			cmd.Parameters.AddWithValue("@vcn", If(entryno, String.Empty))
			con.Open()
			cmd.ExecuteNonQuery()
			con.Close()

			' With MeAsChallan set, entryno is matched against challan instead of vcn.
			If MeAsChallan = False Then
				q = "update mdis set canc='Y' where voucher=" & mvch & " and vcn=?"
			Else
				q = "update mdis set canc='Y'  where voucher=" & mvch & " and challan=?"
			End If
			cmd = New OleDbCommand
			cmd.Connection = con
			cmd.CommandText = q
			cmd.Parameters.AddWithValue("@entryno", If(entryno, String.Empty))
			con.Open()
			cmd.ExecuteNonQuery()
			con.Close()

			' Party codes A1 and B2 become "'A1','B2'" once the trailing comma is cut. If no
			' voucher rows were found, the previous value is left as it was.
			If dt.Rows.Count > 0 Then
				Dim pcd As String = String.Empty
				For Each dd As DataRow In dt.Rows
					pcd = pcd & "'" & dd!pcode & "',"
				Next
				If pcd.Length > 0 Then pcd = Mid(pcd, 1, Len(pcd) - 1)
				LedgerCodesOf_DeletedVouchers = pcd
			End If

		Catch ex As Exception
			con.Close()
			MsgBox("Error when canceling transaction")
		End Try
	End Sub

	Sub GetColorFromColorTheme()

		' Each type letter picks one of twelve colour menus. An unlisted letter loads nothing, so
		' the current Color values are what get copied below.
		If mdistype(TFindex) = "S" Then
			Load_Color_From_ColorMenu(ColorMenu.Window1)
		ElseIf mdistype(TFindex) = "P" Then
			Load_Color_From_ColorMenu(ColorMenu.Window2)
		ElseIf mdistype(TFindex) = "R" Then
			Load_Color_From_ColorMenu(ColorMenu.Window3)
		ElseIf mdistype(TFindex) = "B" Then
			Load_Color_From_ColorMenu(ColorMenu.Window4)
		ElseIf mdistype(TFindex) = "W" Then
			Load_Color_From_ColorMenu(ColorMenu.Window5)
		ElseIf mdistype(TFindex) = "Q" Then
			Load_Color_From_ColorMenu(ColorMenu.Window6)
		ElseIf mdistype(TFindex) = "O" Then
			Load_Color_From_ColorMenu(ColorMenu.Window7)
		ElseIf mdistype(TFindex) = "C" Then
			Load_Color_From_ColorMenu(ColorMenu.Window8)
		ElseIf mdistype(TFindex) = "L" Then
			Load_Color_From_ColorMenu(ColorMenu.Window9)
		ElseIf mdistype(TFindex) = "D" Then
			Load_Color_From_ColorMenu(ColorMenu.Window10)
		ElseIf mdistype(TFindex) = "V" Then
			Load_Color_From_ColorMenu(ColorMenu.Window11)
		ElseIf mdistype(TFindex) = "X" Then
			Load_Color_From_ColorMenu(ColorMenu.Window12)
		End If

		colorMybaseBack = ColorFormBack
		colorMybaseLabelFore = ColorLableFore
		colorMybaseTextFore = ColorTextFore
		colorMybaseSelectedBack = ColorSelectedBack
		colorMybaseSelectedFore = ColorSelectedFore
		ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

	End Sub

End Class
