' Declares a Windows form's designer-held controls (two labels, a year text box and a subject grid
' with serial, subject and id columns) and the public and private fields holding its working
' state. The constructor builds the controls first, then attaches the form to the MainMdi window
' and shows mainform. Dispose releases the component container.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class newadmissionform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtYear As System.Windows.Forms.TextBox
    Friend WithEvents DGV_SUBJECT As System.Windows.Forms.DataGridView
    Friend WithEvents colSno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSubject As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents subid As System.Windows.Forms.DataGridViewTextBoxColumn

    Public meLoadAs, meLoadFrom As String
    Public myCrmId As Double
    Public myAcGroup As String
    Public myClassId As Double
    Dim meSave As Boolean
    Dim myEntryBy, myEntryDate As String
    Dim e_dt As Date
    Dim X, ch As Int16
    Public groupname, myStudId, myScholar As String
    Public myVoucher As Double
    Public mySimagePath, myFimagePath, myMimagePath As String
    Public showCourseList As Boolean
    Public myCourseId As String
    Public myFees As Double
    Public meAutoSave As Boolean
    Public Dis_On As Double
    Dim Dis_Per As Double
    Dim myClassIds, fmt As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Because MdiParent is set here, the form opens as a child window inside MainMdi.
        MdiParent = My.Forms.MainMdi
        My.Forms.mainform.Show()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Only a call from Dispose() with a designer-created container disposes components.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
End Class
