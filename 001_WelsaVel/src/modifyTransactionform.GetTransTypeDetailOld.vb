' Reads the type code and "vcn" cell from the currently selected row of the grid DGV and turns
' them into per-transaction settings stored in arrays at slot TFindex. Only if that row's voucher
' cell matches vch does it fill mdistype, disType1, disType2, CheckChallan and transactionType,
' then push the chosen title onto newTranForm(TFindex). All of these arrays, TFindex and the
' newTranForm entry are form-level state that must be sized and set before the call. On a voucher
' mismatch nothing is written, so the slot keeps whatever values it held before.
Imports WelsaVel.AI
Imports WelsaVel.AutomationServices
Imports WavesWhatsApp
Imports WelsaVel.RestApi

Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vch is passed ByRef but only read here; DGV.CurrentRow must be set, since every cell read
    ''' below indexes through it.
    ''' </summary>
    Public Sub getTransTypeDetail_old(ByRef vch As Double)
        ' Both sides go through Val, so the match is numeric: a cell holding "0012" matches vch =
        ' 12, and vch is formatted with CStr before parsing back.
        If (Val(DGV("voucher", DGV.CurrentRow.Index).Value) = Val(CStr(vch))) Then
            ' The raw trimmed type code is kept as is; the two mappings below derive other values
            ' from the same code.
            mdistype(TFindex) = Trim(DGV("Type", DGV.CurrentRow.Index).Value)


            ' IIf evaluates every branch, so each nested Trim call runs whatever the code is. The
            ' letter mapping is mostly identity, with these exceptions: "S" gives "G", "C" gives
            ' "P", and lowercase "v" gives "X", the same as "X". Any code not listed yields an
            ' empty string.
            disType1(TFindex) = IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "S", "G",
                                       IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "P", "P",
                                          IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "R", "R",
                                          IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "B", "B",
                                             IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "W", "W",
                                                IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "Q", "Q",
                                                   IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "O", "O",
                                                      IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "C", "P",
                                                         IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "L", "L",
                                                            IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "D", "D",
                                                               IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "v", "X",
                                                                  IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "V", "V",
                                                                     IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "X", "X", "")))))))))))))
            ' Each known code maps to either "9" or "5"; for example "S", "B", "Q", "O" and "L"
            ' give "9", while "P", "R", "W", "C", "D", "v", "V" and "X" give "5". An unknown code
            ' gives an empty string.
            disType2(TFindex) = IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "S", "9",
                                       IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "P", "5",
                                          IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "R", "5",
                                          IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "B", "9",
                                             IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "W", "5",
                                                IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "Q", "9",
                                                   IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "O", "9",
                                                      IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "C", "5",
                                                         IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "L", "9",
                                                            IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "D", "5",
                                                               IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "v", "5",
                                                                  IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "V", "5",
                                                                     IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "X", "5", "")))))))))))))


            ' A DBNull in the row's "vcn" cell selects the challan branch, and any other value,
            ' including an empty string, selects the invoice branch.
            If IsDBNull(DGV("vcn", DGV.CurrentRow.Index).Value) Then
                ' The flag records which branch was taken, so later code can tell a challan record
                ' from an invoice record without re-reading the grid.
                CheckChallan(TFindex) = True
                ' Titles start with a space and are chosen by the same code list as above; for
                ' example "R" becomes " MODIFY SALE RETURN CHALLAN". An unlisted code yields an
                ' empty title.
                transactionType(TFindex) = IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "S", " MODIFY SALE CHALLAN",
                                   IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "P", " MODIFY PURCHASE CHALLAN",
                                          IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "R", " MODIFY SALE RETURN CHALLAN",
                                          IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "B", " MODIFY PURCHASE RETURN CHALLAN",
                                              IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "W", " MODIFY SALE RETURN CHALLAN(WASTE)",
                                                 IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "Q", " MODIFY PURCHASE RETURN CHALLAN(WASTE)",
                                                     IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "O", " MODIFY REPL.ISSUE CHALLAN",
                                                         IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "C", " MODIFY REPL.RECEIVE CHALLAN",
                                                             IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "L", " MODIFY STOCK ISSUE",
                                                                 IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "D", " MODIFY STOCK RECEIVE",
                                                               IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "v", " MODIFY QUATATION",
                                                                 IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "V", " MODIFY SALE ORDER",
                                                                     IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "X", " MODIFY PURHCASE ORDER", "")))))))))))))
            Else
                ' The invoice branch clears the flag explicitly, so a stale True from an earlier
                ' call on the same slot is overwritten.
                CheckChallan(TFindex) = False
                ' Codes "L", "D", "v", "V" and "X" get the same titles here as in the challan
                ' branch; only CheckChallan differs for them. For example "R" becomes " MODIFY
                ' SALE RETURN(CREDIT NOTE)".
                transactionType(TFindex) = IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "S", " MODIFY SALE INVOICE",
                                   IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "P", " MODIFY PURCHASE INVOICE",
                                          IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "R", " MODIFY SALE RETURN(CREDIT NOTE)",
                                          IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "B", " MODIFY PURCHASE RETURN(DEBIT NOTE)",
                                              IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "W", " MODIFY SALE RETURN(CREDIT NOTE)(WASTE)",
                                                  IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "Q", " MODIFY PURCHASE RETURN(DEBIT NOTE)(WASTE)",
                                                     IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "O", " MODIFY REPL.ISSUE(DEBIT NOTE)",
                                                         IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "C", " MODIFY REPL.RECEIVE(CREDIT NOTE)",
                                                             IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "L", " MODIFY STOCK ISSUE",
                                                                 IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "D", " MODIFY STOCK RECEIVE",
                                                               IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "v", " MODIFY QUATATION",
                                                                 IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "V", " MODIFY SALE ORDER",
                                                                     IIf(Trim(DGV("Type", DGV.CurrentRow.Index).Value) = "X", " MODIFY PURHCASE ORDER", "")))))))))))))
            End If
            ' This runs after either branch has set transactionType, so the title copied onto the
            ' form always matches the current row. newTranForm(TFindex) must already hold an
            ' instance, or this line fails.
            newTranForm(TFindex).MyTransTitle = transactionType(TFindex)

        End If

    End Sub
End Class
