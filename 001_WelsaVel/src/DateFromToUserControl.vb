Imports System.ComponentModel
Imports System.Globalization

''' <summary>
''' A "Date From / Date To" pair of dd-MM-yyyy boxes; reports read txtDateFrom.Text and
''' txtDateTo.Text. Both start at today's date. A box left with an invalid date keeps the focus,
''' and the To date is kept no earlier than the From date.
''' </summary>
Public Class DateFromToUserControl

    Private Sub DateFromToUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not txtDateFrom.MaskCompleted Then txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
        If Not txtDateTo.MaskCompleted Then txtDateTo.Text = Format(Today, "dd-MM-yyyy")
    End Sub

    Private Sub txtDate_Validating(sender As Object, e As CancelEventArgs) Handles txtDateFrom.Validating, txtDateTo.Validating
        Dim box = DirectCast(sender, MaskedTextBox)
        Dim vDate As Date
        If Not Date.TryParseExact(box.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, vDate) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            Return
        End If
        Dim dateFrom, dateTo As Date
        If Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, dateFrom) AndAlso
           Date.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, dateTo) AndAlso
           dateFrom > dateTo Then
            txtDateTo.Text = txtDateFrom.Text
        End If
    End Sub
End Class
