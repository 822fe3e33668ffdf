Partial Class mainform
    Inherits System.Windows.Forms.Form

    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource

    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents menuChequeClearence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenu As WelsaVel.CustomizableMenuStrip
    Friend WithEvents AppearanceControl1 As WelsaVel.AppearanceControl

    Public WithEvents mast As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents class_Renamed As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents classedit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents subj As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents subedit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents classsubject As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mapping As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents invmaster As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents itemmaster As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents itemadd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents itemedit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents itemdelete As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents grpmaster As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents groupaddmenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents groupeditmenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents groupdeletemenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents catgMasterMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents catgMastEditMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuRates As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuRateList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuRateListDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartyWisePriceListMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QtyWisePriceListMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ledger As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ledadd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lededit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents leddel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSalesAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalesEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalesDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuPurchaseAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPurchaesEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPurchaseDelete As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents accountgroup As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents menuaccountgroupadd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuaccountgroupedit As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents menuopeningbalances As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuLedgerOpening As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuStockOpening As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents transactionmenu As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents Salesmenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newsalesmenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents newSaleChallanMenu As System.Windows.Forms.ToolStripMenuItem


    Public WithEvents menu1 As System.Windows.Forms.ToolStripSeparator

End Class
