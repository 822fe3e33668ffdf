' Holds one part of a partial Windows form: its state fields, running totals, sort and number
' strings, six text boxes created with a sky-blue colour argument, and its construction and
' disposal. Construction builds the designer controls first, then makes the form a child of the
' main MDI window and shows the main form. Disposal releases the designer component container
' before handing off to the base form.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports MimeKit.Cryptography
Imports WavesLib
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports WavesControlsLib
Imports TaxProEInvoice.API
Imports System.DirectoryServices
Imports TaxProEWB.API
Imports Microsoft

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Public meWrongDate As Boolean = False
    Dim myFlag As Integer = 0
    ''' <summary>
    ''' These instance totals and the challan count start at zero for each new form.
    ''' </summary>
    Dim totCashB As Double = 0.0#
    Dim totCreditB As Double = 0.0#
    Dim orderBy As String = String.Empty
    Dim noString As String = String.Empty
    Dim noStringPrint As String = String.Empty
    Dim countChallan As Double = 0.0#

#Region "did Text Box"
    ''' <summary>
    ''' As field initialisers, these boxes exist before the constructor's InitializeComponent runs.
    ''' </summary>
    Dim txtMode As New myTextBox(Color.SkyBlue)
    Dim txtDistance As New myTextBox(Color.SkyBlue)
    Dim txtVehicle As New myTextBox(Color.SkyBlue)
    Dim txtTranID As New myTextBox(Color.SkyBlue)
    Dim txtTranDocNo As New myTextBox(Color.SkyBlue)
    Dim txtTranDocDate As New myTextBox(Color.SkyBlue)
    Dim meAsEway As String = "eway"


#End Region

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent; My.Forms creates the default MainMdi instance on first
        ' access.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only a real dispose, not a finalizer call with disposing False, releases the
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base form dispose even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
