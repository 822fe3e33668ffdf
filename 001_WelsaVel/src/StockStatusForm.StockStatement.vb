' Prepares a stock statement for printing. It links a print document to Stock_Statement_Print,
' applies store-specific labels and column names, and resets the page state. It then builds a
' balance filter and a sort order from the list mode and the chosen index.
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    Sub Stock_Statement(pp As String)
        Dim myPd As New Drawing.Printing.PrintDocument
        Dim fld As String, fldStk As String, c As String = String.Empty
        ' Pages are drawn by Stock_Statement_Print when the document prints.
        AddHandler myPd.PrintPage, AddressOf Stock_Statement_Print
        ' Nothing or "Z" skips store setup; myStore "3" gives fields "STQ_3" and "STO_3".
        If myStore IsNot Nothing AndAlso myStore <> "Z" Then
            If InStr(myStore, ",") > 0 Then
                fld = "STQ_" & myStore
                fldStk = "STO_" & myStore
            Else
                fld = "STQ_" & myStore
                fldStk = "STO_" & myStore
            End If
            ' Sale and purchase totals are hidden whenever a specific store is selected.
            lblTotalSale.Visible = False
            lblTotalPurchase.Visible = False
            lblStore.Text = "Store : " & myStoreName
        End If
        totalValue = 0 : RowPerPage = 45
        If meGroupWise <> "YES" Then
            ' "value" lists keep only nonzero balances for AVAILABLE stock; "available" lists
            ' always do.
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                If txtStockType.Text = "AVAILABLE" Then
                    c = c & " bal<>0 "
                End If

            ElseIf Microsoft.VisualBasic.Left(myLoadList, 9) = "available" Then
                c = c & " bal<>0 "

            End If
        Else
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                If txtStockType.Text = "AVAILABLE" Then
                    c = c
                End If
            ElseIf Microsoft.VisualBasic.Left(myLoadList, 9) = "available" Then
                c = c
            End If
        End If
        Dim srt As String = String.Empty
        If cmbIndex.Text = "ITEM NAME" Then
            srt = "Billname"
        ElseIf cmbIndex.Text = "COMPANY NAME" Then
            ' Company order sorts by sname first, then by Billname within each company.
            srt = "sname,Billname"
            For Each r As DataRow In dt.Rows
                ' Each row's gcode is matched against dtSupportAll entries whose sgcode is GROUP.
                For Each roww As DataRow In LedgerModule.dtSupportAll.Select("code='" & r("gcode") & "' and sgcode='GROUP'")
                Next
            Next
        End If
    End Sub
End Class
