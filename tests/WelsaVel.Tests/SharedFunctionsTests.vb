Imports WelsaVel

' Report amounts use Indian digit grouping (lakh, crore), and a zero amount is left blank
' unless the caller asks to see it.
<Collection("program")>
Public Class SharedFunctionsTests

    <Fact>
    Public Sub FormatAmountValue_GroupsIndianStyleAndSuppressesZero()
        Assert.Equal("12,34,567.89", SharedFunctions.FormatAmountValue(1234567.891D, False))
        Assert.Equal("999.00", SharedFunctions.FormatAmountValue("999", False))
        Assert.Equal("0.00", SharedFunctions.FormatAmountValue(DBNull.Value, False))
        Assert.Equal("", SharedFunctions.FormatAmountValue(0D))
    End Sub

    ' The lists' grid style (16 pt bold for the company list): Mono draws no text in a row lower
    ' than its font.
    <Fact>
    Public Sub FormatDataGridView_MakesRowsTallEnoughForTheFont()
        Using dgv As New Windows.Forms.DataGridView
            SharedFunctions.FormatDataGridView(dgv, SharedFunctions.StyleGrid.Bold, Drawing.Color.White, "Courier New", Drawing.Color.Black, Drawing.Color.Yellow, Drawing.Color.Black, 6)
            Assert.True(dgv.RowTemplate.Height > dgv.DefaultCellStyle.Font.Height)
        End Using
    End Sub

    ' Under Mono a key typed on a grid in EditProgrammatically began an edit that wrote the key over
    ' the item (the gateway's "f"). The key goes through Mono's own path: the grid's window messages.
    <Fact>
    Public Sub FormatDataGridView_KeyTypedOnTheGridStartsNoEdit_CodesBeginEditDoes()
        ' On the window thread: under Mono a grid made on another thread while the program's window loop runs can hang.
        ProgramHost.Run(Sub()
                            Using dgv As New Windows.Forms.DataGridView
                                SharedFunctions.FormatDataGridView(dgv, SharedFunctions.StyleGrid.Bold, Drawing.Color.White, "Courier New", Drawing.Color.Black, Drawing.Color.Yellow, Drawing.Color.Black, 6)
                                dgv.Columns.Add("MENU", "MENU") : dgv.Rows.Add(" A. SELECT FINANCIAL YEAR")
                                dgv.CreateControl()
                                Dim wndProc = GetType(Windows.Forms.Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                wndProc.Invoke(dgv, {Windows.Forms.Message.Create(dgv.Handle, &H100, New IntPtr(Windows.Forms.Keys.F), IntPtr.Zero)}) ' WM_KEYDOWN
                                Assert.False(dgv.IsCurrentCellInEditMode)
                                Assert.True(dgv.BeginEdit(True))
                            End Using
                        End Sub)
    End Sub

End Class
