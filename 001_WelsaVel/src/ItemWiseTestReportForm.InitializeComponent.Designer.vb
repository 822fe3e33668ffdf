Partial Public Class ItemWiseTestReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>The report opens over the bill as an MDI child, as the bill's other popups do.</summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        MdiParent = My.Forms.MainMdi
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ' Every declared control, in a plain layout: the report type and the item on top, the five
    ' reports' lines on the tabs (two columns, in the order Enter walks them), the dispatch boxes
    ' below; the captions the code does not name stay on the hidden Panel3.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtRep1Info20 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.panelMain = New System.Windows.Forms.Panel()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.txtReportType = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.lblBatch = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblGrade = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtCases = New System.Windows.Forms.TextBox()
        Me.txtLori = New System.Windows.Forms.TextBox()
        Me.txtTpt = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtGRno = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtMarka = New System.Windows.Forms.TextBox()
        Me.txtPack = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtGrDate = New System.Windows.Forms.MaskedTextBox()
        Me.txtRep1Info11 = New System.Windows.Forms.TextBox()
        Me.txtRep2Info12 = New System.Windows.Forms.TextBox()
        Me.txtRep2Info11 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtRep2Info10 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtRep2Info9 = New System.Windows.Forms.TextBox()
        Me.txtRep2Info8 = New System.Windows.Forms.TextBox()
        Me.txtRep2Info7 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRep2Info4 = New System.Windows.Forms.TextBox()
        Me.txtRep5Info3 = New System.Windows.Forms.TextBox()
        Me.txtRep5Info2 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtRep2Info6 = New System.Windows.Forms.TextBox()
        Me.txtRep2Info5 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtRep2Info1 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtRep2Info3 = New System.Windows.Forms.TextBox()
        Me.txtRep2Info2 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtRep3Info16 = New System.Windows.Forms.TextBox()
        Me.txtRep3Info15 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtRep3Info14 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtRep3Info13 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtRep3Info12 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtRep3Info11 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtRep3Info10 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtRep3Info9 = New System.Windows.Forms.TextBox()
        Me.txtRep3Info8 = New System.Windows.Forms.TextBox()
        Me.txtRep3Info7 = New System.Windows.Forms.TextBox()
        Me.txtRep3Info6 = New System.Windows.Forms.TextBox()
        Me.txtRep3Info5 = New System.Windows.Forms.TextBox()
        Me.txtRep3Info4 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtRep3Info1 = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtRep3Info3 = New System.Windows.Forms.TextBox()
        Me.txtRep3Info2 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.txtRep3Info17 = New System.Windows.Forms.TextBox()
        Me.txtRep4Info13 = New System.Windows.Forms.TextBox()
        Me.txtRep4Info12 = New System.Windows.Forms.TextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.txtRep4Info11 = New System.Windows.Forms.TextBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.txtRep4Info10 = New System.Windows.Forms.TextBox()
        Me.txtRep4Info9 = New System.Windows.Forms.TextBox()
        Me.txtRep4Info8 = New System.Windows.Forms.TextBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.txtRep4Info1 = New System.Windows.Forms.TextBox()
        Me.txtRep4Info6 = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.txtRep4Info3 = New System.Windows.Forms.TextBox()
        Me.txtRep4Info2 = New System.Windows.Forms.TextBox()
        Me.txtRep4Info7 = New System.Windows.Forms.TextBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.txtRep4Info5 = New System.Windows.Forms.TextBox()
        Me.txtRep4Info4 = New System.Windows.Forms.TextBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtRep5Info8 = New System.Windows.Forms.TextBox()
        Me.txtRep5Info7 = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.txtRep5Info6 = New System.Windows.Forms.TextBox()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.txtRep5Info5 = New System.Windows.Forms.TextBox()
        Me.txtRep5Info4 = New System.Windows.Forms.TextBox()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.txtRep5Info1 = New System.Windows.Forms.TextBox()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRep1Info1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtRep1Info4 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRep1Info3 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info5 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info7 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info6 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info8 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info13 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info12 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info10 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info9 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info16 = New System.Windows.Forms.TextBox()
        Me.txtRep1Info15 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtRep1Info14 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRep1Info17 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRep1Info18 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtRep1Info19 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtRep1Info20.Name = "txtRep1Info20"
        Me.Label16.Name = "Label16"
        Me.panelMain.Name = "panelMain"
        Me.panelHeader.Name = "panelHeader"
        Me.txtReportType.Name = "txtReportType"
        Me.Label17.Name = "Label17"
        Me.Panel1.Name = "Panel1"
        Me.Label18.Name = "Label18"
        Me.lblProductName.Name = "lblProductName"
        Me.lblBatch.Name = "lblBatch"
        Me.Label21.Name = "Label21"
        Me.lblGrade.Name = "lblGrade"
        Me.Label19.Name = "Label19"
        Me.Panel2.Name = "Panel2"
        Me.txtCases.Name = "txtCases"
        Me.txtLori.Name = "txtLori"
        Me.txtTpt.Name = "txtTpt"
        Me.Label22.Name = "Label22"
        Me.Label24.Name = "Label24"
        Me.Label25.Name = "Label25"
        Me.txtGRno.Name = "txtGRno"
        Me.Label23.Name = "Label23"
        Me.Label20.Name = "Label20"
        Me.txtMarka.Name = "txtMarka"
        Me.txtPack.Name = "txtPack"
        Me.Label27.Name = "Label27"
        Me.Label26.Name = "Label26"
        Me.txtGrDate.Name = "txtGrDate"
        Me.txtRep1Info11.Name = "txtRep1Info11"
        Me.txtRep2Info12.Name = "txtRep2Info12"
        Me.txtRep2Info11.Name = "txtRep2Info11"
        Me.Label32.Name = "Label32"
        Me.Label33.Name = "Label33"
        Me.txtRep2Info10.Name = "txtRep2Info10"
        Me.Label34.Name = "Label34"
        Me.txtRep2Info9.Name = "txtRep2Info9"
        Me.txtRep2Info8.Name = "txtRep2Info8"
        Me.txtRep2Info7.Name = "txtRep2Info7"
        Me.Label35.Name = "Label35"
        Me.Label37.Name = "Label37"
        Me.txtRep2Info4.Name = "txtRep2Info4"
        Me.txtRep5Info3.Name = "txtRep5Info3"
        Me.txtRep5Info2.Name = "txtRep5Info2"
        Me.Label38.Name = "Label38"
        Me.txtRep2Info6.Name = "txtRep2Info6"
        Me.txtRep2Info5.Name = "txtRep2Info5"
        Me.Label39.Name = "Label39"
        Me.Label41.Name = "Label41"
        Me.Label42.Name = "Label42"
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage4.Name = "TabPage4"
        Me.txtRep2Info1.Name = "txtRep2Info1"
        Me.Label30.Name = "Label30"
        Me.txtRep2Info3.Name = "txtRep2Info3"
        Me.txtRep2Info2.Name = "txtRep2Info2"
        Me.Label29.Name = "Label29"
        Me.Label28.Name = "Label28"
        Me.Label31.Name = "Label31"
        Me.txtRep3Info16.Name = "txtRep3Info16"
        Me.txtRep3Info15.Name = "txtRep3Info15"
        Me.Label36.Name = "Label36"
        Me.txtRep3Info14.Name = "txtRep3Info14"
        Me.Label40.Name = "Label40"
        Me.txtRep3Info13.Name = "txtRep3Info13"
        Me.Label43.Name = "Label43"
        Me.txtRep3Info12.Name = "txtRep3Info12"
        Me.Label44.Name = "Label44"
        Me.txtRep3Info11.Name = "txtRep3Info11"
        Me.Label45.Name = "Label45"
        Me.Label46.Name = "Label46"
        Me.txtRep3Info10.Name = "txtRep3Info10"
        Me.Label47.Name = "Label47"
        Me.txtRep3Info9.Name = "txtRep3Info9"
        Me.txtRep3Info8.Name = "txtRep3Info8"
        Me.txtRep3Info7.Name = "txtRep3Info7"
        Me.txtRep3Info6.Name = "txtRep3Info6"
        Me.txtRep3Info5.Name = "txtRep3Info5"
        Me.txtRep3Info4.Name = "txtRep3Info4"
        Me.Label48.Name = "Label48"
        Me.Label49.Name = "Label49"
        Me.Label50.Name = "Label50"
        Me.txtRep3Info1.Name = "txtRep3Info1"
        Me.Label51.Name = "Label51"
        Me.txtRep3Info3.Name = "txtRep3Info3"
        Me.txtRep3Info2.Name = "txtRep3Info2"
        Me.Label52.Name = "Label52"
        Me.Label53.Name = "Label53"
        Me.Label54.Name = "Label54"
        Me.Label55.Name = "Label55"
        Me.Label86.Name = "Label86"
        Me.Label89.Name = "Label89"
        Me.Label57.Name = "Label57"
        Me.Label56.Name = "Label56"
        Me.Label62.Name = "Label62"
        Me.Label61.Name = "Label61"
        Me.Label60.Name = "Label60"
        Me.Label59.Name = "Label59"
        Me.Label58.Name = "Label58"
        Me.Label74.Name = "Label74"
        Me.Label73.Name = "Label73"
        Me.Label72.Name = "Label72"
        Me.Label71.Name = "Label71"
        Me.Label70.Name = "Label70"
        Me.Label69.Name = "Label69"
        Me.Label68.Name = "Label68"
        Me.Label67.Name = "Label67"
        Me.Label66.Name = "Label66"
        Me.Label65.Name = "Label65"
        Me.Label64.Name = "Label64"
        Me.Label63.Name = "Label63"
        Me.Label100.Name = "Label100"
        Me.Label99.Name = "Label99"
        Me.Label98.Name = "Label98"
        Me.Label97.Name = "Label97"
        Me.Label96.Name = "Label96"
        Me.Label95.Name = "Label95"
        Me.Label94.Name = "Label94"
        Me.Label93.Name = "Label93"
        Me.Label92.Name = "Label92"
        Me.Label91.Name = "Label91"
        Me.Label90.Name = "Label90"
        Me.Label88.Name = "Label88"
        Me.Label87.Name = "Label87"
        Me.Label85.Name = "Label85"
        Me.Label84.Name = "Label84"
        Me.Label83.Name = "Label83"
        Me.Label82.Name = "Label82"
        Me.Label81.Name = "Label81"
        Me.Label80.Name = "Label80"
        Me.Label79.Name = "Label79"
        Me.Label78.Name = "Label78"
        Me.Label77.Name = "Label77"
        Me.Label76.Name = "Label76"
        Me.Label75.Name = "Label75"
        Me.Label110.Name = "Label110"
        Me.Label109.Name = "Label109"
        Me.Label108.Name = "Label108"
        Me.Label107.Name = "Label107"
        Me.Label106.Name = "Label106"
        Me.Label105.Name = "Label105"
        Me.Label104.Name = "Label104"
        Me.Label103.Name = "Label103"
        Me.Label102.Name = "Label102"
        Me.Label101.Name = "Label101"
        Me.txtRep3Info17.Name = "txtRep3Info17"
        Me.txtRep4Info13.Name = "txtRep4Info13"
        Me.txtRep4Info12.Name = "txtRep4Info12"
        Me.Label111.Name = "Label111"
        Me.Label112.Name = "Label112"
        Me.txtRep4Info11.Name = "txtRep4Info11"
        Me.Label113.Name = "Label113"
        Me.txtRep4Info10.Name = "txtRep4Info10"
        Me.txtRep4Info9.Name = "txtRep4Info9"
        Me.txtRep4Info8.Name = "txtRep4Info8"
        Me.Label114.Name = "Label114"
        Me.Label115.Name = "Label115"
        Me.txtRep4Info1.Name = "txtRep4Info1"
        Me.txtRep4Info6.Name = "txtRep4Info6"
        Me.Label116.Name = "Label116"
        Me.Label117.Name = "Label117"
        Me.Label118.Name = "Label118"
        Me.txtRep4Info3.Name = "txtRep4Info3"
        Me.txtRep4Info2.Name = "txtRep4Info2"
        Me.txtRep4Info7.Name = "txtRep4Info7"
        Me.Label119.Name = "Label119"
        Me.Label120.Name = "Label120"
        Me.Label121.Name = "Label121"
        Me.Label123.Name = "Label123"
        Me.txtRep4Info5.Name = "txtRep4Info5"
        Me.txtRep4Info4.Name = "txtRep4Info4"
        Me.Label125.Name = "Label125"
        Me.Label124.Name = "Label124"
        Me.TabPage5.Name = "TabPage5"
        Me.txtRep5Info8.Name = "txtRep5Info8"
        Me.txtRep5Info7.Name = "txtRep5Info7"
        Me.Label122.Name = "Label122"
        Me.Label126.Name = "Label126"
        Me.txtRep5Info6.Name = "txtRep5Info6"
        Me.Label127.Name = "Label127"
        Me.txtRep5Info5.Name = "txtRep5Info5"
        Me.txtRep5Info4.Name = "txtRep5Info4"
        Me.Label128.Name = "Label128"
        Me.txtRep5Info1.Name = "txtRep5Info1"
        Me.Label130.Name = "Label130"
        Me.lblTitle.Name = "lblTitle"
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage1.Name = "TabPage1"
        Me.Label11.Name = "Label11"
        Me.Label12.Name = "Label12"
        Me.Label10.Name = "Label10"
        Me.txtRep1Info1.Name = "txtRep1Info1"
        Me.Label7.Name = "Label7"
        Me.txtRep1Info4.Name = "txtRep1Info4"
        Me.txtRep1Info2.Name = "txtRep1Info2"
        Me.Label6.Name = "Label6"
        Me.Label4.Name = "Label4"
        Me.Label2.Name = "Label2"
        Me.Label1.Name = "Label1"
        Me.txtRep1Info3.Name = "txtRep1Info3"
        Me.txtRep1Info5.Name = "txtRep1Info5"
        Me.txtRep1Info7.Name = "txtRep1Info7"
        Me.txtRep1Info6.Name = "txtRep1Info6"
        Me.txtRep1Info8.Name = "txtRep1Info8"
        Me.txtRep1Info13.Name = "txtRep1Info13"
        Me.txtRep1Info12.Name = "txtRep1Info12"
        Me.txtRep1Info10.Name = "txtRep1Info10"
        Me.txtRep1Info9.Name = "txtRep1Info9"
        Me.txtRep1Info16.Name = "txtRep1Info16"
        Me.txtRep1Info15.Name = "txtRep1Info15"
        Me.Label8.Name = "Label8"
        Me.Label5.Name = "Label5"
        Me.txtRep1Info14.Name = "txtRep1Info14"
        Me.Label3.Name = "Label3"
        Me.txtRep1Info17.Name = "txtRep1Info17"
        Me.Label9.Name = "Label9"
        Me.txtRep1Info18.Name = "txtRep1Info18"
        Me.Label14.Name = "Label14"
        Me.txtRep1Info19.Name = "txtRep1Info19"
        Me.Label15.Name = "Label15"
        Me.Label131.Name = "Label131"
        Me.Label132.Name = "Label132"
        Me.Label133.Name = "Label133"
        Me.Label134.Name = "Label134"
        Me.Label129.Name = "Label129"
        Me.Label13.Name = "Label13"
        Me.Label135.Name = "Label135"
        Me.Label136.Name = "Label136"
        Me.Panel3.Name = "Panel3"
        Me.SuspendLayout()
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitle.Height = 26
        Me.lblTitle.Text = "TEST REPORT"
        Me.panelHeader.Controls.Add(Me.lblTitle)
        Me.Label17.Location = New System.Drawing.Point(10, 36)
        Me.Label17.Size = New System.Drawing.Size(80, 20)
        Me.Label17.Text = "Report :"
        Me.panelHeader.Controls.Add(Me.Label17)
        Me.txtReportType.Location = New System.Drawing.Point(90, 33)
        Me.txtReportType.Size = New System.Drawing.Size(150, 24)
        Me.panelHeader.Controls.Add(Me.txtReportType)
        Me.txtReportType.TabIndex = 0
        Me.Panel1.Location = New System.Drawing.Point(260, 30)
        Me.Panel1.Size = New System.Drawing.Size(550, 32)
        Me.panelHeader.Controls.Add(Me.Panel1)
        Me.Label18.Location = New System.Drawing.Point(0, 6)
        Me.Label18.Size = New System.Drawing.Size(70, 20)
        Me.Label18.Text = "Product :"
        Me.Panel1.Controls.Add(Me.Label18)
        Me.lblProductName.Location = New System.Drawing.Point(70, 6)
        Me.lblProductName.Size = New System.Drawing.Size(210, 20)
        Me.Panel1.Controls.Add(Me.lblProductName)
        Me.Label21.Location = New System.Drawing.Point(285, 6)
        Me.Label21.Size = New System.Drawing.Size(50, 20)
        Me.Label21.Text = "Batch :"
        Me.Panel1.Controls.Add(Me.Label21)
        Me.lblBatch.Location = New System.Drawing.Point(335, 6)
        Me.lblBatch.Size = New System.Drawing.Size(80, 20)
        Me.Panel1.Controls.Add(Me.lblBatch)
        Me.Label19.Location = New System.Drawing.Point(420, 6)
        Me.Label19.Size = New System.Drawing.Size(50, 20)
        Me.Label19.Text = "Grade :"
        Me.Panel1.Controls.Add(Me.Label19)
        Me.lblGrade.Location = New System.Drawing.Point(470, 6)
        Me.lblGrade.Size = New System.Drawing.Size(80, 20)
        Me.Panel1.Controls.Add(Me.lblGrade)
        Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeader.Height = 66
        Me.TabPage1.Text = "1 Report"
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.txtRep1Info1.Location = New System.Drawing.Point(20, 10)
        Me.txtRep1Info1.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info1)
        Me.txtRep1Info1.TabIndex = 1
        Me.txtRep1Info2.Location = New System.Drawing.Point(20, 40)
        Me.txtRep1Info2.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info2)
        Me.txtRep1Info2.TabIndex = 2
        Me.txtRep1Info3.Location = New System.Drawing.Point(20, 70)
        Me.txtRep1Info3.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info3)
        Me.txtRep1Info3.TabIndex = 3
        Me.txtRep1Info4.Location = New System.Drawing.Point(20, 100)
        Me.txtRep1Info4.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info4)
        Me.txtRep1Info4.TabIndex = 4
        Me.txtRep1Info5.Location = New System.Drawing.Point(20, 130)
        Me.txtRep1Info5.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info5)
        Me.txtRep1Info5.TabIndex = 5
        Me.txtRep1Info6.Location = New System.Drawing.Point(20, 160)
        Me.txtRep1Info6.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info6)
        Me.txtRep1Info6.TabIndex = 6
        Me.txtRep1Info7.Location = New System.Drawing.Point(20, 190)
        Me.txtRep1Info7.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info7)
        Me.txtRep1Info7.TabIndex = 7
        Me.txtRep1Info8.Location = New System.Drawing.Point(20, 220)
        Me.txtRep1Info8.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info8)
        Me.txtRep1Info8.TabIndex = 8
        Me.txtRep1Info9.Location = New System.Drawing.Point(20, 250)
        Me.txtRep1Info9.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info9)
        Me.txtRep1Info9.TabIndex = 9
        Me.txtRep1Info10.Location = New System.Drawing.Point(20, 280)
        Me.txtRep1Info10.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info10)
        Me.txtRep1Info10.TabIndex = 10
        Me.txtRep1Info11.Location = New System.Drawing.Point(410, 10)
        Me.txtRep1Info11.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info11)
        Me.txtRep1Info11.TabIndex = 11
        Me.txtRep1Info12.Location = New System.Drawing.Point(410, 40)
        Me.txtRep1Info12.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info12)
        Me.txtRep1Info12.TabIndex = 12
        Me.txtRep1Info13.Location = New System.Drawing.Point(410, 70)
        Me.txtRep1Info13.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info13)
        Me.txtRep1Info13.TabIndex = 13
        Me.txtRep1Info14.Location = New System.Drawing.Point(410, 100)
        Me.txtRep1Info14.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info14)
        Me.txtRep1Info14.TabIndex = 14
        Me.txtRep1Info15.Location = New System.Drawing.Point(410, 130)
        Me.txtRep1Info15.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info15)
        Me.txtRep1Info15.TabIndex = 15
        Me.txtRep1Info16.Location = New System.Drawing.Point(410, 160)
        Me.txtRep1Info16.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info16)
        Me.txtRep1Info16.TabIndex = 16
        Me.txtRep1Info17.Location = New System.Drawing.Point(410, 190)
        Me.txtRep1Info17.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info17)
        Me.txtRep1Info17.TabIndex = 17
        Me.txtRep1Info18.Location = New System.Drawing.Point(410, 220)
        Me.txtRep1Info18.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info18)
        Me.txtRep1Info18.TabIndex = 18
        Me.txtRep1Info19.Location = New System.Drawing.Point(410, 250)
        Me.txtRep1Info19.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info19)
        Me.txtRep1Info19.TabIndex = 19
        Me.txtRep1Info20.Location = New System.Drawing.Point(410, 280)
        Me.txtRep1Info20.Size = New System.Drawing.Size(360, 24)
        Me.TabPage1.Controls.Add(Me.txtRep1Info20)
        Me.txtRep1Info20.TabIndex = 20
        Me.TabPage2.Text = "2 Report"
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.txtRep2Info1.Location = New System.Drawing.Point(20, 10)
        Me.txtRep2Info1.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info1)
        Me.txtRep2Info1.TabIndex = 1
        Me.txtRep2Info2.Location = New System.Drawing.Point(20, 40)
        Me.txtRep2Info2.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info2)
        Me.txtRep2Info2.TabIndex = 2
        Me.txtRep2Info3.Location = New System.Drawing.Point(20, 70)
        Me.txtRep2Info3.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info3)
        Me.txtRep2Info3.TabIndex = 3
        Me.txtRep2Info4.Location = New System.Drawing.Point(20, 100)
        Me.txtRep2Info4.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info4)
        Me.txtRep2Info4.TabIndex = 4
        Me.txtRep2Info5.Location = New System.Drawing.Point(20, 130)
        Me.txtRep2Info5.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info5)
        Me.txtRep2Info5.TabIndex = 5
        Me.txtRep2Info6.Location = New System.Drawing.Point(20, 160)
        Me.txtRep2Info6.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info6)
        Me.txtRep2Info6.TabIndex = 6
        Me.txtRep2Info7.Location = New System.Drawing.Point(20, 190)
        Me.txtRep2Info7.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info7)
        Me.txtRep2Info7.TabIndex = 7
        Me.txtRep2Info8.Location = New System.Drawing.Point(20, 220)
        Me.txtRep2Info8.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info8)
        Me.txtRep2Info8.TabIndex = 8
        Me.txtRep2Info9.Location = New System.Drawing.Point(20, 250)
        Me.txtRep2Info9.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info9)
        Me.txtRep2Info9.TabIndex = 9
        Me.txtRep2Info10.Location = New System.Drawing.Point(20, 280)
        Me.txtRep2Info10.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info10)
        Me.txtRep2Info10.TabIndex = 10
        Me.txtRep2Info11.Location = New System.Drawing.Point(410, 10)
        Me.txtRep2Info11.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info11)
        Me.txtRep2Info11.TabIndex = 11
        Me.txtRep2Info12.Location = New System.Drawing.Point(410, 40)
        Me.txtRep2Info12.Size = New System.Drawing.Size(360, 24)
        Me.TabPage2.Controls.Add(Me.txtRep2Info12)
        Me.txtRep2Info12.TabIndex = 12
        Me.TabPage3.Text = "3 Report"
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.txtRep3Info1.Location = New System.Drawing.Point(20, 10)
        Me.txtRep3Info1.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info1)
        Me.txtRep3Info1.TabIndex = 1
        Me.txtRep3Info2.Location = New System.Drawing.Point(20, 40)
        Me.txtRep3Info2.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info2)
        Me.txtRep3Info2.TabIndex = 2
        Me.txtRep3Info3.Location = New System.Drawing.Point(20, 70)
        Me.txtRep3Info3.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info3)
        Me.txtRep3Info3.TabIndex = 3
        Me.txtRep3Info4.Location = New System.Drawing.Point(20, 100)
        Me.txtRep3Info4.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info4)
        Me.txtRep3Info4.TabIndex = 4
        Me.txtRep3Info5.Location = New System.Drawing.Point(20, 130)
        Me.txtRep3Info5.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info5)
        Me.txtRep3Info5.TabIndex = 5
        Me.txtRep3Info6.Location = New System.Drawing.Point(20, 160)
        Me.txtRep3Info6.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info6)
        Me.txtRep3Info6.TabIndex = 6
        Me.txtRep3Info7.Location = New System.Drawing.Point(20, 190)
        Me.txtRep3Info7.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info7)
        Me.txtRep3Info7.TabIndex = 7
        Me.txtRep3Info8.Location = New System.Drawing.Point(20, 220)
        Me.txtRep3Info8.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info8)
        Me.txtRep3Info8.TabIndex = 8
        Me.txtRep3Info9.Location = New System.Drawing.Point(20, 250)
        Me.txtRep3Info9.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info9)
        Me.txtRep3Info9.TabIndex = 9
        Me.txtRep3Info10.Location = New System.Drawing.Point(20, 280)
        Me.txtRep3Info10.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info10)
        Me.txtRep3Info10.TabIndex = 10
        Me.txtRep3Info11.Location = New System.Drawing.Point(410, 10)
        Me.txtRep3Info11.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info11)
        Me.txtRep3Info11.TabIndex = 11
        Me.txtRep3Info12.Location = New System.Drawing.Point(410, 40)
        Me.txtRep3Info12.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info12)
        Me.txtRep3Info12.TabIndex = 12
        Me.txtRep3Info13.Location = New System.Drawing.Point(410, 70)
        Me.txtRep3Info13.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info13)
        Me.txtRep3Info13.TabIndex = 13
        Me.txtRep3Info14.Location = New System.Drawing.Point(410, 100)
        Me.txtRep3Info14.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info14)
        Me.txtRep3Info14.TabIndex = 14
        Me.txtRep3Info15.Location = New System.Drawing.Point(410, 130)
        Me.txtRep3Info15.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info15)
        Me.txtRep3Info15.TabIndex = 15
        Me.txtRep3Info16.Location = New System.Drawing.Point(410, 160)
        Me.txtRep3Info16.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info16)
        Me.txtRep3Info16.TabIndex = 16
        Me.txtRep3Info17.Location = New System.Drawing.Point(410, 190)
        Me.txtRep3Info17.Size = New System.Drawing.Size(360, 24)
        Me.TabPage3.Controls.Add(Me.txtRep3Info17)
        Me.txtRep3Info17.TabIndex = 17
        Me.TabPage4.Text = "4 Report"
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.txtRep4Info1.Location = New System.Drawing.Point(20, 10)
        Me.txtRep4Info1.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info1)
        Me.txtRep4Info1.TabIndex = 1
        Me.txtRep4Info2.Location = New System.Drawing.Point(20, 40)
        Me.txtRep4Info2.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info2)
        Me.txtRep4Info2.TabIndex = 2
        Me.txtRep4Info3.Location = New System.Drawing.Point(20, 70)
        Me.txtRep4Info3.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info3)
        Me.txtRep4Info3.TabIndex = 3
        Me.txtRep4Info4.Location = New System.Drawing.Point(20, 100)
        Me.txtRep4Info4.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info4)
        Me.txtRep4Info4.TabIndex = 4
        Me.txtRep4Info5.Location = New System.Drawing.Point(20, 130)
        Me.txtRep4Info5.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info5)
        Me.txtRep4Info5.TabIndex = 5
        Me.txtRep4Info6.Location = New System.Drawing.Point(20, 160)
        Me.txtRep4Info6.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info6)
        Me.txtRep4Info6.TabIndex = 6
        Me.txtRep4Info7.Location = New System.Drawing.Point(20, 190)
        Me.txtRep4Info7.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info7)
        Me.txtRep4Info7.TabIndex = 7
        Me.txtRep4Info8.Location = New System.Drawing.Point(20, 220)
        Me.txtRep4Info8.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info8)
        Me.txtRep4Info8.TabIndex = 8
        Me.txtRep4Info9.Location = New System.Drawing.Point(20, 250)
        Me.txtRep4Info9.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info9)
        Me.txtRep4Info9.TabIndex = 9
        Me.txtRep4Info10.Location = New System.Drawing.Point(20, 280)
        Me.txtRep4Info10.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info10)
        Me.txtRep4Info10.TabIndex = 10
        Me.txtRep4Info11.Location = New System.Drawing.Point(410, 10)
        Me.txtRep4Info11.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info11)
        Me.txtRep4Info11.TabIndex = 11
        Me.txtRep4Info12.Location = New System.Drawing.Point(410, 40)
        Me.txtRep4Info12.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info12)
        Me.txtRep4Info12.TabIndex = 12
        Me.txtRep4Info13.Location = New System.Drawing.Point(410, 70)
        Me.txtRep4Info13.Size = New System.Drawing.Size(360, 24)
        Me.TabPage4.Controls.Add(Me.txtRep4Info13)
        Me.txtRep4Info13.TabIndex = 13
        Me.TabPage5.Text = "5 Report"
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.txtRep5Info1.Location = New System.Drawing.Point(20, 10)
        Me.txtRep5Info1.Size = New System.Drawing.Size(360, 24)
        Me.TabPage5.Controls.Add(Me.txtRep5Info1)
        Me.txtRep5Info1.TabIndex = 1
        Me.txtRep5Info2.Location = New System.Drawing.Point(20, 40)
        Me.txtRep5Info2.Size = New System.Drawing.Size(360, 24)
        Me.TabPage5.Controls.Add(Me.txtRep5Info2)
        Me.txtRep5Info2.TabIndex = 2
        Me.txtRep5Info3.Location = New System.Drawing.Point(20, 70)
        Me.txtRep5Info3.Size = New System.Drawing.Size(360, 24)
        Me.TabPage5.Controls.Add(Me.txtRep5Info3)
        Me.txtRep5Info3.TabIndex = 3
        Me.txtRep5Info4.Location = New System.Drawing.Point(20, 100)
        Me.txtRep5Info4.Size = New System.Drawing.Size(360, 24)
        Me.TabPage5.Controls.Add(Me.txtRep5Info4)
        Me.txtRep5Info4.TabIndex = 4
        Me.txtRep5Info5.Location = New System.Drawing.Point(20, 130)
        Me.txtRep5Info5.Size = New System.Drawing.Size(360, 24)
        Me.TabPage5.Controls.Add(Me.txtRep5Info5)
        Me.txtRep5Info5.TabIndex = 5
        Me.txtRep5Info6.Location = New System.Drawing.Point(20, 160)
        Me.txtRep5Info6.Size = New System.Drawing.Size(360, 24)
        Me.TabPage5.Controls.Add(Me.txtRep5Info6)
        Me.txtRep5Info6.TabIndex = 6
        Me.txtRep5Info7.Location = New System.Drawing.Point(20, 190)
        Me.txtRep5Info7.Size = New System.Drawing.Size(360, 24)
        Me.TabPage5.Controls.Add(Me.txtRep5Info7)
        Me.txtRep5Info7.TabIndex = 7
        Me.txtRep5Info8.Location = New System.Drawing.Point(20, 220)
        Me.txtRep5Info8.Size = New System.Drawing.Size(360, 24)
        Me.TabPage5.Controls.Add(Me.txtRep5Info8)
        Me.txtRep5Info8.TabIndex = 8
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.Location = New System.Drawing.Point(10, 9)
        Me.Label20.Size = New System.Drawing.Size(80, 20)
        Me.Label20.Text = "Transport"
        Me.Panel2.Controls.Add(Me.Label20)
        Me.txtTpt.Location = New System.Drawing.Point(90, 6)
        Me.txtTpt.Size = New System.Drawing.Size(110, 24)
        Me.Panel2.Controls.Add(Me.txtTpt)
        Me.txtTpt.TabIndex = 0
        Me.Label22.Location = New System.Drawing.Point(210, 9)
        Me.Label22.Size = New System.Drawing.Size(80, 20)
        Me.Label22.Text = "Lorry"
        Me.Panel2.Controls.Add(Me.Label22)
        Me.txtLori.Location = New System.Drawing.Point(290, 6)
        Me.txtLori.Size = New System.Drawing.Size(110, 24)
        Me.Panel2.Controls.Add(Me.txtLori)
        Me.txtLori.TabIndex = 1
        Me.Label23.Location = New System.Drawing.Point(410, 9)
        Me.Label23.Size = New System.Drawing.Size(80, 20)
        Me.Label23.Text = "G.R. No."
        Me.Panel2.Controls.Add(Me.Label23)
        Me.txtGRno.Location = New System.Drawing.Point(490, 6)
        Me.txtGRno.Size = New System.Drawing.Size(110, 24)
        Me.Panel2.Controls.Add(Me.txtGRno)
        Me.txtGRno.TabIndex = 2
        Me.Label24.Location = New System.Drawing.Point(610, 9)
        Me.Label24.Size = New System.Drawing.Size(80, 20)
        Me.Label24.Text = "G.R. Date"
        Me.Panel2.Controls.Add(Me.Label24)
        Me.txtGrDate.Location = New System.Drawing.Point(690, 6)
        Me.txtGrDate.Size = New System.Drawing.Size(110, 24)
        Me.Panel2.Controls.Add(Me.txtGrDate)
        Me.txtGrDate.TabIndex = 3
        Me.Label25.Location = New System.Drawing.Point(10, 39)
        Me.Label25.Size = New System.Drawing.Size(80, 20)
        Me.Label25.Text = "Cases"
        Me.Panel2.Controls.Add(Me.Label25)
        Me.txtCases.Location = New System.Drawing.Point(90, 36)
        Me.txtCases.Size = New System.Drawing.Size(110, 24)
        Me.Panel2.Controls.Add(Me.txtCases)
        Me.txtCases.TabIndex = 4
        Me.Label26.Location = New System.Drawing.Point(210, 39)
        Me.Label26.Size = New System.Drawing.Size(80, 20)
        Me.Label26.Text = "Packing"
        Me.Panel2.Controls.Add(Me.Label26)
        Me.txtPack.Location = New System.Drawing.Point(290, 36)
        Me.txtPack.Size = New System.Drawing.Size(110, 24)
        Me.Panel2.Controls.Add(Me.txtPack)
        Me.txtPack.TabIndex = 5
        Me.Label27.Location = New System.Drawing.Point(410, 39)
        Me.Label27.Size = New System.Drawing.Size(80, 20)
        Me.Label27.Text = "Marka"
        Me.Panel2.Controls.Add(Me.Label27)
        Me.txtMarka.Location = New System.Drawing.Point(490, 36)
        Me.txtMarka.Size = New System.Drawing.Size(110, 24)
        Me.Panel2.Controls.Add(Me.txtMarka)
        Me.txtMarka.TabIndex = 6
        Me.txtGrDate.Mask = "00-00-0000"
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Height = 66
        Me.panelMain.Controls.Add(Me.TabControl1)
        Me.panelMain.Controls.Add(Me.Panel2)
        Me.panelMain.Controls.Add(Me.panelHeader)
        Me.panelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Controls.Add(Me.Label33)
        Me.Panel3.Controls.Add(Me.Label34)
        Me.Panel3.Controls.Add(Me.Label35)
        Me.Panel3.Controls.Add(Me.Label37)
        Me.Panel3.Controls.Add(Me.Label38)
        Me.Panel3.Controls.Add(Me.Label39)
        Me.Panel3.Controls.Add(Me.Label41)
        Me.Panel3.Controls.Add(Me.Label42)
        Me.Panel3.Controls.Add(Me.Label30)
        Me.Panel3.Controls.Add(Me.Label29)
        Me.Panel3.Controls.Add(Me.Label28)
        Me.Panel3.Controls.Add(Me.Label31)
        Me.Panel3.Controls.Add(Me.Label36)
        Me.Panel3.Controls.Add(Me.Label40)
        Me.Panel3.Controls.Add(Me.Label43)
        Me.Panel3.Controls.Add(Me.Label44)
        Me.Panel3.Controls.Add(Me.Label45)
        Me.Panel3.Controls.Add(Me.Label46)
        Me.Panel3.Controls.Add(Me.Label47)
        Me.Panel3.Controls.Add(Me.Label48)
        Me.Panel3.Controls.Add(Me.Label49)
        Me.Panel3.Controls.Add(Me.Label50)
        Me.Panel3.Controls.Add(Me.Label51)
        Me.Panel3.Controls.Add(Me.Label52)
        Me.Panel3.Controls.Add(Me.Label53)
        Me.Panel3.Controls.Add(Me.Label54)
        Me.Panel3.Controls.Add(Me.Label55)
        Me.Panel3.Controls.Add(Me.Label86)
        Me.Panel3.Controls.Add(Me.Label89)
        Me.Panel3.Controls.Add(Me.Label57)
        Me.Panel3.Controls.Add(Me.Label56)
        Me.Panel3.Controls.Add(Me.Label62)
        Me.Panel3.Controls.Add(Me.Label61)
        Me.Panel3.Controls.Add(Me.Label60)
        Me.Panel3.Controls.Add(Me.Label59)
        Me.Panel3.Controls.Add(Me.Label58)
        Me.Panel3.Controls.Add(Me.Label74)
        Me.Panel3.Controls.Add(Me.Label73)
        Me.Panel3.Controls.Add(Me.Label72)
        Me.Panel3.Controls.Add(Me.Label71)
        Me.Panel3.Controls.Add(Me.Label70)
        Me.Panel3.Controls.Add(Me.Label69)
        Me.Panel3.Controls.Add(Me.Label68)
        Me.Panel3.Controls.Add(Me.Label67)
        Me.Panel3.Controls.Add(Me.Label66)
        Me.Panel3.Controls.Add(Me.Label65)
        Me.Panel3.Controls.Add(Me.Label64)
        Me.Panel3.Controls.Add(Me.Label63)
        Me.Panel3.Controls.Add(Me.Label100)
        Me.Panel3.Controls.Add(Me.Label99)
        Me.Panel3.Controls.Add(Me.Label98)
        Me.Panel3.Controls.Add(Me.Label97)
        Me.Panel3.Controls.Add(Me.Label96)
        Me.Panel3.Controls.Add(Me.Label95)
        Me.Panel3.Controls.Add(Me.Label94)
        Me.Panel3.Controls.Add(Me.Label93)
        Me.Panel3.Controls.Add(Me.Label92)
        Me.Panel3.Controls.Add(Me.Label91)
        Me.Panel3.Controls.Add(Me.Label90)
        Me.Panel3.Controls.Add(Me.Label88)
        Me.Panel3.Controls.Add(Me.Label87)
        Me.Panel3.Controls.Add(Me.Label85)
        Me.Panel3.Controls.Add(Me.Label84)
        Me.Panel3.Controls.Add(Me.Label83)
        Me.Panel3.Controls.Add(Me.Label82)
        Me.Panel3.Controls.Add(Me.Label81)
        Me.Panel3.Controls.Add(Me.Label80)
        Me.Panel3.Controls.Add(Me.Label79)
        Me.Panel3.Controls.Add(Me.Label78)
        Me.Panel3.Controls.Add(Me.Label77)
        Me.Panel3.Controls.Add(Me.Label76)
        Me.Panel3.Controls.Add(Me.Label75)
        Me.Panel3.Controls.Add(Me.Label110)
        Me.Panel3.Controls.Add(Me.Label109)
        Me.Panel3.Controls.Add(Me.Label108)
        Me.Panel3.Controls.Add(Me.Label107)
        Me.Panel3.Controls.Add(Me.Label106)
        Me.Panel3.Controls.Add(Me.Label105)
        Me.Panel3.Controls.Add(Me.Label104)
        Me.Panel3.Controls.Add(Me.Label103)
        Me.Panel3.Controls.Add(Me.Label102)
        Me.Panel3.Controls.Add(Me.Label101)
        Me.Panel3.Controls.Add(Me.Label111)
        Me.Panel3.Controls.Add(Me.Label112)
        Me.Panel3.Controls.Add(Me.Label113)
        Me.Panel3.Controls.Add(Me.Label114)
        Me.Panel3.Controls.Add(Me.Label115)
        Me.Panel3.Controls.Add(Me.Label116)
        Me.Panel3.Controls.Add(Me.Label117)
        Me.Panel3.Controls.Add(Me.Label118)
        Me.Panel3.Controls.Add(Me.Label119)
        Me.Panel3.Controls.Add(Me.Label120)
        Me.Panel3.Controls.Add(Me.Label121)
        Me.Panel3.Controls.Add(Me.Label123)
        Me.Panel3.Controls.Add(Me.Label125)
        Me.Panel3.Controls.Add(Me.Label124)
        Me.Panel3.Controls.Add(Me.Label122)
        Me.Panel3.Controls.Add(Me.Label126)
        Me.Panel3.Controls.Add(Me.Label127)
        Me.Panel3.Controls.Add(Me.Label128)
        Me.Panel3.Controls.Add(Me.Label130)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.Label131)
        Me.Panel3.Controls.Add(Me.Label132)
        Me.Panel3.Controls.Add(Me.Label133)
        Me.Panel3.Controls.Add(Me.Label134)
        Me.Panel3.Controls.Add(Me.Label129)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.Label135)
        Me.Panel3.Controls.Add(Me.Label136)
        Me.Panel3.Visible = False
        Me.ClientSize = New System.Drawing.Size(820, 500)
        Me.Controls.Add(Me.panelMain)
        Me.Controls.Add(Me.Panel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Text = "Test Report"
        Me.ResumeLayout(False)
    End Sub

End Class
