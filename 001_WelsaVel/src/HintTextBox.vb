Public Class HintTextBox
    Inherits TextBox

    Private _hintText As String
    Public Property HintText As String
        Get
            Return _hintText
        End Get
        Set(value As String)
            _hintText = value
            UpdateHintTextVisibility()
        End Set
    End Property

    Private originalForeColor As Color

    Public Sub New()
        originalForeColor = ForeColor

        ' Set the initial hint text and style
        Me.Text = HintText ' Set the actual hint text when the control is created
        ForeColor = Color.Gray ' Set the text color to gray for hints
    End Sub

    ''' <summary>
    ''' Empty text, or text equal to the hint, counts as no input: the hint is shown in grey.
    ''' Anything else gets the saved colour.
    ''' </summary>
    Private Sub UpdateHintTextVisibility()
        ' Update hint text visibility based on whether the control has focus
        If String.IsNullOrEmpty(Me.Text) OrElse Me.Text = HintText Then
            ' If the control is empty or the text matches the hint, show the hint
            Me.Text = HintText
            Me.ForeColor = Color.Gray
        Else
            ' If the control has text, set the text color to its original color
            Me.ForeColor = originalForeColor
        End If
    End Sub

    Private Sub HintTextBox_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        ' When the control receives focus, clear the hint text if present
        If Me.Text = _hintText Then
            Me.Text = ""
            Me.ForeColor = originalForeColor
        End If
    End Sub

    Private Sub HintTextBox_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        ' When the control loses focus, update hint text visibility
        UpdateHintTextVisibility()
    End Sub

    ' Handle the Click event
    Private Sub HintTextBox_Click(sender As Object, e As EventArgs) Handles Me.Click
        If Me.Text = HintText Then
            ' Create a temporary label for the hint text
            Dim hintLabel As New Label()
            hintLabel.Text = HintText
            hintLabel.Font = New Font("Arial", 8, FontStyle.Regular) ' Set the font to 8pt
            ' Location is in the parent's coordinates, which is where the label is added. A
            ' control with no parent fails here.
            hintLabel.Location = New Point(Me.Location.X, Me.Location.Y - hintLabel.Height) ' Position the label above the text box
            Me.Parent.Controls.Add(hintLabel) ' Add the label to the form

            ' Clear the text box and set its original text color
            Me.Text = ""
            Me.ForeColor = originalForeColor
        End If
    End Sub

    ' Create a border for the text box (finer border)
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        Using pen As New Pen(Color.Black, 2) ' Set the border color and thickness (2 pixels)
            ' A 100x20 client area gives a 95x15 rectangle from the origin.
            e.Graphics.DrawRectangle(pen, 0, 0, Me.ClientSize.Width - 5, Me.ClientSize.Height - 5) ' Adjust the rectangle size for a thinner border
        End Using
    End Sub
End Class
