' Classifies the voucher selected in the grid DGV and records its type details in arrays indexed
' by TFindex. It then passes a readable title to the transaction form stored at that same slot.
' The method reads the current row's Type code, derives two secondary codes from it, and picks
' challan or invoice wording depending on whether the row's vcn cell is null. TFindex, the arrays
' and newTranForm are shared with the rest of the class, so the TFindex slot of newTranForm must
' already hold a form before this runs.
Imports System.Data.SqlClient
Imports Newtonsoft.Json


Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization
Imports System.Security.Cryptography

Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when the passed voucher number matches the current row, and searches no other
    ''' rows, so callers must position the grid's current row first. vch is taken ByRef but never
    ''' assigned here, so the caller's value is unchanged.
    ''' </summary>
    Public Sub getTransTypeDetail_old(ByRef vch As Double)

        ' Both sides go through Val, so leading numeric text is compared as a number. For example,
        ' a vch of 1024 becomes "1024" and then 1024, and a voucher cell of "1024" or " 1024"
        ' matches. If the numbers differ, no array or form is touched.
        If (Val(DGV.Item("voucher", DGV.CurrentRow.Index).Value)) = Val(CStr(vch)) Then

            ' Keeps the raw trimmed code, with its case, alongside the mapped codes below.
            mdistype(TFindex) = Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value)

            ' Maps each Type code to a first code, mostly to itself: S gives G, C gives P, v gives
            ' X, and any unlisted code gives an empty string. Because IIf is a function, every
            ' nested comparison is evaluated and the cell is reread each time, whichever branch
            ' wins.
            disType1(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", "G",
                                    IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", "P",
                                        IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", "R",
                                            IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", "B",
                                                IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", "W",
                                                    IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", "Q",
                                                        IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", "O",
                                                            IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", "P",
                                                                IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", "L",
                                                                    IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", "D",
                                                                        IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", "X",
                                                            IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", "V",
                                                                IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", "X",
                                                        "")))))))))))))
            ' The second code is "9" for S, B, Q, O and L, and "5" for P, R, W, C, D, v, V and X.
            ' For example, a Type of "B" yields B and 9, while "C" yields P and 5.
            disType2(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", "9",
                                    IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", "5",
                                        IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", "5",
                                            IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", "9",
                                                IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", "5",
                                                    IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", "9",
                                                        IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", "9",
                                                            IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", "5",
                                                                IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", "9",
                                                            IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", "5",
                                                                IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", "5",
                                                                    IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", "5",
                                                                        IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", "5",
                                                        "")))))))))))))

            ' A null vcn cell selects challan wording, otherwise invoice or note wording is used,
            ' and the CheckChallan flag set in each branch records which one was taken.
            If IsDBNull(DGV.Item("vcn", DGV.CurrentRow.Index).Value) Then
                CheckChallan(TFindex) = True
                ' Titles start with a space and fall back to an empty string for unknown codes.
                ' Lowercase v is tested before uppercase V, and the two give different titles only
                ' where string comparison is case-sensitive.
                transactionType(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", " MODIFY SALE CHALLAN",
                                          IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", " MODIFY PURCHASE CHALLAN",
                                              IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", " MODIFY SALE RETURN CHALLAN",
                                                  IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", " MODIFY PURCHASE RETURN CHALLAN",
                                                      IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", " MODIFY SALE RETURN CHALLAN(WASTE)",
                                                          IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", " MODIFY PURCHASE RETURN CHALLAN(WASTE)",
                                                              IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", " MODIFY REPL.ISSUE CHALLAN",
                                                                  IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", " MODIFY REPL.RECEIVE CHALLAN",
                                                      IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", " MODIFY STOCK ISSUE",
                                                          IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", " MODIFY STOCK RECEIVE",
                                                              IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", " MODIFY QUATATION",
                                                                  IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", " MODIFY SALE ORDER",
                                                          IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", " MODIFY PURHCASE ORDER",
                                              "")))))))))))))
            Else
                CheckChallan(TFindex) = False
                ' Uses the same code list as the challan branch. S through Q, O and C switch to
                ' invoice, credit note or debit note wording, while L, D, v, V and X keep titles
                ' identical to the challan branch.
                transactionType(TFindex) = IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "S", " MODIFY SALE INVOICE",
                                               IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "P", " MODIFY PURCHASE INVOICE",
                                                   IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "R", " MODIFY SALE RETURN(CREDIT NOTE)",
                                                       IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "B", " MODIFY PURCHASE RETURN(DEBIT NOTE)",
                                                           IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "W", " MODIFY SALE RETURN(CREDIT NOTE)(WASTE)",
                                                               IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "Q", " MODIFY PURCHASE RETURN(DEBIT NOTE)(WASTE)",
                                                                   IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "O", " MODIFY REPL.ISSUE(DEBIT NOTE)",
                                                                       IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "C", " MODIFY REPL.RECEIVE(CREDIT NOTE)",
                                                      IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "L", " MODIFY STOCK ISSUE",
                                                          IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "D", " MODIFY STOCK RECEIVE",
                                                              IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "v", " MODIFY QUATATION",
                                                                  IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "V", " MODIFY SALE ORDER",
                                                          IIf(Trim(DGV.Item("Type", DGV.CurrentRow.Index).Value) = "X", " MODIFY PURHCASE ORDER",
                                              "")))))))))))))
            End If
            ' Pushes the chosen title to the transaction form in the same TFindex slot, so the
            ' title array and the form stay in step.
            newTranForm(TFindex).MyTransTitle = transactionType(TFindex)
        End If


    End Sub

End Class
