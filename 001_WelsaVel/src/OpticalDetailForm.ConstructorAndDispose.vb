' A Windows Forms form class that holds buttons, a panel, a timer and text boxes for right and
' left lens values, rates and bill amounts, plus three public string fields. Its constructor calls
' InitializeComponent, attaches the form to MainMdi as an MDI child and shows mainform, and
' Dispose frees the components container before the base form.
Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public WithEvents btnExitPrint As System.Windows.Forms.Button
    ''' <summary>
    ''' WithEvents lets Handles clauses in the class attach handlers to these controls' events.
    ''' </summary>
    Public WithEvents btnJobPreviewSingle As System.Windows.Forms.Button
    Public WithEvents btnJobPrintSingle As System.Windows.Forms.Button
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents panelPrintBut As System.Windows.Forms.Panel
    Public WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents btnExitMain As System.Windows.Forms.Button
    Public WithEvents txtDisPer As TextBox
    Public WithEvents Timer1 As Timer
    Public WithEvents txtNetAmo As TextBox
    Public WithEvents txtTaxAmo As TextBox
    Public WithEvents txtDisAmo As TextBox
    Public WithEvents txtGrossTotal As TextBox
    Public WithEvents txtEntryNo As TextBox
    Public WithEvents txtPartyName As TextBox
    Public WithEvents txtDiaR As TextBox
    Public WithEvents txtL_rate As TextBox
    Public WithEvents txtR_rate As TextBox
    Public WithEvents txtF_name As TextBox
    Public WithEvents txtItemNameR As TextBox
    Public WithEvents txtL_axis As TextBox
    Public WithEvents txtL_cyl As TextBox
    Public WithEvents txtL_sph As TextBox
    Public WithEvents txtR_qty As TextBox
    Public WithEvents txtR_add As TextBox
    Public WithEvents txtR_axis As TextBox
    Public WithEvents txtR_cyl As TextBox
    Public WithEvents txtR_sph As TextBox

    ''' <summary>
    ''' These start as empty strings, so reading them before any assignment yields an empty string
    ''' rather than Nothing.
    ''' </summary>
    Public JobAdvanceCode As String = String.Empty
    Public myRemark3 As String = String.Empty
    Public myRemark4 As String = String.Empty

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' MainMdi must be an MDI container, or setting MdiParent throws.
        Me.MdiParent = MainMdi
        mainform.Show()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The components container may be Nothing, so it is disposed only on an explicit Dispose
        ' when it exists.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
