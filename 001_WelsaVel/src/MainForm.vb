' Declares the main form's controls as fields (a public tooltip, event-bound menu items,
' separators and table layout panels) plus four private Short and String fields, with the class
' marked as designer-generated.
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Threading.Thread
Imports System.Threading
Imports System.Data.Odbc
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared Public without WithEvents, so it can be reached from outside the form, but no
    ''' Handles clause can attach to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods bind to these items' events through Handles clauses, and assigning a
    ''' new object to a field moves those handlers onto the new object.
    ''' </summary>
    Friend WithEvents MenuCeasedLoanList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDayWiseRatesPump As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDisccountBillClubSummary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator91 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuLoanDueEmiSummaryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuKitchenMaster As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The short type name resolves only through an import of System.Windows.Forms. A type named
    ''' ToolStripMenuItem declared inside WelsaVel would take precedence over it, and the fields
    ''' from here down would bind to that type instead.
    ''' </summary>
    Friend WithEvents menuQrCodeSelector As ToolStripMenuItem
    Friend WithEvents MenuAutoPrintKOTS As ToolStripMenuItem
    Friend WithEvents MenuProductSupplierStatement As ToolStripMenuItem
    Friend WithEvents MenuWWCustomerHindiEditing As ToolStripMenuItem
    Friend WithEvents MenuBillNotSaveInventory As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents MenuWelsaVelImport As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator92 As ToolStripSeparator
    Friend WithEvents MenuDuplicateLedgers As ToolStripMenuItem
    Friend WithEvents MenuCheckUpdates As ToolStripMenuItem
    Friend WithEvents MenuStockMovementAnalysis As ToolStripMenuItem
    Friend WithEvents MenuVehicleDetails As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator93 As ToolStripSeparator
    Friend WithEvents MenuUpdateMRPfromEVSANO As ToolStripMenuItem
    Friend WithEvents MenuWhatsAppBulk As ToolStripMenuItem
    Friend WithEvents MenuWhatsAppBalance As ToolStripMenuItem
    Friend WithEvents MenuPaymentMachines As ToolStripMenuItem
    Friend WithEvents MenuPOSMachines As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents MenuPOSMachinesMapping As ToolStripMenuItem
    Friend WithEvents MenuWhatsAppTemplates As ToolStripMenuItem
    Friend WithEvents frameDeveloper As TableLayoutPanel
    Friend WithEvents MenuLiftingReport As ToolStripMenuItem
    ''' <summary>
    ''' The fully qualified type name keeps this field bound to the Windows Forms class whatever
    ''' types share the short name.
    ''' </summary>
    Friend WithEvents menuImportSalePEPSICO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCopyRatesFromOtherBranch As ToolStripMenuItem

	''' <summary>
	''' Dim in a class body declares Private fields. Short holds only -32768 to 32767, and with
	''' Visual Basic's default overflow checking, arithmetic beyond that range raises
	''' OverflowException.
	''' </summary>
	Dim X As Short
	Dim tm As Short
	''' <summary>
	''' These String fields stay Nothing until something assigns them.
	''' </summary>
	Dim user As String
	Dim num As String
	
End Class
