' Classifies the grid row the user has selected as one kind of transaction, then records that
' classification in several arrays at slot TFindex. The method first checks that the row's voucher
' matches the voucher number passed in. It then reads the row's one-letter Type code and writes
' the raw code, two derived codes and a challan flag, each to its own array. Finally it builds a
' title, picking a challan wording or an invoice wording according to the vcn cell, and gives it
' to the transaction form stored at that slot. Nothing is written when the voucher does not match.
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vch is only read and never assigned, so ByRef has no visible effect here. TFindex must
    ''' already be set and valid for every array written below, including newTranForm.
    ''' </summary>
    Public Sub getTransTypeDetail_old(ByRef vch As Double)

        ' Val is applied to both sides, so a cell holding the text "12" matches vch = 12.0.
        If Val(DGV.Item("voucher", DGV.CurrentRow.Index).Value) = Val(CStr(vch)) Then


            ' Stores the trimmed code with its case preserved, so "v" and "V" stay distinct.
            mdistype(TFindex) = Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value)

            ' Most codes map to themselves, but "S" becomes "G", "C" becomes "P" and lower-case
            ' "v" becomes "X". Any code not listed yields an empty string.
            disType1(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", "G", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", "P", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", "R", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", "B", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", "W", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", "Q", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", "O", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", "P", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", "L", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", "D", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", "X", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", "V", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", "X", "")))))))))))))

            ' Worked example: "S", "B", "Q", "O" and "L" give "9", and every other listed code
            ' gives "5". So a row of type "C" ends up with disType1 "P" and disType2 "5". An
            ' unlisted code gives an empty string.
            disType2(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", "9", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", "9", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", "9", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", "9", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", "9", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", "5", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", "5", "")))))))))))))

            ' Only a database null in vcn picks the challan titles. A value that is present, even
            ' an empty one, falls through to the invoice titles.
            If IsDBNull(DGV.Item("vcn", DGV.CurrentRow.Index).Value) Then
                CheckChallan(TFindex) = True
                ' The titles for "L", "D", "v", "V" and "X" are the same in both branches, so the
                ' challan flag is the only difference for those types.
                transactionType(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", " MODIFY SALE CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", " MODIFY PURCHASE CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", " MODIFY SALE RETURN CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", " MODIFY PURCHASE RETURN CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", " MODIFY SALE RETURN CHALLAN(WASTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", " MODIFY PURCHASE RETURN CHALLAN(WASTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", " MODIFY REPL.ISSUE CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", " MODIFY REPL.RECEIVE CHALLAN", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", " MODIFY STOCK ISSUE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", " MODIFY STOCK RECEIVE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", " MODIFY QUATATION", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", " MODIFY SALE ORDER", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", " MODIFY PURHCASE ORDER", "")))))))))))))
            Else
                CheckChallan(TFindex) = False
                transactionType(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", " MODIFY SALE INVOICE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", " MODIFY PURCHASE INVOICE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", " MODIFY SALE RETURN(CREDIT NOTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", " MODIFY PURCHASE RETURN(DEBIT NOTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", " MODIFY SALE RETURN(CREDIT NOTE)(WASTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", " MODIFY PURCHASE RETURN(DEBIT NOTE)(WASTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", " MODIFY REPL.ISSUE(DEBIT NOTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", " MODIFY REPL.RECEIVE(CREDIT NOTE)", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", " MODIFY STOCK ISSUE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", " MODIFY STOCK RECEIVE", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", " MODIFY QUATATION", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", " MODIFY SALE ORDER", IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", " MODIFY PURHCASE ORDER", "")))))))))))))
            End If
            ' The title reaches the form only through this assignment, so newTranForm(TFindex)
            ' must already hold a form instance.
            newTranForm(TFindex).MyTransTitle = transactionType(TFindex)
        End If

    End Sub


End Class
