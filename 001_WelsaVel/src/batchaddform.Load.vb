' Declares public WithEvents text boxes, labels and panelRateConvert for the form, and calls
' alignMe from the Load handler, which runs once before the form is first shown.
Partial Class batchaddform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields, and assigning a new control to a field
    ''' moves those handlers to it.
    ''' </summary>
    Public WithEvents txtWidth As TextBox
    Public WithEvents txtHeight As TextBox
    Public WithEvents txtRack As TextBox
    Public WithEvents Label4 As Label
    Public WithEvents txtStock As TextBox
    Public WithEvents Label32 As Label
    Public WithEvents TxtBarcodeCompany As TextBox
    Public WithEvents Label36 As Label
    Public WithEvents Label35 As Label
    Public WithEvents Label34 As Label
    Public WithEvents Label33 As Label
    Public WithEvents TxtBestBefore As TextBox
    Public WithEvents TxtBestBeforeType As TextBox
    Public WithEvents Label37 As Label
    Public WithEvents panelRateConvert As Panel
    Public WithEvents Label81 As Label
    Public WithEvents txtRateConvert As TextBox
    Public WithEvents Label79 As Label
    Public WithEvents Label80 As Label

    ''' <summary>
    ''' Load fires once, before first display, so alignMe runs only then.
    ''' </summary>
    Private Sub batchaddform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call alignMe()

    End Sub


End Class
