' Produces the text for one named print variable when a printed document breaks a page, carries a
' total forward, or closes a group with a subtotal. Each routine first totals rows of disDs, then
' picks a result by Vari_Name and writes it to the shared Print_Text. Row counts come from rowno
' and OldRowNo, decimal places from Vari_Deci and page numbers from PageNo, all set by the caller
' beforehand. Any exception is shown in a message box, and Print_Text keeps whatever it held
' before.
Imports System.Data.SqlClient
Imports System.Math

Partial Module PrintingModule
#Region "Room Booking"

    ''' <summary>
    ''' Totals every row from 0 to rowno - 1 for the page-break footer. Rows with flag "5" on S or L
    ''' transactions, or flag "9" on P or D transactions, are subtracted rather than added.
    ''' </summary>
    Sub get_Variables_value_PAGEBREAK_LASER(ByRef vchno As Double)
        Try
            Dim Tqty As Double = 0
            Dim Tfree As Double = 0

            ' For example, rows with rate_qty 100 and 30, where the 30 row carries the subtracting
            ' flag, give Tqty = 70.
            For j1 As Integer = 0 To rowno - 1

                If (tranType = "S" And disDs.Rows(j1)("flag") = "5") Or (tranType = "L" And disDs.Rows(j1)("flag") = "5") _
                    Or (tranType = "P" And disDs.Rows(j1)("flag") = "9") Or (tranType = "D" And disDs.Rows(j1)("flag") = "9") Then
                    Tqty = Tqty - disDs.Rows(j1)("rate_qty")
                    ' Tfree counts both qty and free, so a row with qty 10 and free 2 moves the
                    ' total by 12.
                    Tfree = Tfree - (disDs.Rows(j1)("qty") + disDs.Rows(j1)("free"))
                Else
                    Tqty = Tqty + disDs.Rows(j1)("rate_qty")
                    Tfree = Tfree + (disDs.Rows(j1)("qty") + disDs.Rows(j1)("free"))
                End If
            Next

            Select Case Vari_Name

                ' Formatting codes are control sequences written straight into the output. They
                ' are repeated in each routine here so that every footer kind can switch styles.
                Case "BOLDON"
                    Print_Text = Chr(27) & "E"
                Case "BOLDOF"
                    Print_Text = Chr(27) & "F"
                Case "COMPON"
                    Print_Text = Chr(15)
                Case "COMPOF"
                    Print_Text = Chr(18)
                Case "DOUBON"
                    Print_Text = Chr(14)
                Case "DOUBOF"
                    Print_Text = Chr(20)
                Case "UNDON"
                    Print_Text = Chr(27) & "-1"
                Case "UNDOF"
                    Print_Text = Chr(27) & "-0"
                Case "SPACE"
                    Print_Text = ""
                Case "PAGENO"
                    ' The page-break footer shows the number of the next page.
                    Print_Text = PageNo + 1
                Case "BP_SUBTOTAL"
                    ' The format string has Vari_Deci zeros after the point. With Vari_Deci = 2
                    ' the pattern is "0.00", so 70 prints as "70.00".
                    Print_Text = Format(Tqty, "0." & New String("0", Vari_Deci))
                Case "BP_TOTQTY"
                    Print_Text = Format(Tfree, "0." & New String("0", Vari_Deci))
                Case Else
                    Print_Text = ""
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same signed total over rows 0 to rowno - 1 as the page-break routine, but only for
    ''' rate_qty. This gives the amount brought forward onto a new page.
    ''' </summary>
    Sub get_Variables_value_BROUGHT_LASER(ByRef vchno As Double)
        Try
            Dim Tamo As Double = 0
            For j1 As Integer = 0 To rowno - 1

                If (tranType = "S" And disDs.Rows(j1)("flag") = "5") Or (tranType = "L" And disDs.Rows(j1)("flag") = "5") _
                    Or (tranType = "P" And disDs.Rows(j1)("flag") = "9") Or (tranType = "D" And disDs.Rows(j1)("flag") = "9") Then
                    Tamo = Tamo - disDs.Rows(j1)("rate_qty")
                Else
                    Tamo = Tamo + disDs.Rows(j1)("rate_qty")
                End If

            Next

            Select Case Vari_Name
                Case "BOLDON"
                    Print_Text = Chr(27) & "E"
                Case "BOLDOF"
                    Print_Text = Chr(27) & "F"
                Case "COMPON"
                    Print_Text = Chr(15)
                Case "COMPOF"
                    Print_Text = Chr(18)
                Case "DOUBON"
                    Print_Text = Chr(14)
                Case "DOUBOF"
                    Print_Text = Chr(20)
                Case "UNDON"
                    Print_Text = Chr(27) & "-1"
                Case "UNDOF"
                    Print_Text = Chr(27) & "-0"
                Case "SPACE"
                    Print_Text = ""
                Case "PAGENO"
                    ' Unlike the page-break footer, this routine prints PageNo - 1.
                    Print_Text = PageNo - 1
                Case "BB_SUBTOTAL"
                    Print_Text = Format(Tamo, "0." & New String("0", Vari_Deci))
                Case Else
                    Print_Text = ""
            End Select

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Subtotals only the rows from OldRowNo to rowno - 1, which is the current block. Unlike the
    ''' other two routines, it applies no flag-based sign reversal.
    ''' </summary>
    Sub get_Variables_value_SUBTOTAL_LASER(ByVal RWNO As Integer, ByRef vchno As Double)
        Try

            Dim Qty As Double
            Dim totqty As Double
            Dim boxqty As Double
            Dim fqty As Double
            Dim TotalQty As Double
            Dim sstaamo As Double
            Dim disamo1 As Double
            Dim disamo2 As Double
            Dim vdisamo1 As Double
            Dim vdisamo2 As Double
            ' The block's last row supplies the group code used by BI_COMP.
            Dim r_W1 As DataRow = disDs.Rows(rowno - 1)

            For p1 As Integer = OldRowNo To rowno - 1
                Dim r_W As DataRow = disDs.Rows(p1)

                Qty = Qty + r_W("qty")
                ' Splits qty into whole packs and a remainder. With qty 25 and pack 12, boxqty
                ' gains 2 and totqty gains the remaining 1.
                totqty = totqty + (r_W("qty") - Int(r_W("qty") / r_W("pack")) * r_W("pack"))
                boxqty = boxqty + Int(r_W("qty") / r_W("pack"))
                fqty = fqty + r_W("free")
                TotalQty = TotalQty + r_W("rate_qty")

                sstaamo = sstaamo + r_W("sstaamo")

                disamo1 = disamo1 + r_W("discamo1")
                disamo2 = disamo2 + r_W("discamo2")

                ' A "U" discount type charges svdis per unit, so it is multiplied by qty. An "L"
                ' type adds svdis once as a lump sum.
                If r_W("vdisT1") = "U" Then
                    vdisamo1 = vdisamo1 + Val(r_W("qty") * r_W("svdis"))
                ElseIf r_W("vdisT1") = "L" Then
                    vdisamo1 = vdisamo1 + Val(r_W("svdis"))
                Else
                    vdisamo1 = 0
                End If

                ' The second value discount follows the same per-unit or lump-sum rule, using
                ' svdis1 and vdisT2.
                If r_W("vdisT2") = "U" Then
                    vdisamo2 = vdisamo2 + Val(r_W("qty") * r_W("svdis1"))
                ElseIf r_W("vdisT2") = "L" Then
                    vdisamo2 = vdisamo2 + Val(r_W("svdis1"))
                Else
                    vdisamo2 = 0
                End If

            Next p1
            Select Case Vari_Name

                Case "BOLDON"
                    Print_Text = Chr(27) & "E"
                Case "BOLDOF"
                    Print_Text = Chr(27) & "F"
                Case "COMPON"
                    Print_Text = Chr(15)
                Case "COMPOF"
                    Print_Text = Chr(18)
                Case "DOUBON"
                    Print_Text = Chr(14)
                Case "DOUBOF"
                    Print_Text = Chr(20)
                Case "UNDON"
                    Print_Text = Chr(27) & "-1"
                Case "UNDOF"
                    Print_Text = Chr(27) & "-0"
                Case "SPACE"
                    Print_Text = ""
                Case "PAGENO"
                    Print_Text = PageNo + 1
                Case "BI_COMP"
                    ' The group name is cut to Vari_Length characters so it fits its print field.
                    Print_Text = Left(Get_NameFrom_SupportAll(r_W1("gcode"), "GROUP"), Vari_Length)
                Case "BS_QTY"
                    Print_Text = Format(Qty, "0." & New String("0", Vari_Deci))
                Case "BS_QTYUNIT1"
                    Print_Text = Format(totqty, "0." & New String("0", Vari_Deci))
                Case "BS_QTYUNIT2"
                    Print_Text = Format(boxqty, "0." & New String("0", Vari_Deci))
                Case "BS_FQTY"
                    Print_Text = Format(fqty, "0." & New String("0", Vari_Deci))
                Case "BS_TOTQTY"
                    Print_Text = Format((Qty + fqty), "0." & New String("0", Vari_Deci))
                Case "BS_QTYFREE"
                    ' The free quantity is appended only when it is positive. With Vari_Deci = 2,
                    ' qty 10 and free 2 print "10.00+2.00", while free 0 prints just "10.00".
                    Print_Text = Format(Qty, "0." & New String("0", Vari_Deci)) & IIf(fqty > 0, "+" & Format(fqty, "0." & New String("0", Vari_Deci)), "")
                Case "BS_AMOUNT"
                    Print_Text = Format(TotalQty, "0." & New String("0", Vari_Deci))
                Case "BS_AMODIS"
                    ' The amount after discounts subtracts both percentage-style discount amounts
                    ' and both value discounts from the rate total.
                    Print_Text = Format(TotalQty - disamo1 - disamo2 - vdisamo1 - vdisamo2, "0." & New String("0", Vari_Deci))
                Case "BS_NETAMO"
                    ' Net amount adds tax back after the discounts. For example, 1000 - 50 - 20 -
                    ' 0 - 0 + 93 gives 1023.
                    Print_Text = Format(TotalQty - disamo1 - disamo2 - vdisamo1 - vdisamo2 + sstaamo, "0." & New String("0", Vari_Deci))
                Case "BS_TAXAMO"
                    Print_Text = Format(sstaamo, "0." & New String("0", Vari_Deci))
                Case "BS_DISA1"
                    Print_Text = Format(disamo1, "0." & New String("0", Vari_Deci))
                Case "BS_DISA2"
                    Print_Text = Format(disamo2, "0." & New String("0", Vari_Deci))
                Case "BS_VDISA1"
                    Print_Text = Format(vdisamo1, "0." & New String("0", Vari_Deci))
                Case "BS_VDISA2"
                    Print_Text = Format(vdisamo2, "0." & New String("0", Vari_Deci))
                Case "BS_VDISAMO"
                    Print_Text = Format(vdisamo1 + vdisamo2, "0." & New String("0", Vari_Deci))
                Case Else
                    Print_Text = ""
            End Select

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Module
