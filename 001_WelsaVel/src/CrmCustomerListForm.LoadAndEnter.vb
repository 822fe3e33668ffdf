' Prepares the customer list when the form loads: it makes sure a customer index letter is set,
' persisting "A" as the default when none exists, and turns that letter into a column name stored
' in myIndexOn. The same letter selects the search prompt in Label4 and which column label is
' drawn bold. After that it clears lblSearch and calls AlignMe and then Load_Customers, so both
' run only once the index state and labels are in place. The Enter handler is empty.
Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    Private Sub CrmCustomerListForm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
    End Sub

    Private Sub CrmCustomerListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' A missing or empty setting becomes "A" in two places: it is saved through
        ' UpdateUserSetting and also assigned in memory, so the code below sees "A" on this load.
        If uset_CustomerIndex Is Nothing Then
            UpdateUserSetting(usid, "mf1", 2, 1, "A")
            uset_CustomerIndex = "A"
        ElseIf uset_CustomerIndex = String.Empty Then
            UpdateUserSetting(usid, "mf1", 2, 1, "A")
            uset_CustomerIndex = "A"
        End If

        ' The nested IIf maps the letter to a column, so "T" gives "city" and "M" gives "mobile".
        ' "A" also gives "cname", and any letter other than C, N, F, T, M or A falls back to
        ' "code".
        myIndexOn = IIf(uset_CustomerIndex = "C", "code", IIf(uset_CustomerIndex = "N", "cname", IIf(uset_CustomerIndex = "F", "fname", IIf(uset_CustomerIndex = "T", "city", IIf(uset_CustomerIndex = "M", "mobile", IIf(uset_CustomerIndex = "A", "cname", "code"))))))

        ' An unlisted letter matches no branch, which leaves Label4 and the label fonts unchanged.
        ' Mode "A" is the only one that makes all five labels bold.
        If uset_CustomerIndex = "A" Then

            Label4.Text = "Find Text Anywhere:<"

            lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Bold)


        ElseIf uset_CustomerIndex = "N" Then

            ' InStr returns a position greater than zero when comptype contains "PETROL PUMP"
            ' anywhere, and in that case the name prompt reads "Vehicle".
            If InStr(comptype, "PETROL PUMP") > 0 Then
                Label4.Text = "     Find Vehicle :<"

            Else
                Label4.Text = "        Find Name :<"
            End If

            lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)

        ElseIf uset_CustomerIndex = "F" Then
            If InStr(comptype, "PETROL PUMP") > 0 Then
                Label4.Text = "      Find Ledger :<"
            Else
                Label4.Text = "      Find Father :<"
            End If

            lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)

        ElseIf uset_CustomerIndex = "T" Then
            Label4.Text = "        Find City :<"
            lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
        ElseIf uset_CustomerIndex = "M" Then
            Label4.Text = "      Find Mobile :<"
            lblCode.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Bold)
        ElseIf uset_CustomerIndex = "C" Then
            Label4.Text = "        Find Code :<"
            lblCode.Font = New Font("Courier New", 16, FontStyle.Bold)
            lblName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblFName.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblCity.Font = New Font("Courier New", 16, FontStyle.Regular)
            lblMobile.Font = New Font("Courier New", 16, FontStyle.Regular)
        End If

        lblSearch.Text = ""

        AlignMe()
        Load_Customers()
    End Sub


End Class
