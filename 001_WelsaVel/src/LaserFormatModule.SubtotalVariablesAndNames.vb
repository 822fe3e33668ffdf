' Builds the text for one named print variable on a subtotal line of a laser print layout, and
' looks up display names in shared ledger and support tables. The caller sets module-level state
' first: the data rows in disDs, the range bounds OldRowNo and rowno, and the variable's
' Vari_Name, Vari_Length and Vari_Deci. get_Variables_value_SUBTOTAL_LASER totals the rows in that
' range and leaves the result in Print_Text. Two helpers filter ledgermodule's in-memory
' DataTables and return the first match, or an empty string when nothing matches.
Imports System.Web.UI
Imports System.Drawing.Printing

Partial Module LaserFormatModule

    ''' <summary>
    ''' Print_Text is the only output; neither parameter is read here, so a subtotal is chosen by
    ''' the shared row bounds and Vari_Name.
    ''' </summary>
    Public Sub get_Variables_value_SUBTOTAL_LASER(ByVal RWNO As Integer, ByRef vchno As Double)
        Try
            Dim TotPiecs As Double = 0
            Dim loosePieces As Double = 0
            Dim TotQty As Double = 0
            Dim QtyFree As Double = 0
            Dim NetAmt As Double = 0
            Dim TaxAmo As Double = 0
            Dim discamo1 As Double = 0
            Dim discamo2 As Double = 0
            Dim vdisT1 As Double = 0
            Dim vdisT2 As Double = 0
            ' The last row of the range supplies gcode for BI_COMP, so rowno must be at least 1 or
            ' the row lookup throws and the Catch clears the output.
            Dim drow As DataRow = disDs.Rows(rowno - 1)

            ' The range is inclusive: OldRowNo 3 and rowno 6 total rows 3, 4 and 5.
            For sno As Integer = OldRowNo To rowno - 1
                Dim r As DataRow = disDs.Rows(sno)
                TotPiecs = TotPiecs + r("qty")
                ' Example: qty 25 and pack 12 give Int(25/12) = 2 whole packs, so 2 is added to
                ' TotQty and 25 - 24 = 1 is added to loosePieces.
                loosePieces = loosePieces + (r("qty") - (Int(r("qty") / r("pack")) * r("pack")))
                TotQty = TotQty + Int(r("qty") / r("pack"))
                QtyFree = QtyFree + r("free")
                NetAmt = NetAmt + r("rate_qty")
                TaxAmo = TaxAmo + r("sstaamo")
                discamo1 = discamo1 + r("discamo1")

                discamo2 = discamo2 + r("discamo2")
                ' With "U" the per-unit discount svdis is multiplied by qty, and with "L" svdis is
                ' added as a lump sum; any other flag adds nothing. The same rule applies to
                ' vdisT2 with svdis1.
                If r("vdisT1") = "U" Then
                    vdisT1 = vdisT1 + Val(r("qty") * r("svdis"))
                ElseIf r("vdisT1") = "L" Then
                    vdisT1 = vdisT1 + Val(r("svdis"))
                End If
                If r("vdisT2") = "U" Then
                    vdisT2 = vdisT2 + Val(r("qty") * r("svdis1"))
                ElseIf r("vdisT2") = "L" Then
                    vdisT2 = vdisT2 + Val(r("svdis1"))
                End If
            Next
            ' Every case writes Print_Text, so a name that matches no case leaves it empty and
            ' never keeps a value from an earlier call.
            Select Case Vari_Name
                Case "BOLDON"
                    Print_Text = Chr(27) + "E"
                Case "BOLDOF"
                    Print_Text = Chr(27) + "F"
                Case "COMPON"
                    Print_Text = Chr(15)
                Case "COMPOF"
                    Print_Text = Chr(18)
                Case "DOUBON"
                    Print_Text = Chr(14)
                Case "DOUBOF"
                    Print_Text = Chr(20)
                Case "UNDON"
                    Print_Text = Chr(27) + "-1"
                Case "UNDOF"
                    Print_Text = Chr(27) + "-0"
                Case "SPACE"
                    Print_Text = ""
                Case "PAGENO"
                    ' Prints PageNo plus one.
                    Print_Text = PageNo + 1
                Case "BI_COMP"
                    Print_Text = Left(Get_NameFrom_SupportAll(drow("gcode"), "GROUP"), Vari_Length)
                Case "BS_QTY"
                    ' The pattern gets Vari_Deci zeros after the point, so Vari_Deci 2 gives
                    ' "0.00".
                    Print_Text = Format(TotPiecs, "0." & New String("0", Vari_Deci))
                Case "BS_QTYUNIT1"
                    Print_Text = Format(loosePieces, "0." & New String("0", Vari_Deci))
                Case "BS_QTYUNIT2"
                    Print_Text = Format(TotQty, "0." & New String("0", Vari_Deci))
                Case "BS_FQTY"
                    Print_Text = Format(QtyFree, "0." & New String("0", Vari_Deci))
                Case "BS_TOTQTY"
                    Print_Text = Format((TotPiecs + QtyFree), "0." & New String("0", Vari_Deci))
                Case "BS_QTYFREE"
                    Print_Text = Format(TotPiecs, "0." & New String("0", Vari_Deci)) & IIf(QtyFree > 0, "+" & Format(QtyFree, "0." & New String("0", Vari_Deci)), "")
                Case "BS_AMOUNT"
                    Print_Text = Format(NetAmt, "0." & New String("0", Vari_Deci))
                Case "BS_AMODIS"
                    ' Example: NetAmt 1000, discamo1 50, discamo2 0 and vdisT1 20 print 930;
                    ' BS_NETAMO then adds TaxAmo to that figure.
                    Print_Text = Format(NetAmt - discamo1 - discamo2 - vdisT1 - vdisT2, "0." & New String("0", Vari_Deci))
                Case "BS_NETAMO"
                    Print_Text = Format((NetAmt - discamo1 - discamo2 - vdisT1 - vdisT2) + TaxAmo, "0." & New String("0", Vari_Deci))
                Case "BS_TAXAMO"
                    Print_Text = Format(TaxAmo, "0." & New String("0", Vari_Deci))
                Case "BS_DISA1"
                    Print_Text = Format(discamo1, "0." & New String("0", Vari_Deci))
                Case "BS_DISA2"
                    Print_Text = Format(discamo2, "0." & New String("0", Vari_Deci))
                Case "BS_VDISA1"
                    Print_Text = Format(vdisT1, "0." & New String("0", Vari_Deci))
                Case "BS_VDISA2"
                    Print_Text = Format(vdisT2, "0." & New String("0", Vari_Deci))
                Case "BS_VDISAMO"
                    Print_Text = Format((vdisT1 + vdisT2), "0." & New String("0", Vari_Deci))
                Case Else
                    Print_Text = ""
            End Select
        Catch ex As Exception
            ' Any failure, including a bad cell conversion or a division by a zero pack, gives
            ' empty output and shows the exception text in a message box.
            Print_Text = ""
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the first matching ledger row's lname, or its mobile when any non-empty mobi is
    ''' passed; the value of mobi is not otherwise used.
    ''' </summary>
    Public Function Get_LnameFrom_LedgerName(othCode As String, Optional mobi As String = "") As String
        Get_LnameFrom_LedgerName = String.Empty
        Dim dr() As DataRow
        ' othCode is placed straight into the filter expression inside single quotes.
        dr = ledgermodule.dtLedger.Select("id='" & othCode & "'")
        For Each chil As DataRow In dr
            If mobi = String.Empty Then
                Get_LnameFrom_LedgerName = chil.Item("lname") & String.Empty
            Else
                Get_LnameFrom_LedgerName = chil.Item("mobile") & String.Empty
            End If
            Exit For
        Next
    End Function

    ''' <summary>
    ''' Returns parnam from the first support row whose sgcode equals tp and whose code column
    ''' equals Code, or an empty string when no row matches.
    ''' </summary>
    Public Function Get_NameFrom_SupportAll(Code As String, tp As String) As String
        Get_NameFrom_SupportAll = String.Empty
        Dim str As String
        str = "sgcode='" & tp & "'"
        ' Only tp "GODWON" matches Code against the Scode column; every other type matches it
        ' against code.
        If tp = "GODWON" Then
            str = str & " and Scode='" & Code & "' "
        Else
            str = str & " and code='" & Code & "' "
        End If
        Dim dr() As DataRow
        dr = ledgermodule.dtSupportAll.Select(str)
        For Each chil As DataRow In dr
            Get_NameFrom_SupportAll = chil.Item("parnam")
            Exit For
        Next
    End Function

End Module
