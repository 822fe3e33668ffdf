' Produces the text for one named print variable in laser voucher printing, leaving it in the
' shared Print_Text. The item routine reads the myDtVch row at JobLogoModule.rowno and formats
' party, contact, generic and ledger-amount columns. The page-break and brought-forward routines
' supply page numbers and subtotals. Each routine picks its branch from the shared Vari_Name and
' sizes its output with Vari_Length or Vari_Deci, so the caller sets those fields (plus rowno or
' PageNo) before the call and reads Print_Text afterwards.
Imports System.Math
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Module VoucherPrintingModule

    ''' <summary>
    ''' The row comes only from JobLogoModule.rowno; sn and vchno are not read here, and an
    ''' out-of-range rowno ends in the Catch below.
    ''' </summary>
    Private Sub _get_Variables_value_ITEMS_LASER(ByVal sn As Integer, ByRef vchno As Double)
        Try
            Dim dr As DataRow = myDtVch.Rows(JobLogoModule.rowno)
            Select Case Vari_Name

                ' The serial number is 1-based, so rowno 0 prints "1".
                Case "BI_SRNO" : Print_Text = (JobLogoModule.rowno + 1).ToString
                Case "BI_PARTYN"
                    Print_Text = Microsoft.VisualBasic.Left(dr("Lname").ToString(), Vari_Length)
                Case "BI_PARTYA"
                    Print_Text = Microsoft.VisualBasic.Left(dr("Add").ToString(), Vari_Length)
                Case "BI_PARTYA1"
                    Print_Text = Microsoft.VisualBasic.Left(dr("add").ToString(), Vari_Length)
                Case "BI_PARTYA2"
                    Print_Text = Microsoft.VisualBasic.Left(dr("Add1").ToString(), Vari_Length)
                Case "BI_PARTYA3"
                    Print_Text = Microsoft.VisualBasic.Left(dr("Add2").ToString(), Vari_Length)
                Case "BI_PARTYA23"
                    ' The columns are joined with no separator before truncation. For example,
                    ' add1 "MG Road" and add2 "Pune" with Vari_Length 8 give "MG RoadP".
                    Print_Text = Microsoft.VisualBasic.Left(dr("add1").ToString() + dr("add2").ToString(), Vari_Length)
                Case "BI_PARADDALL"
                    Print_Text = Microsoft.VisualBasic.Left(dr("add").ToString() + dr("add1").ToString() + dr("add2").ToString(), Vari_Length)
                Case "BI_PARTYCT"
                    Print_Text = Microsoft.VisualBasic.Left(dr("city").ToString(), Vari_Length)


                Case "BI_PARTYTIN"
                    ' Only the heading is left-trimmed. Heading and number are joined with " : ",
                    ' and the whole string is then cut to Vari_Length.
                    Print_Text = Microsoft.VisualBasic.Left(LTrim(dr("sthed").ToString()) + " : " + dr("stno").ToString(), Vari_Length)


                Case "BI_PARTYCST"
                    Print_Text = Microsoft.VisualBasic.Left(LTrim(dr("csthed").ToString()) + " : " + dr("cstno").ToString(), Vari_Length)
                Case "BI_PARTYDL"
                    Print_Text = Microsoft.VisualBasic.Left(LTrim(dr("dlhed").ToString()) + " : " + dr("dlno").ToString(), Vari_Length)


                Case "BI_PARTYPHO"
                    Print_Text = Microsoft.VisualBasic.Left("Phone : " + dr("office").ToString(), Vari_Length)
                Case "BI_PARTYPHR"
                    Print_Text = Microsoft.VisualBasic.Left("Res. : " + dr("phone").ToString(), Vari_Length)
                Case "BI_PARTYPHM"
                    Print_Text = Microsoft.VisualBasic.Left("Mobile : " + dr("mobile").ToString(), Vari_Length)
                Case "BI_PARTYEMAIL"
                    Print_Text = Microsoft.VisualBasic.Left(dr("email").ToString(), Vari_Length)
                Case "BI_PARTYWEB"
                    Print_Text = Microsoft.VisualBasic.Left(dr("web").ToString(), Vari_Length)
                Case "BI_PARTYROUT"
                    ' The stored route value is turned into a name by Get_NameFrom_SupportAll
                    ' under the "ROUT" category, and that name is cut to Vari_Length.
                    Print_Text = Microsoft.VisualBasic.Left(Get_NameFrom_SupportAll(dr("rout"), "ROUT"), Vari_Length)
                Case "BI_PARTYAREA"
                    Print_Text = Microsoft.VisualBasic.Left(Get_NameFrom_SupportAll(dr("area"), "AREA"), Vari_Length)

                Case "BI_LEDBAL"
                    ' The pattern holds Vari_Deci zeros after the point. With Vari_Deci 2 the
                    ' pattern is "0.00", so balance 1234.5 prints "1234.50" followed by a space
                    ' and baltype.
                    Print_Text = Format(dr("balance"), "0." & New String("0", Vari_Deci)) + " " & dr("baltype")


                Case "BI_PATNM"
                    ' DBNull is checked before Left, so an empty generic column prints blank
                    ' instead of falling into the Catch.
                    If Not IsDBNull(dr("gene1")) Then
                        Print_Text = Microsoft.VisualBasic.Left(dr("gene1"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BI_PATMOB"
                    If Not IsDBNull(dr("gene2")) Then
                        Print_Text = Microsoft.VisualBasic.Left(dr("gene2"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BI_PATADD"
                    If Not IsDBNull(dr("gene3")) Then
                        Print_Text = Microsoft.VisualBasic.Left(dr("gene3"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BI_DOCNM"
                    If Not IsDBNull(dr("gene4")) Then
                        Print_Text = Microsoft.VisualBasic.Left(dr("gene4"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BI_DOCREF"
                    If Not IsDBNull(dr("gene5")) Then
                        Print_Text = Microsoft.VisualBasic.Left(dr("gene5"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BI_DOCADD"
                    If Not IsDBNull(dr("gene6")) Then
                        Print_Text = Microsoft.VisualBasic.Left(dr("gene6"), Vari_Length)
                    Else
                        Print_Text = ""
                    End If
                Case "BI_CRDR"
                    Print_Text = dr("cd")
                Case "BI_DEBIT"
                    ' Appending an empty string lets Val turn a null into 0. Zero and missing
                    ' debits therefore both print blank rather than "0.00".
                    If Val(dr("debit") & String.Empty) <> 0 Then
                        Print_Text = Format(dr("debit"), "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = ""
                    End If
                Case "BI_CREDIT"
                    If Val(dr("credit") & String.Empty) <> 0 Then
                        Print_Text = Format(dr("credit"), "0." & New String("0", Vari_Deci))
                    Else
                        Print_Text = ""
                    End If
                Case "BI_AMOUNT"
                    ' A null side counts as 0, so credit 100 with a null debit prints "100.00" at
                    ' two decimals. Unlike the debit and credit cases, a zero total still prints.
                    Print_Text = Format(If(IsDBNull(dr("credit")), 0, dr("credit")) + If(IsDBNull(dr("debit")), 0, dr("debit")), "0." & New String("0", Vari_Deci))


                ' An unrecognised name prints blank and shows a message box each time it occurs.
                Case Else
                    Print_Text = ""
                    MsgBox("Variable " & Vari_Name & " Not Found")
            End Select
        Catch ex As Exception
            ' Only the field name is shown. Print_Text is cleared so the failing field prints
            ' blank.
            Print_Text = ""
            MsgBox("Some problem found at Variable " & Vari_Name)
        End Try

    End Sub

    ''' <summary>
    ''' Supplies the page-break footer values. PAGENO prints PageNo + 1, so PageNo 0 gives "1", and
    ''' the number is converted to text on assignment.
    ''' </summary>
    Private Sub _get_Variables_value_PAGEBREAK_LASER(ByRef vchno As Double)
        Try
            Dim pamnt As Double = 0
            Select Case Vari_Name

                Case "PAGENO" : Print_Text = (PageNo + 1)
                Case "BP_SUBTOTAL" : Print_Text = Format(pamnt, "0." & New String("0", Vari_Deci))
                Case Else : Print_Text = ""
            End Select
        Catch ex As Exception
            ' Unlike the item routine, this shows the full exception text and does not clear
            ' Print_Text.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Supplies the brought-forward header values. PAGENO prints PageNo - 1, so PageNo 3 gives "2".
    ''' </summary>
    Private Sub _get_Variables_value_BROUGHT_LASER(ByRef vchno As Double)
        Try

            Dim bamnt As Double = 0
            Select Case Vari_Name
                Case "PAGENO" : Print_Text = (PageNo - 1)
                Case "BB_SUBTOTAL" : Print_Text = Format(bamnt, "0." & New String("0", Vari_Deci))
                ' Any name other than PAGENO or BB_SUBTOTAL prints blank without a message, unlike
                ' the item routine.
                Case Else : Print_Text = ""
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Module
