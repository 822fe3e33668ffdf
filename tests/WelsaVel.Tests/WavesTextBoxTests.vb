Imports WelsaVel

' The lock screen reads the inner TextBox1.Text of its WavesTextBoxes and searches on _TextChanged,
' so the placeholder must never become the text, and typing must raise _TextChanged.
Public Class WavesTextBoxTests

    <Fact>
    Public Sub PlaceHolder_StaysOutOfText_AndTypingRaisesTextChanged()
        Using box As New WavesTextBox With {.PlaceHolderText = "Enter user name", .Texts = ""}
            Dim raised = 0
            AddHandler box._TextChanged, Sub(s, e) raised += 1
            box.IsFocused = False
            Assert.Equal("", box.TextBox1.Text)
            box.TextBox1.Text = "admin"
            Assert.Equal("admin", box.Texts)
            Assert.Equal(1, raised)
        End Using
    End Sub

End Class
