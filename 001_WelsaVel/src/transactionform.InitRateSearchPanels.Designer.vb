Partial Class transactionform
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Me.panelPrintEport.Controls.Add(Me.btnExport_Word)
        Me.panelPrintEport.Controls.Add(Me.btnExport_PDF)
        Me.panelPrintEport.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPrintEport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPrintEport.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPrintEport.Location = New System.Drawing.Point(1026, 458)
        Me.panelPrintEport.Name = "panelPrintEport"
        Me.panelPrintEport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPrintEport.Size = New System.Drawing.Size(306, 93)
        Me.panelPrintEport.TabIndex = 96
        '
        'btnExport_Quit
        '
        Me.btnExport_Quit.BackColor = System.Drawing.Color.White
        Me.btnExport_Quit.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExport_Quit.BorderRadius = 20
        Me.btnExport_Quit.BorderSize = 0
        Me.btnExport_Quit.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport_Quit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport_Quit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport_Quit.ForeColor = System.Drawing.Color.Blue
        Me.btnExport_Quit.Location = New System.Drawing.Point(220, 37)
        Me.btnExport_Quit.Name = "btnExport_Quit"
        Me.btnExport_Quit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport_Quit.Size = New System.Drawing.Size(68, 33)
        Me.btnExport_Quit.TabIndex = 4
        Me.btnExport_Quit.Text = "&Quit"
        Me.btnExport_Quit.UseVisualStyleBackColor = False
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label50.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.White
        Me.Label50.Location = New System.Drawing.Point(0, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label50.Size = New System.Drawing.Size(304, 27)
        Me.Label50.TabIndex = 31
        Me.Label50.Text = "EXPORT"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnExport_Html
        '
        Me.btnExport_Html.BackColor = System.Drawing.Color.White
        Me.btnExport_Html.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExport_Html.BorderRadius = 20
        Me.btnExport_Html.BorderSize = 0
        Me.btnExport_Html.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport_Html.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport_Html.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport_Html.ForeColor = System.Drawing.Color.Blue
        Me.btnExport_Html.Location = New System.Drawing.Point(152, 37)
        Me.btnExport_Html.Name = "btnExport_Html"
        Me.btnExport_Html.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport_Html.Size = New System.Drawing.Size(68, 33)
        Me.btnExport_Html.TabIndex = 3
        Me.btnExport_Html.Text = "&Html"
        Me.btnExport_Html.UseVisualStyleBackColor = False
        '
        'btnExport_Word
        '
        Me.btnExport_Word.BackColor = System.Drawing.Color.White
        Me.btnExport_Word.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExport_Word.BorderRadius = 20
        Me.btnExport_Word.BorderSize = 0
        Me.btnExport_Word.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport_Word.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport_Word.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport_Word.ForeColor = System.Drawing.Color.Blue
        Me.btnExport_Word.Location = New System.Drawing.Point(84, 37)
        Me.btnExport_Word.Name = "btnExport_Word"
        Me.btnExport_Word.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport_Word.Size = New System.Drawing.Size(68, 33)
        Me.btnExport_Word.TabIndex = 1
        Me.btnExport_Word.Text = "&Word"
        Me.btnExport_Word.UseVisualStyleBackColor = False
        '
        'btnExport_PDF
        '
        Me.btnExport_PDF.BackColor = System.Drawing.Color.White
        Me.btnExport_PDF.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnExport_PDF.BorderRadius = 20
        Me.btnExport_PDF.BorderSize = 0
        Me.btnExport_PDF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExport_PDF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport_PDF.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport_PDF.ForeColor = System.Drawing.Color.Blue
        Me.btnExport_PDF.Location = New System.Drawing.Point(16, 37)
        Me.btnExport_PDF.Name = "btnExport_PDF"
        Me.btnExport_PDF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExport_PDF.Size = New System.Drawing.Size(68, 33)
        Me.btnExport_PDF.TabIndex = 0
        Me.btnExport_PDF.Text = "&Pdf"
        Me.btnExport_PDF.UseVisualStyleBackColor = False
        '
        'panelImport
        '
        Me.panelImport.BackColor = System.Drawing.Color.White
        Me.panelImport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelImport.Controls.Add(Me.txtImportShow)
        Me.panelImport.Controls.Add(Me.Label53)
        Me.panelImport.Controls.Add(Me.txtImportBase)
        Me.panelImport.Controls.Add(Me.Label54)
        Me.panelImport.Controls.Add(Me.txtImportFrom)
        Me.panelImport.Controls.Add(Me.Label55)
        Me.panelImport.Controls.Add(Me.Label63)
        Me.panelImport.Location = New System.Drawing.Point(199, 130)
        Me.panelImport.Name = "panelImport"
        Me.panelImport.Size = New System.Drawing.Size(732, 131)
        Me.panelImport.TabIndex = 97
        '
        'txtImportShow
        '
        Me.txtImportShow.BackColor = System.Drawing.Color.White
        Me.txtImportShow.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImportShow.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImportShow.ForeColor = System.Drawing.Color.Blue
        Me.txtImportShow.Location = New System.Drawing.Point(109, 91)
        Me.txtImportShow.Name = "txtImportShow"
        Me.txtImportShow.ReadOnly = True
        Me.txtImportShow.Size = New System.Drawing.Size(409, 27)
        Me.txtImportShow.TabIndex = 19
        Me.txtImportShow.Text = "Un-Matched"
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(10, 92)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(98, 20)
        Me.Label53.TabIndex = 18
        Me.Label53.Text = "Show   :"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtImportBase
        '
        Me.txtImportBase.BackColor = System.Drawing.Color.White
        Me.txtImportBase.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImportBase.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImportBase.ForeColor = System.Drawing.Color.Blue
        Me.txtImportBase.Location = New System.Drawing.Point(109, 63)
        Me.txtImportBase.Name = "txtImportBase"
        Me.txtImportBase.ReadOnly = True
        Me.txtImportBase.Size = New System.Drawing.Size(409, 27)
        Me.txtImportBase.TabIndex = 17
        Me.txtImportBase.Text = "Item Name"
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(10, 64)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(98, 20)
        Me.Label54.TabIndex = 16
        Me.Label54.Text = "Search :"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtImportFrom
        '
        Me.txtImportFrom.BackColor = System.Drawing.Color.White
        Me.txtImportFrom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtImportFrom.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImportFrom.ForeColor = System.Drawing.Color.Blue
        Me.txtImportFrom.Location = New System.Drawing.Point(109, 35)
        Me.txtImportFrom.Name = "txtImportFrom"
        Me.txtImportFrom.ReadOnly = True
        Me.txtImportFrom.Size = New System.Drawing.Size(612, 27)
        Me.txtImportFrom.TabIndex = 15
        '
        'Label55
        '
        Me.Label55.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(10, 35)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(98, 20)
        Me.Label55.TabIndex = 14
        Me.Label55.Text = "From   :"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.Navy
        Me.Label63.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label63.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.White
        Me.Label63.Location = New System.Drawing.Point(0, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(730, 24)
        Me.Label63.TabIndex = 0
        Me.Label63.Text = "IMPORT CONTROL"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelItemWise
        '
        Me.panelItemWise.BackColor = System.Drawing.Color.MistyRose
        Me.panelItemWise.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelItemWise.Controls.Add(Me.lblItemWiseSalManName)
        Me.panelItemWise.Controls.Add(Me.txtItemWiseSalMan)
        Me.panelItemWise.Controls.Add(Me.Label56)
        Me.panelItemWise.Controls.Add(Me.Label57)
        Me.panelItemWise.Location = New System.Drawing.Point(243, 288)
        Me.panelItemWise.Name = "panelItemWise"
        Me.panelItemWise.Size = New System.Drawing.Size(535, 124)
        Me.panelItemWise.TabIndex = 98
        '
        'lblItemWiseSalManName
        '
        Me.lblItemWiseSalManName.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemWiseSalManName.ForeColor = System.Drawing.Color.Blue
        Me.lblItemWiseSalManName.Location = New System.Drawing.Point(215, 43)
        Me.lblItemWiseSalManName.Name = "lblItemWiseSalManName"
        Me.lblItemWiseSalManName.Size = New System.Drawing.Size(315, 20)
        Me.lblItemWiseSalManName.TabIndex = 5
        Me.lblItemWiseSalManName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemWiseSalMan
        '
        Me.txtItemWiseSalMan.BackColor = System.Drawing.Color.MistyRose
        Me.txtItemWiseSalMan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtItemWiseSalMan.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemWiseSalMan.ForeColor = System.Drawing.Color.Navy
        Me.txtItemWiseSalMan.Location = New System.Drawing.Point(147, 42)
        Me.txtItemWiseSalMan.Name = "txtItemWiseSalMan"
        Me.txtItemWiseSalMan.ReadOnly = True
        Me.txtItemWiseSalMan.Size = New System.Drawing.Size(52, 27)
        Me.txtItemWiseSalMan.TabIndex = 4
        Me.txtItemWiseSalMan.Text = "NO"
        '
        'Label56
        '
        Me.Label56.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(17, 42)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(131, 20)
        Me.Label56.TabIndex = 1
        Me.Label56.Text = "Sales Man :"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Navy
        Me.Label57.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label57.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(0, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(533, 24)
        Me.Label57.TabIndex = 0
        Me.Label57.Text = "ITEM WISE"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelRateChange
        '
        Me.panelRateChange.BackColor = System.Drawing.Color.White
        Me.panelRateChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRateChange.Controls.Add(Me.Label58)
        Me.panelRateChange.Controls.Add(Me.Label51)
        Me.panelRateChange.Controls.Add(Me.btnRateChangeDont)
        Me.panelRateChange.Controls.Add(Me.btnRateChangeList)
        Me.panelRateChange.Controls.Add(Me.btnRateChangeGroup)
        Me.panelRateChange.Controls.Add(Me.btnRateChangeParty)
        Me.panelRateChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRateChange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelRateChange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelRateChange.Location = New System.Drawing.Point(233, 304)
        Me.panelRateChange.Name = "panelRateChange"
        Me.panelRateChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRateChange.Size = New System.Drawing.Size(566, 105)
        Me.panelRateChange.TabIndex = 99
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label58.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label58.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Red
        Me.Label58.Location = New System.Drawing.Point(0, 27)
        Me.Label58.Name = "Label58"
        Me.Label58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label58.Size = New System.Drawing.Size(564, 27)
        Me.Label58.TabIndex = 32
        Me.Label58.Text = "Store Rate ?"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label51.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.White
        Me.Label51.Location = New System.Drawing.Point(0, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(564, 27)
        Me.Label51.TabIndex = 31
        Me.Label51.Text = "RATE CHANGE"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRateChangeDont
        '
        Me.btnRateChangeDont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRateChangeDont.BackColor = System.Drawing.Color.White
        Me.btnRateChangeDont.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnRateChangeDont.BorderRadius = 20
        Me.btnRateChangeDont.BorderSize = 0
        Me.btnRateChangeDont.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRateChangeDont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRateChangeDont.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRateChangeDont.ForeColor = System.Drawing.Color.Blue
        Me.btnRateChangeDont.Location = New System.Drawing.Point(422, 58)
        Me.btnRateChangeDont.Name = "btnRateChangeDont"
        Me.btnRateChangeDont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRateChangeDont.Size = New System.Drawing.Size(128, 33)
        Me.btnRateChangeDont.TabIndex = 3
        Me.btnRateChangeDont.Text = "&Dont Store"
        Me.btnRateChangeDont.UseVisualStyleBackColor = False
        '
        'btnRateChangeList
        '
        Me.btnRateChangeList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRateChangeList.BackColor = System.Drawing.Color.White
        Me.btnRateChangeList.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnRateChangeList.BorderRadius = 20
        Me.btnRateChangeList.BorderSize = 0
        Me.btnRateChangeList.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRateChangeList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRateChangeList.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRateChangeList.ForeColor = System.Drawing.Color.Blue
        Me.btnRateChangeList.Location = New System.Drawing.Point(285, 59)
        Me.btnRateChangeList.Name = "btnRateChangeList"
        Me.btnRateChangeList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRateChangeList.Size = New System.Drawing.Size(128, 33)
        Me.btnRateChangeList.TabIndex = 2
        Me.btnRateChangeList.Text = "&Price List"
        Me.btnRateChangeList.UseVisualStyleBackColor = False
        '
        'btnRateChangeGroup
        '
        Me.btnRateChangeGroup.BackColor = System.Drawing.Color.White
        Me.btnRateChangeGroup.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnRateChangeGroup.BorderRadius = 20
        Me.btnRateChangeGroup.BorderSize = 0
        Me.btnRateChangeGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRateChangeGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRateChangeGroup.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRateChangeGroup.ForeColor = System.Drawing.Color.Blue
        Me.btnRateChangeGroup.Location = New System.Drawing.Point(11, 59)
        Me.btnRateChangeGroup.Name = "btnRateChangeGroup"
        Me.btnRateChangeGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRateChangeGroup.Size = New System.Drawing.Size(128, 33)
        Me.btnRateChangeGroup.TabIndex = 0
        Me.btnRateChangeGroup.Text = "&Group Rates"
        Me.btnRateChangeGroup.UseVisualStyleBackColor = False
        '
        'btnRateChangeParty
        '
        Me.btnRateChangeParty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRateChangeParty.BackColor = System.Drawing.Color.White
        Me.btnRateChangeParty.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.btnRateChangeParty.BorderRadius = 20
        Me.btnRateChangeParty.BorderSize = 0
        Me.btnRateChangeParty.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnRateChangeParty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRateChangeParty.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRateChangeParty.ForeColor = System.Drawing.Color.Blue
        Me.btnRateChangeParty.Location = New System.Drawing.Point(148, 59)
        Me.btnRateChangeParty.Name = "btnRateChangeParty"
        Me.btnRateChangeParty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnRateChangeParty.Size = New System.Drawing.Size(128, 33)
        Me.btnRateChangeParty.TabIndex = 1
        Me.btnRateChangeParty.Text = "Party &Special"
        Me.btnRateChangeParty.UseVisualStyleBackColor = False
        '
        'panelLineCode
        '
        Me.panelLineCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineCode.Location = New System.Drawing.Point(24, 457)
        Me.panelLineCode.Name = "panelLineCode"
        Me.panelLineCode.Size = New System.Drawing.Size(1, 100)
        Me.panelLineCode.TabIndex = 100
        '
        'panelLineBatch
        '
        Me.panelLineBatch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineBatch.Location = New System.Drawing.Point(31, 457)
        Me.panelLineBatch.Name = "panelLineBatch"
        Me.panelLineBatch.Size = New System.Drawing.Size(1, 100)
        Me.panelLineBatch.TabIndex = 100
        '
        'panelLineQty1
        '
        Me.panelLineQty1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineQty1.Location = New System.Drawing.Point(38, 457)
        Me.panelLineQty1.Name = "panelLineQty1"
        Me.panelLineQty1.Size = New System.Drawing.Size(1, 100)
        Me.panelLineQty1.TabIndex = 100
        '
        'panelLineQty
        '
        Me.panelLineQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineQty.Location = New System.Drawing.Point(45, 457)
        Me.panelLineQty.Name = "panelLineQty"
        Me.panelLineQty.Size = New System.Drawing.Size(1, 100)
        Me.panelLineQty.TabIndex = 100
        '
        'panelLineRate
        '
        Me.panelLineRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineRate.Location = New System.Drawing.Point(52, 457)
        Me.panelLineRate.Name = "panelLineRate"
        Me.panelLineRate.Size = New System.Drawing.Size(1, 100)
        Me.panelLineRate.TabIndex = 100
        '
        'panelLineDis
        '
        Me.panelLineDis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineDis.Location = New System.Drawing.Point(56, 455)
        Me.panelLineDis.Name = "panelLineDis"
        Me.panelLineDis.Size = New System.Drawing.Size(1, 100)
        Me.panelLineDis.TabIndex = 100
        '
        'panelLineAmount
        '
        Me.panelLineAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineAmount.Location = New System.Drawing.Point(63, 455)
        Me.panelLineAmount.Name = "panelLineAmount"
        Me.panelLineAmount.Size = New System.Drawing.Size(1, 100)
        Me.panelLineAmount.TabIndex = 100
        '
        'panelChallan
        '
        Me.panelChallan.BackColor = System.Drawing.Color.White
        Me.panelChallan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelChallan.Controls.Add(Me.txtChlno)
        Me.panelChallan.Controls.Add(Me.Label29)
        Me.panelChallan.Controls.Add(Me.Label59)
        Me.panelChallan.Location = New System.Drawing.Point(128, 152)
        Me.panelChallan.Name = "panelChallan"
        Me.panelChallan.Size = New System.Drawing.Size(732, 79)
        Me.panelChallan.TabIndex = 101
        '
        'txtChlno
        '
        Me.txtChlno.BackColor = System.Drawing.Color.White
        Me.txtChlno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtChlno.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChlno.ForeColor = System.Drawing.Color.Blue
        Me.txtChlno.Location = New System.Drawing.Point(148, 39)
        Me.txtChlno.Name = "txtChlno"
        Me.txtChlno.Size = New System.Drawing.Size(573, 27)
        Me.txtChlno.TabIndex = 15
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(10, 39)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(148, 20)
        Me.Label29.TabIndex = 14
        Me.Label29.Text = "Challan No.:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Navy
        Me.Label59.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label59.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.White
        Me.Label59.Location = New System.Drawing.Point(0, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(730, 26)
        Me.Label59.TabIndex = 0
        Me.Label59.Text = "DETAIL"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelRateABC
        '
        Me.panelRateABC.BackColor = System.Drawing.Color.White
        Me.panelRateABC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRateABC.Controls.Add(Me.txtRateABC)
        Me.panelRateABC.Controls.Add(Me.lblRateABC)
        Me.panelRateABC.Controls.Add(Me.Label27)
        Me.panelRateABC.Controls.Add(Me.rateDGV)
        Me.panelRateABC.Location = New System.Drawing.Point(148, 315)
        Me.panelRateABC.Name = "panelRateABC"
        Me.panelRateABC.Size = New System.Drawing.Size(274, 80)
        Me.panelRateABC.TabIndex = 102
        '
        'txtRateABC
        '
        Me.txtRateABC.BackColor = System.Drawing.Color.Blue
        Me.txtRateABC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateABC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateABC.ForeColor = System.Drawing.Color.White
        Me.txtRateABC.Location = New System.Drawing.Point(123, 39)
        Me.txtRateABC.Name = "txtRateABC"
        Me.txtRateABC.ReadOnly = True
        Me.txtRateABC.Size = New System.Drawing.Size(139, 27)
        Me.txtRateABC.TabIndex = 15
        Me.txtRateABC.Text = "A-Rate"
        '
        'lblRateABC
        '
        Me.lblRateABC.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateABC.Location = New System.Drawing.Point(10, 39)
        Me.lblRateABC.Name = "lblRateABC"
        Me.lblRateABC.Size = New System.Drawing.Size(111, 20)
        Me.lblRateABC.TabIndex = 14
        Me.lblRateABC.Text = "Rate    :"
        Me.lblRateABC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Navy
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label27.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(0, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(272, 26)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "SELECT RATE"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rateDGV
        '
        Me.rateDGV.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.rateDGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rateDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.rateDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.rateName, Me.rate})
        Me.rateDGV.Location = New System.Drawing.Point(12, 38)
        Me.rateDGV.Name = "rateDGV"
        Me.rateDGV.RowHeadersWidth = 51
        Me.rateDGV.Size = New System.Drawing.Size(250, 330)
        Me.rateDGV.TabIndex = 56
        '
        'rateName
        '
        Me.rateName.HeaderText = "Column1"
        Me.rateName.MinimumWidth = 6
        Me.rateName.Name = "rateName"
        Me.rateName.Width = 125
        '
        'rate
        '
        Me.rate.HeaderText = "Column1"
        Me.rate.MinimumWidth = 6
        Me.rate.Name = "rate"
        Me.rate.Width = 150
        '
        'panelPurOrder
        '
        Me.panelPurOrder.BackColor = System.Drawing.Color.White
        Me.panelPurOrder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelPurOrder.Controls.Add(Me.BtnPurOrder_Cancel)
        Me.panelPurOrder.Controls.Add(Me.TxtPOPendingSO)
        Me.panelPurOrder.Controls.Add(Me.TxtPOPendingPO)
        Me.panelPurOrder.Controls.Add(Me.TxtPOMinimum)
        Me.panelPurOrder.Controls.Add(Me.Label101)
        Me.panelPurOrder.Controls.Add(Me.Label100)
        Me.panelPurOrder.Controls.Add(Me.Label99)
        Me.panelPurOrder.Controls.Add(Me.Label98)
        Me.panelPurOrder.Controls.Add(Me.Label97)
        Me.panelPurOrder.Controls.Add(Me.Label68)
        Me.panelPurOrder.Controls.Add(Me.Label69)
        Me.panelPurOrder.Controls.Add(Me.BtnPurOrder_Generate)
        Me.panelPurOrder.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelPurOrder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelPurOrder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelPurOrder.Location = New System.Drawing.Point(4, 216)
        Me.panelPurOrder.Name = "panelPurOrder"
        Me.panelPurOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelPurOrder.Size = New System.Drawing.Size(308, 229)
        Me.panelPurOrder.TabIndex = 103
        '
        'BtnPurOrder_Cancel
        '
        Me.BtnPurOrder_Cancel.BackColor = System.Drawing.Color.White
        Me.BtnPurOrder_Cancel.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnPurOrder_Cancel.BorderRadius = 20
        Me.BtnPurOrder_Cancel.BorderSize = 0
        Me.BtnPurOrder_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnPurOrder_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPurOrder_Cancel.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPurOrder_Cancel.ForeColor = System.Drawing.Color.Blue
        Me.BtnPurOrder_Cancel.Location = New System.Drawing.Point(157, 173)
        Me.BtnPurOrder_Cancel.Name = "BtnPurOrder_Cancel"
        Me.BtnPurOrder_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnPurOrder_Cancel.Size = New System.Drawing.Size(105, 33)
        Me.BtnPurOrder_Cancel.TabIndex = 4
        Me.BtnPurOrder_Cancel.Text = "&Cancel"
        Me.BtnPurOrder_Cancel.UseVisualStyleBackColor = False
        '
        'TxtPOPendingSO
        '
        Me.TxtPOPendingSO.BackColor = System.Drawing.Color.SeaShell
        Me.TxtPOPendingSO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPOPendingSO.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPOPendingSO.ForeColor = System.Drawing.Color.Navy
        Me.TxtPOPendingSO.Location = New System.Drawing.Point(177, 124)
        Me.TxtPOPendingSO.Name = "TxtPOPendingSO"
        Me.TxtPOPendingSO.ReadOnly = True
        Me.TxtPOPendingSO.Size = New System.Drawing.Size(90, 25)
        Me.TxtPOPendingSO.TabIndex = 2
        Me.TxtPOPendingSO.Text = "No"
        '
        'TxtPOPendingPO
        '
        Me.TxtPOPendingPO.BackColor = System.Drawing.Color.SeaShell
        Me.TxtPOPendingPO.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPOPendingPO.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPOPendingPO.ForeColor = System.Drawing.Color.Navy
        Me.TxtPOPendingPO.Location = New System.Drawing.Point(177, 89)
        Me.TxtPOPendingPO.Name = "TxtPOPendingPO"
        Me.TxtPOPendingPO.ReadOnly = True
        Me.TxtPOPendingPO.Size = New System.Drawing.Size(90, 25)
        Me.TxtPOPendingPO.TabIndex = 1
        Me.TxtPOPendingPO.Text = "No"
        '
        'TxtPOMinimum
        '
        Me.TxtPOMinimum.BackColor = System.Drawing.Color.SeaShell
        Me.TxtPOMinimum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPOMinimum.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPOMinimum.ForeColor = System.Drawing.Color.Navy
        Me.TxtPOMinimum.Location = New System.Drawing.Point(177, 54)
        Me.TxtPOMinimum.Name = "TxtPOMinimum"
        Me.TxtPOMinimum.ReadOnly = True
        Me.TxtPOMinimum.Size = New System.Drawing.Size(90, 25)
        Me.TxtPOMinimum.TabIndex = 0
        Me.TxtPOMinimum.Text = "Minimum"
        '
        'Label101
        '
        Me.Label101.BackColor = System.Drawing.Color.Transparent
        Me.Label101.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label101.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label101.ForeColor = System.Drawing.Color.Black
        Me.Label101.Location = New System.Drawing.Point(154, 115)
        Me.Label101.Name = "Label101"
        Me.Label101.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label101.Size = New System.Drawing.Size(24, 33)
        Me.Label101.TabIndex = 33
        Me.Label101.Text = ":"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label100
        '
        Me.Label100.BackColor = System.Drawing.Color.Transparent
        Me.Label100.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label100.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.Black
        Me.Label100.Location = New System.Drawing.Point(-6, 123)
        Me.Label100.Name = "Label100"
        Me.Label100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label100.Size = New System.Drawing.Size(162, 27)
        Me.Label100.TabIndex = 32
        Me.Label100.Text = "Add Pending SO"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label99
        '
        Me.Label99.BackColor = System.Drawing.Color.Transparent
        Me.Label99.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label99.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label99.ForeColor = System.Drawing.Color.Black
        Me.Label99.Location = New System.Drawing.Point(154, 80)
        Me.Label99.Name = "Label99"
        Me.Label99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label99.Size = New System.Drawing.Size(24, 33)
        Me.Label99.TabIndex = 33
        Me.Label99.Text = ":"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label98
        '
        Me.Label98.BackColor = System.Drawing.Color.Transparent
        Me.Label98.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label98.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.Black
        Me.Label98.Location = New System.Drawing.Point(-6, 88)
        Me.Label98.Name = "Label98"
        Me.Label98.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label98.Size = New System.Drawing.Size(162, 27)
        Me.Label98.TabIndex = 32
        Me.Label98.Text = "Less Pending PO"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label97
        '
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label97.Font = New System.Drawing.Font("Calibri", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Location = New System.Drawing.Point(154, 47)
        Me.Label97.Name = "Label97"
        Me.Label97.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label97.Size = New System.Drawing.Size(24, 33)
        Me.Label97.TabIndex = 33
        Me.Label97.Text = ":"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label68.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(-6, 53)
        Me.Label68.Name = "Label68"
        Me.Label68.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label68.Size = New System.Drawing.Size(162, 27)
        Me.Label68.TabIndex = 32
        Me.Label68.Text = "On Bases"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label69.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label69.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label69.Font = New System.Drawing.Font("Calibri", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.White
        Me.Label69.Location = New System.Drawing.Point(0, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label69.Size = New System.Drawing.Size(306, 35)
        Me.Label69.TabIndex = 31
        Me.Label69.Text = "PURCHASE ORDER"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnPurOrder_Generate
        '
        Me.BtnPurOrder_Generate.BackColor = System.Drawing.Color.White
        Me.BtnPurOrder_Generate.BorderColor = System.Drawing.Color.PaleVioletRed
        Me.BtnPurOrder_Generate.BorderRadius = 20
        Me.BtnPurOrder_Generate.BorderSize = 0
        Me.BtnPurOrder_Generate.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnPurOrder_Generate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPurOrder_Generate.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPurOrder_Generate.ForeColor = System.Drawing.Color.Blue
        Me.BtnPurOrder_Generate.Location = New System.Drawing.Point(44, 173)
        Me.BtnPurOrder_Generate.Name = "BtnPurOrder_Generate"
        Me.BtnPurOrder_Generate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnPurOrder_Generate.Size = New System.Drawing.Size(105, 33)
        Me.BtnPurOrder_Generate.TabIndex = 3
        Me.BtnPurOrder_Generate.Text = "&Generate"
        Me.BtnPurOrder_Generate.UseVisualStyleBackColor = False
        '
        'Label75
        '
        Me.Label75.BackColor = System.Drawing.Color.Navy
        Me.Label75.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label75.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.White
        Me.Label75.Location = New System.Drawing.Point(0, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(539, 27)
        Me.Label75.TabIndex = 0
        Me.Label75.Text = "SEARCH "
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label72
        '
        Me.Label72.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(14, 70)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(114, 20)
        Me.Label72.TabIndex = 3
        Me.Label72.Text = "In      :"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSearchText
        '
        Me.txtSearchText.BackColor = System.Drawing.Color.Moccasin
        Me.txtSearchText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSearchText.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchText.ForeColor = System.Drawing.Color.Blue
        Me.txtSearchText.Location = New System.Drawing.Point(127, 42)
        Me.txtSearchText.Name = "txtSearchText"
        Me.txtSearchText.Size = New System.Drawing.Size(389, 27)
        Me.txtSearchText.TabIndex = 6
        '
        'txtSearchTextIn
        '
        Me.txtSearchTextIn.BackColor = System.Drawing.Color.Moccasin
        Me.txtSearchTextIn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSearchTextIn.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchTextIn.ForeColor = System.Drawing.Color.Blue
        Me.txtSearchTextIn.Location = New System.Drawing.Point(127, 71)
        Me.txtSearchTextIn.Name = "txtSearchTextIn"
        Me.txtSearchTextIn.ReadOnly = True
        Me.txtSearchTextIn.Size = New System.Drawing.Size(155, 27)
        Me.txtSearchTextIn.TabIndex = 7
        Me.txtSearchTextIn.Text = "PRODUCT NAME"
        '
        'Label70
        '
        Me.Label70.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(14, 43)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(120, 20)
        Me.Label70.TabIndex = 10
        Me.Label70.Text = "Search  :"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelSearch
        '
        Me.panelSearch.BackColor = System.Drawing.Color.Moccasin
        Me.panelSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSearch.Controls.Add(Me.txtSearchWhere)
        Me.panelSearch.Controls.Add(Me.txtSearchTextIn)
        Me.panelSearch.Controls.Add(Me.txtSearchText)
        Me.panelSearch.Controls.Add(Me.Label70)
        Me.panelSearch.Controls.Add(Me.Label71)
        Me.panelSearch.Controls.Add(Me.Label72)
        Me.panelSearch.Controls.Add(Me.Label75)
        Me.panelSearch.Location = New System.Drawing.Point(314, 237)
        Me.panelSearch.Name = "panelSearch"
        Me.panelSearch.Size = New System.Drawing.Size(541, 144)
        Me.panelSearch.TabIndex = 104
        '
        'txtSearchWhere
        '
        Me.txtSearchWhere.BackColor = System.Drawing.Color.Moccasin
        Me.txtSearchWhere.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSearchWhere.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearchWhere.ForeColor = System.Drawing.Color.Blue
        Me.txtSearchWhere.Location = New System.Drawing.Point(127, 99)
        Me.txtSearchWhere.Name = "txtSearchWhere"
        Me.txtSearchWhere.ReadOnly = True
        Me.txtSearchWhere.Size = New System.Drawing.Size(155, 27)
        Me.txtSearchWhere.TabIndex = 7
        Me.txtSearchWhere.Text = "IN START"
        '
        'Label71
        '
        Me.Label71.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(14, 98)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(114, 20)
        Me.Label71.TabIndex = 3
        Me.Label71.Text = "Where   :"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelTransactionDetail
        '
        Me.panelTransactionDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTransactionDetail.Controls.Add(Me.lblProductSummary)
        Me.panelTransactionDetail.Controls.Add(Me.lblCreditSales)
        Me.panelTransactionDetail.Controls.Add(Me.DGVsales)
        Me.panelTransactionDetail.Controls.Add(Me.DGVitem)
        Me.panelTransactionDetail.Controls.Add(Me.DGVLedger)
        Me.panelTransactionDetail.Controls.Add(Me.lblLedType)
        Me.panelTransactionDetail.Controls.Add(Me.lblPhn)
        Me.panelTransactionDetail.Controls.Add(Me.lblAdd2)
        Me.panelTransactionDetail.Controls.Add(Me.lblAdd1)
        Me.panelTransactionDetail.Controls.Add(Me.lblPartyName)
        Me.panelTransactionDetail.Controls.Add(Me.Label73)
        Me.panelTransactionDetail.Location = New System.Drawing.Point(80, 429)
        Me.panelTransactionDetail.Name = "panelTransactionDetail"
        Me.panelTransactionDetail.Size = New System.Drawing.Size(125, 185)
        Me.panelTransactionDetail.TabIndex = 105
        '
        'lblProductSummary
        '
        Me.lblProductSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProductSummary.BackColor = System.Drawing.Color.Transparent
        Me.lblProductSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProductSummary.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductSummary.ForeColor = System.Drawing.Color.Purple
        Me.lblProductSummary.Location = New System.Drawing.Point(3, 155)
        Me.lblProductSummary.Name = "lblProductSummary"
        Me.lblProductSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProductSummary.Size = New System.Drawing.Size(117, 18)
        Me.lblProductSummary.TabIndex = 99
        Me.lblProductSummary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCreditSales
        '
        Me.lblCreditSales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCreditSales.BackColor = System.Drawing.Color.Transparent
        Me.lblCreditSales.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCreditSales.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditSales.ForeColor = System.Drawing.Color.Purple
        Me.lblCreditSales.Location = New System.Drawing.Point(3, 137)
        Me.lblCreditSales.Name = "lblCreditSales"
        Me.lblCreditSales.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCreditSales.Size = New System.Drawing.Size(117, 18)
        Me.lblCreditSales.TabIndex = 98
        Me.lblCreditSales.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGVsales
        '
        Me.DGVsales.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.DGVsales.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVsales.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVsales.Location = New System.Drawing.Point(37, 158)
        Me.DGVsales.Name = "DGVsales"
        Me.DGVsales.RowHeadersWidth = 51
        Me.DGVsales.Size = New System.Drawing.Size(48, 26)
        Me.DGVsales.TabIndex = 97
        '
        'DGVitem
        '
        Me.DGVitem.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.DGVitem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVitem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVitem.Location = New System.Drawing.Point(72, 126)
        Me.DGVitem.Name = "DGVitem"
        Me.DGVitem.RowHeadersWidth = 51
        Me.DGVitem.Size = New System.Drawing.Size(48, 26)
        Me.DGVitem.TabIndex = 96
        '
        'DGVLedger
        '
        Me.DGVLedger.BackgroundColor = System.Drawing.SystemColors.InactiveCaption
        Me.DGVLedger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVLedger.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVLedger.Location = New System.Drawing.Point(6, 123)
        Me.DGVLedger.Name = "DGVLedger"
        Me.DGVLedger.RowHeadersWidth = 51
        Me.DGVLedger.Size = New System.Drawing.Size(57, 13)
        Me.DGVLedger.TabIndex = 95
        '
        'lblLedType
        '
        Me.lblLedType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLedType.BackColor = System.Drawing.Color.Transparent
        Me.lblLedType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLedType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLedType.ForeColor = System.Drawing.Color.Purple
        Me.lblLedType.Location = New System.Drawing.Point(3, 102)
        Me.lblLedType.Name = "lblLedType"
        Me.lblLedType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLedType.Size = New System.Drawing.Size(117, 18)
        Me.lblLedType.TabIndex = 94
        Me.lblLedType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPhn
        '
        Me.lblPhn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPhn.BackColor = System.Drawing.Color.Transparent
        Me.lblPhn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhn.ForeColor = System.Drawing.Color.Blue
        Me.lblPhn.Location = New System.Drawing.Point(3, 84)
        Me.lblPhn.Name = "lblPhn"
        Me.lblPhn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhn.Size = New System.Drawing.Size(117, 18)
        Me.lblPhn.TabIndex = 94
        Me.lblPhn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd2
        '
        Me.lblAdd2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdd2.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd2.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd2.Location = New System.Drawing.Point(3, 66)
        Me.lblAdd2.Name = "lblAdd2"
        Me.lblAdd2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd2.Size = New System.Drawing.Size(117, 18)
        Me.lblAdd2.TabIndex = 93
        Me.lblAdd2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdd1
        '
        Me.lblAdd1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdd1.BackColor = System.Drawing.Color.Transparent
        Me.lblAdd1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdd1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd1.ForeColor = System.Drawing.Color.Blue
        Me.lblAdd1.Location = New System.Drawing.Point(3, 48)
        Me.lblAdd1.Name = "lblAdd1"
        Me.lblAdd1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd1.Size = New System.Drawing.Size(117, 18)
        Me.lblAdd1.TabIndex = 92
        Me.lblAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPartyName
        '
        Me.lblPartyName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPartyName.BackColor = System.Drawing.Color.Transparent
        Me.lblPartyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPartyName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPartyName.ForeColor = System.Drawing.Color.Blue
        Me.lblPartyName.Location = New System.Drawing.Point(3, 30)
        Me.lblPartyName.Name = "lblPartyName"
        Me.lblPartyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPartyName.Size = New System.Drawing.Size(117, 18)
        Me.lblPartyName.TabIndex = 91
        Me.lblPartyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.Label73.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label73.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.White
        Me.Label73.Location = New System.Drawing.Point(0, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(123, 27)
        Me.Label73.TabIndex = 90
        Me.Label73.Text = "DETAILS"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panelLineSerial
        '
        Me.panelLineSerial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineSerial.Location = New System.Drawing.Point(15, 460)
        Me.panelLineSerial.Name = "panelLineSerial"
        Me.panelLineSerial.Size = New System.Drawing.Size(1, 100)
        Me.panelLineSerial.TabIndex = 106
        '
        'panelRateConvert
        '
        Me.panelRateConvert.BackColor = System.Drawing.Color.White
        Me.panelRateConvert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelRateConvert.Controls.Add(Me.Label81)
        Me.panelRateConvert.Controls.Add(Me.txtRateConvert)
        Me.panelRateConvert.Controls.Add(Me.Label79)
        Me.panelRateConvert.Controls.Add(Me.Label80)
        Me.panelRateConvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelRateConvert.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelRateConvert.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panelRateConvert.Location = New System.Drawing.Point(498, 292)
        Me.panelRateConvert.Name = "panelRateConvert"
        Me.panelRateConvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelRateConvert.Size = New System.Drawing.Size(302, 117)
        Me.panelRateConvert.TabIndex = 107
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label81.Location = New System.Drawing.Point(31, 47)
        Me.Label81.Name = "Label81"
        Me.Label81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label81.Size = New System.Drawing.Size(89, 24)
        Me.Label81.TabIndex = 34
        Me.Label81.Text = "Rate :"
        '
        'txtRateConvert
        '
        Me.txtRateConvert.AcceptsReturn = True
        Me.txtRateConvert.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRateConvert.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRateConvert.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRateConvert.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateConvert.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRateConvert.Location = New System.Drawing.Point(120, 47)
        Me.txtRateConvert.MaxLength = 0
        Me.txtRateConvert.Name = "txtRateConvert"
        Me.txtRateConvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRateConvert.Size = New System.Drawing.Size(162, 30)
        Me.txtRateConvert.TabIndex = 33
        Me.txtRateConvert.TabStop = False
        Me.txtRateConvert.Text = "0.00"
        Me.txtRateConvert.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.Transparent
        Me.Label79.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label79.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label79.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.Red
        Me.Label79.Location = New System.Drawing.Point(0, 75)
        Me.Label79.Name = "Label79"
        Me.Label79.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label79.Size = New System.Drawing.Size(300, 40)
        Me.Label79.TabIndex = 32
        Me.Label79.Text = "Type Inclusive Rate" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Software Will Convert into Exclusive"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label80.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label80.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label80.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.White
        Me.Label80.Location = New System.Drawing.Point(0, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label80.Size = New System.Drawing.Size(300, 27)
        Me.Label80.TabIndex = 31
        Me.Label80.Text = "CONVERT RATE *"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelLineMargin
        '
        Me.panelLineMargin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLineMargin.Location = New System.Drawing.Point(70, 455)
        Me.panelLineMargin.Name = "panelLineMargin"
        Me.panelLineMargin.Size = New System.Drawing.Size(1, 100)
        Me.panelLineMargin.TabIndex = 108
        '
        'lblReturnHead
        '
        Me.lblReturnHead.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblReturnHead.AutoSize = True
        Me.lblReturnHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.lblReturnHead.Font = New System.Drawing.Font("Verdana", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReturnHead.ForeColor = System.Drawing.Color.Red
        Me.lblReturnHead.Location = New System.Drawing.Point(794, 0)
        Me.lblReturnHead.Name = "lblReturnHead"
        Me.lblReturnHead.Size = New System.Drawing.Size(0, 29)
        Me.lblReturnHead.TabIndex = 109
        Me.lblReturnHead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelTotalQtys
        '
        Me.panelTotalQtys.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelTotalQtys.Controls.Add(Me.DGV_QTY)
        Me.panelTotalQtys.Location = New System.Drawing.Point(310, 445)
        Me.panelTotalQtys.Name = "panelTotalQtys"
        Me.panelTotalQtys.Size = New System.Drawing.Size(173, 174)
        Me.panelTotalQtys.TabIndex = 110
        '
        'DGV_QTY
        '
        Me.DGV_QTY.BackgroundColor = System.Drawing.Color.White
        Me.DGV_QTY.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGV_QTY.ColumnHeadersHeight = 29
        Me.DGV_QTY.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV_QTY.ColumnHeadersVisible = False
        Me.DGV_QTY.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colHead, Me.colColon, Me.colValue})
    End Sub

End Class
