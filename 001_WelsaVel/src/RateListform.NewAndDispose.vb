' Builds the rate list window: the constructor runs the designer setup, places the form under
' mainMdi and shows mainform, and Dispose releases the designer components before the base form.
' The fields hold per-instance state, with the text fields starting empty and lndScap starting
' False.
Partial Friend Class RateListform
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' WinForms throws ArgumentException here unless mainMdi is an MDI container.
        Me.MdiParent = mainMdi
        mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer created none, so this check avoids a null
        ' reference, and finalizer calls with disposing False skip it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on every path, so the base form is always disposed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    Public MyItem As New item_module.ItemClass()
    Private fldName As String = String.Empty
    ''' <summary>
    ''' A string flag that starts as "no", not a Boolean.
    ''' </summary>
    Private updateAllItemsRateInList As String = "no"
    Dim dt As New DataTable
    Dim lndScap As Boolean = False
    Dim txtPowerReq As String = String.Empty
    Dim txtPowerType As String = String.Empty
    Dim txtSphFrom As String = String.Empty
    Dim txtSphTo As String = String.Empty
    Dim txtCylFrom As String = String.Empty
    Dim txtCylTo As String = String.Empty
    Dim txtAxisFrom As String = String.Empty
    Dim txtAxisTo As String = String.Empty
    Dim txtAddFrom As String = String.Empty
    Dim txtAddTo As String = String.Empty
    Dim txtEye As String = String.Empty

End Class
