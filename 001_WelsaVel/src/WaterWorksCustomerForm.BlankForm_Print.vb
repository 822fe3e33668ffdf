' Prints a one-page blank information form and handles the link, validation and grid-key events
' that sit beside it on the customer form. BlankForm_Print works as a PrintPage handler: it lays
' out a header from the class-level company fields, then dotted write-in rows, then an optional
' optical power grid, moving one running Y position down the page. The text drawn depends on
' comptype: a value of exactly "SCHOOL" switches the wording to student, and any value containing
' "OPTICAL" adds the power-detail section. The link handlers disable the form or its main panel
' before passing control to shadow and dialog forms pre-filled from the text boxes.
' txtCode_Validating checks the code against waterBills, and its query depends on meLoadAs.
Imports System.Data
Imports System.Data.OleDb
Imports System.ComponentModel
Partial Public Class WaterWorksCustomerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every horizontal position assumes a printable band from x=50 to x=800 in the Graphics units
    ''' of the page; currY only ever grows, so reordering blocks means reworking the offsets that
    ''' follow.
    ''' </summary>
    Public Sub BlankForm_Print(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim myPen As System.Drawing.Pen
        Dim myBrush As System.Drawing.SolidBrush
        Dim s As String = String.Empty
        ' currY is a Double but Point takes Integers, so each Point construction relies on VB's
        ' implicit narrowing, which rounds half values to even.
        Dim currY As Double
        Dim myPoint As System.Drawing.Point
        Dim myFont As System.Drawing.Font
        Dim mySize As System.Drawing.SizeF
        Dim myPoint1 As Point
        Dim startY As Integer

        ' ----------------------------------------------------------------------
        myFont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        s = "Page : 1 of 1"
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        ' Right-aligns the text so it ends at x=800: x = 50 + (750 - width); a 100-wide string
        ' starts at 700.
        myPoint = New Point(50 + (750 - mySize.Width), 10)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)
        ' ----------------------------------------------------------------------
        currY = 30
        myFont = New System.Drawing.Font("Times New Roman", 12, FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(compshort, myFont))
        myBrush = New SolidBrush(Drawing.Color.Blue)
        ' Centers within the 50..800 band: x = 50 + (750 - width) / 2; a 200-wide string starts at
        ' 325 and ends at 525, whose midpoint 425 is the band's midpoint.
        myPoint = New Point(50 + (750 - mySize.Width) / 2, currY)
        e.Graphics.DrawString(compshort, myFont, myBrush, myPoint)

        currY = currY + 20
        myFont = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(compname, myFont))
        myBrush = New SolidBrush(Drawing.Color.Blue)
        myPoint = New Point(50 + (750 - mySize.Width) / 2, currY)
        e.Graphics.DrawString(compname, myFont, myBrush, myPoint)
        '----------------------------------------------------------------
        myFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        currY = currY + 40
        mySize = New SizeF(e.Graphics.MeasureString(companyadd, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50 + (750 - mySize.Width) / 2, currY)
        e.Graphics.DrawString(companyadd, myFont, myBrush, myPoint)

        currY = currY + 20
        mySize = New SizeF(e.Graphics.MeasureString(companyAdd1, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50 + (750 - mySize.Width) / 2, currY)
        e.Graphics.DrawString(companyAdd1, myFont, myBrush, myPoint)

        currY = currY + 20
        mySize = New SizeF(e.Graphics.MeasureString(compphon, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50 + (750 - mySize.Width) / 2, currY)
        e.Graphics.DrawString(compphon, myFont, myBrush, myPoint)
        ' ----------------------------------------------------------------
        currY = currY + 30
        ' The equality test is exact, so only "SCHOOL" yields "STUDENT INFORMATION FORM" and every
        ' other comptype, including an empty one, yields "CUSTOMER INFORMATION FORM".
        s = IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER") & " INFORMATION FORM"
        myFont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50 + (750 - mySize.Width) / 2, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)
        '----------------------------------------------------------------
        myPen = New Pen(Drawing.Color.Black, 1)
        currY = currY + 30
        myPoint = New Point(50, currY)
        myPoint1 = New Point(800, currY)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ' ----------------------------------------------------------------
        currY = currY + 25
        myFont = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)

        ' Courier New is fixed-pitch, so the padded labels put every colon in the same column and
        ' the dot run sets the width of the blank to write on.
        s = "Name          :.........................................................."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        currY = currY + 30
        s = "Mobile        :................."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        ' Shares the Mobile row because currY is not advanced; the second column starts at x=400.
        s = "Phone    :............................."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(400, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)
        ' -----------------------
        currY = currY + 30
        s = "E-Mail        :.........................................................."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        currY = currY + 30
        s = "Father Name   :.........................................................."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        currY = currY + 30
        s = "Address       :.........................................................."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)
        '--------------------------------------------------
        'city,state,coutry
        currY = currY + 30
        s = "City          :................."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        ' The City row holds three fields at x=50, 400 and 600, all at the same currY.
        s = "State  :.........."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(400, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        s = "Country :..........."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(600, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        '---------------------------------------------------
        currY = currY + 30
        s = "Date of Birth :.........................................................."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        currY = currY + 30
        s = "Married       :  Yes/No"
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        currY = currY + 30
        s = "Ann.Date      :.........................................................."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)
        '----------------------------------------------------------
        currY = currY + 30
        s = "Feedback      :.........................................................."
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        currY = currY + 40
        myPoint = New Point(50, currY)
        myPoint1 = New Point(800, currY)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)
        '--------------------------------------------------------------
        currY = currY + 50
        ' Uses the 12pt bold Courier font still set from the field rows, centered with the same
        ' 750-wide band formula.
        s = "Office Use Only"
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50 + (750 - mySize.Width) / 2, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        currY = currY + 40
        myPoint = New Point(50, currY)
        myPoint1 = New Point(800, currY)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)
        '-----------------------------------------------------------------------
        currY = currY + 30
        ' "STUDENT " with its trailing space and "CUSTOMER" are both eight characters, so the
        ' colon lands in the same fixed-pitch column whichever word is chosen.
        s = IIf(comptype = "SCHOOL", "STUDENT ", "CUSTOMER") & " Code  :........................................................"
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)

        currY = currY + 30
        s = "Notes          :........................................................"
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)
        '----------------------------------------------------------
        currY = currY + 40
        myPoint = New Point(50, currY)
        myPoint1 = New Point(800, currY)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)
        '------------------------------------------------------------
        If InStr(comptype, "OPTICAL") <> 0 Then 'for optical shop
            currY = currY + 30
            s = "POWER DETAIL"
            mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            myPoint = New Point(50 + (750 - mySize.Width) / 2, currY)
            e.Graphics.DrawString(s, myFont, myBrush, myPoint)

            currY = currY + 20
            startY = currY
            Dim i As Integer
            Dim j As Integer
            ' Draws a 3-row by 6-column grid of 100x50 cells: left edges at 150, 250 … 650 (right
            ' edge 750) and top edges at startY, startY+50 and startY+100, so the grid ends at
            ' startY+150.
            For j = 0 To 2
                For i = 1 To 6
                    e.Graphics.DrawRectangle(myPen, 50 + (100 * i), startY + (50 * j), 100, 50)
                Next
            Next
            ' Places the column headings 15 units inside the first grid row.
            currY = currY + 15
            s = "SPH"
            mySize = New SizeF(e.Graphics.MeasureString(s, New System.Drawing.Font("Arial", 15, FontStyle.Bold)))
            myBrush = New SolidBrush(Drawing.Color.Black)
            ' The headings go in columns 2 to 6 (cells starting at 250..650), leaving column 1
            ' free for the row labels; each is centered in its cell as left + (100 - width) / 2.
            myPoint = New Point(250 + (100 - mySize.Width) / 2, currY)
            e.Graphics.DrawString(s, New System.Drawing.Font("Arial", 15), myBrush, myPoint)

            s = "CYL"
            mySize = New SizeF(e.Graphics.MeasureString(s, New System.Drawing.Font("Arial", 15, FontStyle.Bold)))
            myBrush = New SolidBrush(Drawing.Color.Black)
            myPoint = New Point(350 + (100 - mySize.Width) / 2, currY)
            e.Graphics.DrawString(s, New System.Drawing.Font("Arial", 15), myBrush, myPoint)

            s = "AXIS"
            mySize = New SizeF(e.Graphics.MeasureString(s, New System.Drawing.Font("Arial", 15, FontStyle.Bold)))
            myBrush = New SolidBrush(Drawing.Color.Black)
            myPoint = New Point(450 + (100 - mySize.Width) / 2, currY)
            e.Graphics.DrawString(s, New System.Drawing.Font("Arial", 15), myBrush, myPoint)

            s = "ADD"
            mySize = New SizeF(e.Graphics.MeasureString(s, New System.Drawing.Font("Arial", 15, FontStyle.Bold)))
            myBrush = New SolidBrush(Drawing.Color.Black)
            myPoint = New Point(550 + (100 - mySize.Width) / 2, currY)
            e.Graphics.DrawString(s, New System.Drawing.Font("Arial", 15), myBrush, myPoint)

            s = "VISION"
            mySize = New SizeF(e.Graphics.MeasureString(s, New System.Drawing.Font("Arial", 15, FontStyle.Bold)))
            myBrush = New SolidBrush(Drawing.Color.Black)
            myPoint = New Point(650 + (100 - mySize.Width) / 2, currY)
            e.Graphics.DrawString(s, New System.Drawing.Font("Arial", 15), myBrush, myPoint)
            '----------
            currY = currY + 50
            ' The first row label sits 50 below the headings, which is the same offset inside the
            ' second grid row, in the first column starting at x=150.
            s = "RE"
            mySize = New SizeF(e.Graphics.MeasureString(s, New System.Drawing.Font("Arial", 15, FontStyle.Bold)))
            myBrush = New SolidBrush(Drawing.Color.Black)
            myPoint = New Point(150 + (100 - mySize.Width) / 2, currY)
            e.Graphics.DrawString(s, New System.Drawing.Font("Arial", 15), myBrush, myPoint)

            currY = currY + 50
            s = "LE"
            mySize = New SizeF(e.Graphics.MeasureString(s, New System.Drawing.Font("Arial", 15, FontStyle.Bold)))
            myBrush = New SolidBrush(Drawing.Color.Black)
            myPoint = New Point(150 + (100 - mySize.Width) / 2, currY)
            e.Graphics.DrawString(s, New System.Drawing.Font("Arial", 15), myBrush, myPoint)

            ' LE was drawn at startY+115, so adding 80 puts Lense Type at startY+195, below the
            ' grid's bottom edge at startY+150.
            currY = currY + 80
            s = "Lense Type     :........................................................"
            mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            myPoint = New Point(50, currY)
            e.Graphics.DrawString(s, myFont, myBrush, myPoint)

            currY = currY + 30
            s = "Frame Type     :........................................................"
            mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            myPoint = New Point(50, currY)
            e.Graphics.DrawString(s, myFont, myBrush, myPoint)

            currY = currY + 40
            myPoint = New Point(50, currY)
            myPoint1 = New Point(800, currY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)
        End If

        '-------------------------------------------------------------------------
        currY = currY + 5
        ' Right-aligned like the page number, using the 12pt bold Courier font.
        s = "**** End of Document ****"
        mySize = New SizeF(e.Graphics.MeasureString(s, myFont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50 + (750 - mySize.Width), currY)
        e.Graphics.DrawString(s, myFont, myBrush, myPoint)
        ' The whole form is emitted as one page; nothing measures currY against the page height,
        ' so added rows must still fit.
        e.HasMorePages = False
        '------------------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Disables panelMain before calling Shadow with "print", and then gives btnPrint the focus so
    ''' the keyboard acts on the print prompt first.
    ''' </summary>
    Private Sub linkPrint_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        panelMain.Enabled = False
        Shadow("print")
        btnPrint.Focus()
    End Sub
    ''' <summary>
    ''' Disables the whole form, reopens ShadowForm2 by closing and then showing it, and passes
    ''' WavesSMSForm this form's Name and txtCname through meLoadFrom and meFocusTo.
    ''' </summary>
    Private Sub linkSms_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesSMSForm.meLoadFrom = Me.Name
        WavesSMSForm.meFocusTo = txtCname
        WavesSMSForm.txtTo.Text = txtMobile.Text
        ' A blank or whitespace-only name gives "Dear Sir, Thanks for Connecting…", while a filled
        ' name is inserted with no comma after it; the code and Setting.SmsSignature are appended
        ' as plain text.
        WavesSMSForm.txtMessage.Text = "Dear " & IIf(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & " Thanks for Connecting with us. Your id is " & txtCode.Text & " from " & Setting.SmsSignature
        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.txtTo.Focus()
    End Sub
    ''' <summary>
    ''' Follows the same sequence as the SMS link, but targets WavesMailerForm, clears the subject
    ''' and sends to the address in txtEmail.
    ''' </summary>
    Private Sub linkEmail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtCname
        WavesMailerForm.txtTo.Text = txtEmail.Text
        WavesMailerForm.txtSubject.Text = ""
        ' The body puts a greeting, three line breaks and a "Thanks From" line with compname; a
        ' blank name falls back to "Sir," the same way as in the SMS text.
        WavesMailerForm.txtMessage.Text = "Dear " & IIf(txtCname.Text.Trim.Length > 0, txtCname.Text, "Sir,") & vbCrLf & vbCrLf & vbCrLf & "Thanks From " & compname
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        ' Get_email_id is called only after the recipient, subject and body have been set and the
        ' form has been aligned.
        WavesMailerForm.Get_email_id()
    End Sub
    ''' <summary>
    ''' Opens a connection on every validation, even when the code is empty or meLoadAs is neither
    ''' "new" nor "modify"; in those cases it runs no query and just closes the connection.
    ''' </summary>
    Private Sub txtCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCode.Validating
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' In "new" mode, any existing waterBills row with the same cno counts as a duplicate.
        If meLoadAs = "new" Then
            If txtCode.Text.Length > 0 Then
                Dim sql As String = "SELECT [name],city,mobile from waterBills WHERE cno=?"
                Dim cm As New OleDbCommand
                cm.Connection = cn
                cm.CommandText = sql
                ' OleDb binds "?" placeholders by position, so the "@a" name is ignored and the
                ' order of AddWithValue calls must match the order of the placeholders.
                cm.Parameters.AddWithValue("@a", txtCode.Text)
                Dim da As New OleDbDataAdapter(cm)
                Dim ds As New DataSet
                da.Fill(ds, "crm")
                ' A hit shows the first matching row's name and returns focus to txtCode; e.Cancel
                ' is never set, so the message and the Focus call are the whole response.
                If ds.Tables("crm").Rows.Count > 0 Then
                    MsgBox("Customer Code exist in" & vbCrLf & ds.Tables("crm").Rows(0).Item("name") & vbCrLf & "Duplicate not Allow")
                    txtCode.Focus()
                End If
            End If
        ElseIf meLoadAs = "modify" Then
            If txtCode.Text.Length > 0 Then
                ' The second placeholder is compared against cno itself: with cid "C10" and
                ' txtCode "C10" the two conditions conflict and no row returns, while txtCode
                ' "C11" on an existing row is reported.
                Dim sql As String = "SELECT name,city,mobile from waterBills WHERE cno=? and cno<>?"
                Dim cm As New OleDbCommand
                cm.Connection = cn
                cm.CommandText = sql
                cm.Parameters.AddWithValue("@a", txtCode.Text)
                ' cid takes the second position and binds to "cno<>?".
                cm.Parameters.AddWithValue("@b", cid)
                Dim da As New OleDbDataAdapter(cm)
                Dim ds As New DataSet
                da.Fill(ds, "crm")
                If ds.Tables("crm").Rows.Count > 0 Then
                    MsgBox("Item Code exist in" & vbCrLf & ds.Tables("crm").Rows(0).Item("name") & vbCrLf & "Duplicate not Allow")
                    txtCode.Focus()
                End If
            End If
        End If
        cn.Close()
    End Sub
    ''' <summary>
    ''' Asc gives the character code of the key: 27 (Keys.Escape) sends focus to txtQuery1, and 19,
    ''' the control character that Ctrl+S produces in KeyPress, disables panelMain, calls Shadow
    ''' with "save" and focuses btnSaveYes.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim asciiN As Integer = Asc(e.KeyChar)
        If asciiN = Keys.Escape Then
            txtQuery1.Focus()
        ElseIf asciiN = 19 Then
            panelMain.Enabled = False
            Shadow("save")
            btnSaveYes.Focus()
            Exit Sub
        End If
    End Sub
End Class
