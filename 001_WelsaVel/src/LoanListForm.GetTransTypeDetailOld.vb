' When the voucher in the grid's current row matches the given number, reads that row's trimmed
' Type code and fills the TFindex slot of several shared arrays. mdisType, disType1, disType2,
' CheckChallan and transactionType are all written at that same index, and the title is then
' pushed to newTranForm(TFindex). TFindex must already point at a valid slot, and that slot's form
' must exist, before this runs.
Imports MaterialSkin


Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

#Region "LinkSeries_Mdiunit"

    ''' <summary>
    ''' vch is declared ByRef but only read here. DGV.CurrentRow must be set, since every cell
    ''' lookup uses its index.
    ''' </summary>
    Public Sub getTransTypeDetail_old(ByRef vch As Double)
        ' Both sides go through Val, so a cell holding "105" matches 105.0. When the numbers
        ' differ, nothing is written at all.
        If Val(DGV.Item("voucher", DGV.CurrentRow.Index).Value) = Val(vch) Then
            mdisType(TFindex) = Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value)
            ' Maps the code to a letter: S becomes G, C becomes P, lowercase v becomes X, and P,
            ' R, B, W, Q, O, L, D, V and X map to themselves. Any other code gives "". The string
            ' comparisons are case-sensitive, which is why "v" and "V" are treated separately.
            disType1(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", "G", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", "P", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", "R", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", "B", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", "W", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", "Q", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", "O", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", "P", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", "L", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", "D", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", "X", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", "V", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", "X", "")))))))))))))
            ' Puts each code into one of two groups. S, B, Q, O and L give "9", while P, R, W, C,
            ' D, v, V and X give "5". Unknown codes give "".
            disType2(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", "9", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", "9", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", "9", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", "9", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", "9", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", "5", "")))))))))))))

            ' A DBNull in the vcn cell marks the row as a challan. It sets CheckChallan to True
            ' and chooses the challan titles, whereas any value in vcn chooses the invoice and
            ' note titles.
            If IsDBNull(DGV.Item("vcn", DGV.CurrentRow.Index).Value) = True Then
                CheckChallan(TFindex) = True
                ' For example, Type "S" with a null vcn gives " MODIFY SALE CHALLAN", leading
                ' space included. Codes not listed give an empty title.
                transactionType(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", " MODIFY SALE CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", " MODIFY PURCHASE CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", " MODIFY SALE RETURN CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", " MODIFY PURCHASE RETURN CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", " MODIFY SALE RETURN CHALLAN(WASTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", " MODIFY PURCHASE RETURN CHALLAN(WASTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", " MODIFY REPL.ISSUE CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", " MODIFY REPL.RECEIVE CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", " MODIFY STOCK ISSUE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", " MODIFY STOCK RECEIVE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", " MODIFY QUATATION", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", " MODIFY SALE ORDER", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", " MODIFY PURHCASE ORDER", "")))))))))))))
            Else
                CheckChallan(TFindex) = False
                ' Only S, P, R, B, W, Q, O and C get different titles from the challan branch. L,
                ' D, v, V and X produce the same text in both branches.
                transactionType(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", " MODIFY SALE INVOICE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", " MODIFY PURCHASE INVOICE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", " MODIFY SALE RETURN(CREDIT NOTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", " MODIFY PURCHASE RETURN(DEBIT NOTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", " MODIFY SALE RETURN(CREDIT NOTE)(WASTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", " MODIFY PURCHASE RETURN(DEBIT NOTE)(WASTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", " MODIFY REPL.ISSUE(DEBIT NOTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", " MODIFY REPL.RECEIVE(CREDIT NOTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", " MODIFY STOCK ISSUE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", " MODIFY STOCK RECEIVE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", " MODIFY QUATATION", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", " MODIFY SALE ORDER", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", " MODIFY PURHCASE ORDER", "")))))))))))))
            End If
            ' The form in the same slot receives whichever title was chosen, including "" for an
            ' unknown code.
            newTranForm(TFindex).MyTransTitle = transactionType(TFindex)
        End If

    End Sub

#End Region


End Class
