<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SystemAnalysis
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SystemAnalysis))
        Me.tabAnalysis = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel13 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lbCD = New System.Windows.Forms.ListView()
        Me.boxCD = New System.Windows.Forms.ComboBox()
        Me.tabCDDrive = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel12 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lbBIOS = New System.Windows.Forms.ListView()
        Me.mnuWindowsInfo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveListToTextFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabBIOS = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lbGraphics = New System.Windows.Forms.ListView()
        Me.cboGraphics = New System.Windows.Forms.ComboBox()
        Me.tabGraphics = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel8 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lbMother = New System.Windows.Forms.ListView()
        Me.tabMotherboard = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel9 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lbLogical = New System.Windows.Forms.ListView()
        Me.boxLogical = New System.Windows.Forms.ComboBox()
        Me.tabLogical = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel7 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lbProcessor = New System.Windows.Forms.ListView()
        Me.tabProcessor = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel10 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lbHDD = New System.Windows.Forms.ListView()
        Me.boxHDD = New System.Windows.Forms.ComboBox()
        Me.tabHDD = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel6 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lbWindows = New System.Windows.Forms.ListView()
        Me.tabOS = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lbNetwork = New System.Windows.Forms.ListView()
        Me.cboNetwork = New System.Windows.Forms.ComboBox()
        Me.tabNetwork = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel14 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.lbMemory = New System.Windows.Forms.ListView()
        Me.tabMemory = New DevComponents.DotNetBar.SuperTabItem()
        Me.ThreadMotherboard = New System.ComponentModel.BackgroundWorker()
        Me.ThreadBios = New System.ComponentModel.BackgroundWorker()
        Me.ThreadLogicalDisks = New System.ComponentModel.BackgroundWorker()
        Me.ThreadHardDrive = New System.ComponentModel.BackgroundWorker()
        Me.ThreadCDDrive = New System.ComponentModel.BackgroundWorker()
        Me.ThreadProcessor = New System.ComponentModel.BackgroundWorker()
        Me.ThreadNetwork = New System.ComponentModel.BackgroundWorker()
        Me.ThreadMemory = New System.ComponentModel.BackgroundWorker()
        Me.ThreadGraphics = New System.ComponentModel.BackgroundWorker()
        Me.pnlBackground = New System.Windows.Forms.Panel()
        CType(Me.tabAnalysis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAnalysis.SuspendLayout()
        Me.SuperTabControlPanel13.SuspendLayout()
        Me.SuperTabControlPanel12.SuspendLayout()
        Me.mnuWindowsInfo.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.SuperTabControlPanel8.SuspendLayout()
        Me.SuperTabControlPanel9.SuspendLayout()
        Me.SuperTabControlPanel7.SuspendLayout()
        Me.SuperTabControlPanel10.SuspendLayout()
        Me.SuperTabControlPanel6.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        Me.SuperTabControlPanel14.SuspendLayout()
        Me.pnlBackground.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabAnalysis
        '
        Me.tabAnalysis.BackColor = System.Drawing.Color.DimGray
        '
        '
        '
        '
        '
        '
        Me.tabAnalysis.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.tabAnalysis.ControlBox.MenuBox.Name = ""
        Me.tabAnalysis.ControlBox.Name = ""
        Me.tabAnalysis.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tabAnalysis.ControlBox.MenuBox, Me.tabAnalysis.ControlBox.CloseBox})
        Me.tabAnalysis.Controls.Add(Me.SuperTabControlPanel6)
        Me.tabAnalysis.Controls.Add(Me.SuperTabControlPanel13)
        Me.tabAnalysis.Controls.Add(Me.SuperTabControlPanel12)
        Me.tabAnalysis.Controls.Add(Me.SuperTabControlPanel2)
        Me.tabAnalysis.Controls.Add(Me.SuperTabControlPanel8)
        Me.tabAnalysis.Controls.Add(Me.SuperTabControlPanel9)
        Me.tabAnalysis.Controls.Add(Me.SuperTabControlPanel7)
        Me.tabAnalysis.Controls.Add(Me.SuperTabControlPanel10)
        Me.tabAnalysis.Controls.Add(Me.SuperTabControlPanel1)
        Me.tabAnalysis.Controls.Add(Me.SuperTabControlPanel14)
        Me.tabAnalysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabAnalysis.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabAnalysis.Location = New System.Drawing.Point(0, 0)
        Me.tabAnalysis.Name = "tabAnalysis"
        Me.tabAnalysis.ReorderTabsEnabled = False
        Me.tabAnalysis.SelectedTabFont = New System.Drawing.Font("Segoe UI Light", 10.0!)
        Me.tabAnalysis.SelectedTabIndex = 0
        Me.tabAnalysis.Size = New System.Drawing.Size(490, 258)
        Me.tabAnalysis.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.tabAnalysis.TabFont = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.tabAnalysis.TabIndex = 63
        Me.tabAnalysis.TabLayoutType = DevComponents.DotNetBar.eSuperTabLayoutType.SingleLineFit
        Me.tabAnalysis.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tabOS, Me.tabHDD, Me.tabProcessor, Me.tabLogical, Me.tabMotherboard, Me.tabGraphics, Me.tabBIOS, Me.tabCDDrive, Me.tabMemory, Me.tabNetwork})
        Me.tabAnalysis.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
        Me.tabAnalysis.Text = "System Analysis"
        '
        'SuperTabControlPanel13
        '
        Me.SuperTabControlPanel13.Controls.Add(Me.lbCD)
        Me.SuperTabControlPanel13.Controls.Add(Me.boxCD)
        Me.SuperTabControlPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel13.Location = New System.Drawing.Point(130, 0)
        Me.SuperTabControlPanel13.Name = "SuperTabControlPanel13"
        Me.SuperTabControlPanel13.Size = New System.Drawing.Size(360, 258)
        Me.SuperTabControlPanel13.TabIndex = 0
        Me.SuperTabControlPanel13.TabItem = Me.tabCDDrive
        '
        'lbCD
        '
        Me.lbCD.BackColor = System.Drawing.Color.White
        Me.lbCD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbCD.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbCD.ForeColor = System.Drawing.Color.Black
        Me.lbCD.FullRowSelect = True
        Me.lbCD.GridLines = True
        Me.lbCD.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lbCD.HideSelection = False
        Me.lbCD.Location = New System.Drawing.Point(0, 23)
        Me.lbCD.MultiSelect = False
        Me.lbCD.Name = "lbCD"
        Me.lbCD.Size = New System.Drawing.Size(360, 235)
        Me.lbCD.TabIndex = 55
        Me.lbCD.UseCompatibleStateImageBehavior = False
        Me.lbCD.View = System.Windows.Forms.View.Details
        '
        'boxCD
        '
        Me.boxCD.Dock = System.Windows.Forms.DockStyle.Top
        Me.boxCD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.boxCD.FormattingEnabled = True
        Me.boxCD.Items.AddRange(New Object() {"Please select a hard drive:"})
        Me.boxCD.Location = New System.Drawing.Point(0, 0)
        Me.boxCD.Name = "boxCD"
        Me.boxCD.Size = New System.Drawing.Size(360, 23)
        Me.boxCD.TabIndex = 56
        '
        'tabCDDrive
        '
        Me.tabCDDrive.AttachedControl = Me.SuperTabControlPanel13
        Me.tabCDDrive.GlobalItem = False
        Me.tabCDDrive.Image = My.Resources.Resources.cdrom
        Me.tabCDDrive.Name = "tabCDDrive"
        Me.tabCDDrive.SelectedTabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabCDDrive.TabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabCDDrive.Text = "CD Drive"
        '
        'SuperTabControlPanel12
        '
        Me.SuperTabControlPanel12.Controls.Add(Me.lbBIOS)
        Me.SuperTabControlPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel12.Location = New System.Drawing.Point(130, 0)
        Me.SuperTabControlPanel12.Name = "SuperTabControlPanel12"
        Me.SuperTabControlPanel12.Size = New System.Drawing.Size(360, 258)
        Me.SuperTabControlPanel12.TabIndex = 1
        Me.SuperTabControlPanel12.TabItem = Me.tabBIOS
        '
        'lbBIOS
        '
        Me.lbBIOS.BackColor = System.Drawing.Color.White
        Me.lbBIOS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbBIOS.ContextMenuStrip = Me.mnuWindowsInfo
        Me.lbBIOS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbBIOS.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBIOS.ForeColor = System.Drawing.Color.Black
        Me.lbBIOS.FullRowSelect = True
        Me.lbBIOS.GridLines = True
        Me.lbBIOS.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lbBIOS.HideSelection = False
        Me.lbBIOS.Location = New System.Drawing.Point(0, 0)
        Me.lbBIOS.MultiSelect = False
        Me.lbBIOS.Name = "lbBIOS"
        Me.lbBIOS.Size = New System.Drawing.Size(360, 258)
        Me.lbBIOS.TabIndex = 54
        Me.lbBIOS.UseCompatibleStateImageBehavior = False
        Me.lbBIOS.View = System.Windows.Forms.View.Details
        '
        'mnuWindowsInfo
        '
        Me.mnuWindowsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToClipboardToolStripMenuItem, Me.SaveListToTextFileToolStripMenuItem})
        Me.mnuWindowsInfo.Name = "mnuWindowsInfo"
        Me.mnuWindowsInfo.Size = New System.Drawing.Size(181, 48)
        '
        'CopyToClipboardToolStripMenuItem
        '
        Me.CopyToClipboardToolStripMenuItem.Name = "CopyToClipboardToolStripMenuItem"
        Me.CopyToClipboardToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.CopyToClipboardToolStripMenuItem.Text = "Copy to clipboard"
        '
        'SaveListToTextFileToolStripMenuItem
        '
        Me.SaveListToTextFileToolStripMenuItem.Name = "SaveListToTextFileToolStripMenuItem"
        Me.SaveListToTextFileToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SaveListToTextFileToolStripMenuItem.Text = "Save list to text file..."
        '
        'tabBIOS
        '
        Me.tabBIOS.AttachedControl = Me.SuperTabControlPanel12
        Me.tabBIOS.GlobalItem = False
        Me.tabBIOS.Image = My.Resources.Resources.bios
        Me.tabBIOS.Name = "tabBIOS"
        Me.tabBIOS.SelectedTabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabBIOS.TabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabBIOS.Text = "BIOS"
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.lbGraphics)
        Me.SuperTabControlPanel2.Controls.Add(Me.cboGraphics)
        Me.SuperTabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel2.Location = New System.Drawing.Point(130, 0)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(360, 258)
        Me.SuperTabControlPanel2.TabIndex = 0
        Me.SuperTabControlPanel2.TabItem = Me.tabGraphics
        '
        'lbGraphics
        '
        Me.lbGraphics.BackColor = System.Drawing.Color.White
        Me.lbGraphics.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbGraphics.ContextMenuStrip = Me.mnuWindowsInfo
        Me.lbGraphics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbGraphics.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbGraphics.ForeColor = System.Drawing.Color.Black
        Me.lbGraphics.FullRowSelect = True
        Me.lbGraphics.GridLines = True
        Me.lbGraphics.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lbGraphics.HideSelection = False
        Me.lbGraphics.Location = New System.Drawing.Point(0, 23)
        Me.lbGraphics.MultiSelect = False
        Me.lbGraphics.Name = "lbGraphics"
        Me.lbGraphics.Size = New System.Drawing.Size(360, 235)
        Me.lbGraphics.TabIndex = 54
        Me.lbGraphics.UseCompatibleStateImageBehavior = False
        Me.lbGraphics.View = System.Windows.Forms.View.Details
        '
        'cboGraphics
        '
        Me.cboGraphics.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboGraphics.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGraphics.FormattingEnabled = True
        Me.cboGraphics.Items.AddRange(New Object() {"Please select a graphics card:"})
        Me.cboGraphics.Location = New System.Drawing.Point(0, 0)
        Me.cboGraphics.Name = "cboGraphics"
        Me.cboGraphics.Size = New System.Drawing.Size(360, 23)
        Me.cboGraphics.TabIndex = 57
        '
        'tabGraphics
        '
        Me.tabGraphics.AttachedControl = Me.SuperTabControlPanel2
        Me.tabGraphics.GlobalItem = False
        Me.tabGraphics.Image = My.Resources.Resources.graphics
        Me.tabGraphics.Name = "tabGraphics"
        Me.tabGraphics.SelectedTabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabGraphics.TabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabGraphics.Text = "Graphics Card"
        '
        'SuperTabControlPanel8
        '
        Me.SuperTabControlPanel8.Controls.Add(Me.lbMother)
        Me.SuperTabControlPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel8.Location = New System.Drawing.Point(130, 0)
        Me.SuperTabControlPanel8.Name = "SuperTabControlPanel8"
        Me.SuperTabControlPanel8.Size = New System.Drawing.Size(360, 258)
        Me.SuperTabControlPanel8.TabIndex = 0
        Me.SuperTabControlPanel8.TabItem = Me.tabMotherboard
        '
        'lbMother
        '
        Me.lbMother.BackColor = System.Drawing.Color.White
        Me.lbMother.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbMother.ContextMenuStrip = Me.mnuWindowsInfo
        Me.lbMother.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbMother.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMother.ForeColor = System.Drawing.Color.Black
        Me.lbMother.FullRowSelect = True
        Me.lbMother.GridLines = True
        Me.lbMother.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lbMother.HideSelection = False
        Me.lbMother.Location = New System.Drawing.Point(0, 0)
        Me.lbMother.MultiSelect = False
        Me.lbMother.Name = "lbMother"
        Me.lbMother.Size = New System.Drawing.Size(360, 258)
        Me.lbMother.TabIndex = 53
        Me.lbMother.UseCompatibleStateImageBehavior = False
        Me.lbMother.View = System.Windows.Forms.View.Details
        '
        'tabMotherboard
        '
        Me.tabMotherboard.AttachedControl = Me.SuperTabControlPanel8
        Me.tabMotherboard.GlobalItem = False
        Me.tabMotherboard.Image = My.Resources.Resources.motherboard
        Me.tabMotherboard.Name = "tabMotherboard"
        Me.tabMotherboard.SelectedTabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMotherboard.TabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMotherboard.Text = "Motherboard"
        '
        'SuperTabControlPanel9
        '
        Me.SuperTabControlPanel9.Controls.Add(Me.lbLogical)
        Me.SuperTabControlPanel9.Controls.Add(Me.boxLogical)
        Me.SuperTabControlPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel9.Location = New System.Drawing.Point(130, 0)
        Me.SuperTabControlPanel9.Name = "SuperTabControlPanel9"
        Me.SuperTabControlPanel9.Size = New System.Drawing.Size(360, 258)
        Me.SuperTabControlPanel9.TabIndex = 0
        Me.SuperTabControlPanel9.TabItem = Me.tabLogical
        '
        'lbLogical
        '
        Me.lbLogical.BackColor = System.Drawing.Color.White
        Me.lbLogical.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbLogical.ContextMenuStrip = Me.mnuWindowsInfo
        Me.lbLogical.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbLogical.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLogical.ForeColor = System.Drawing.Color.Black
        Me.lbLogical.FullRowSelect = True
        Me.lbLogical.GridLines = True
        Me.lbLogical.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lbLogical.HideSelection = False
        Me.lbLogical.Location = New System.Drawing.Point(0, 23)
        Me.lbLogical.MultiSelect = False
        Me.lbLogical.Name = "lbLogical"
        Me.lbLogical.Size = New System.Drawing.Size(360, 235)
        Me.lbLogical.TabIndex = 55
        Me.lbLogical.UseCompatibleStateImageBehavior = False
        Me.lbLogical.View = System.Windows.Forms.View.Details
        '
        'boxLogical
        '
        Me.boxLogical.Dock = System.Windows.Forms.DockStyle.Top
        Me.boxLogical.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.boxLogical.FormattingEnabled = True
        Me.boxLogical.Items.AddRange(New Object() {"Please select a disk drive:"})
        Me.boxLogical.Location = New System.Drawing.Point(0, 0)
        Me.boxLogical.Name = "boxLogical"
        Me.boxLogical.Size = New System.Drawing.Size(360, 23)
        Me.boxLogical.TabIndex = 54
        '
        'tabLogical
        '
        Me.tabLogical.AttachedControl = Me.SuperTabControlPanel9
        Me.tabLogical.GlobalItem = False
        Me.tabLogical.Image = My.Resources.Resources.harddisk
        Me.tabLogical.Name = "tabLogical"
        Me.tabLogical.SelectedTabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabLogical.TabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabLogical.Text = "Logical Disks"
        '
        'SuperTabControlPanel7
        '
        Me.SuperTabControlPanel7.Controls.Add(Me.lbProcessor)
        Me.SuperTabControlPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel7.Location = New System.Drawing.Point(130, 0)
        Me.SuperTabControlPanel7.Name = "SuperTabControlPanel7"
        Me.SuperTabControlPanel7.Size = New System.Drawing.Size(360, 258)
        Me.SuperTabControlPanel7.TabIndex = 0
        Me.SuperTabControlPanel7.TabItem = Me.tabProcessor
        '
        'lbProcessor
        '
        Me.lbProcessor.BackColor = System.Drawing.Color.White
        Me.lbProcessor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbProcessor.ContextMenuStrip = Me.mnuWindowsInfo
        Me.lbProcessor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbProcessor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbProcessor.ForeColor = System.Drawing.Color.Black
        Me.lbProcessor.FullRowSelect = True
        Me.lbProcessor.GridLines = True
        Me.lbProcessor.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lbProcessor.HideSelection = False
        Me.lbProcessor.Location = New System.Drawing.Point(0, 0)
        Me.lbProcessor.MultiSelect = False
        Me.lbProcessor.Name = "lbProcessor"
        Me.lbProcessor.Size = New System.Drawing.Size(360, 258)
        Me.lbProcessor.TabIndex = 52
        Me.lbProcessor.UseCompatibleStateImageBehavior = False
        Me.lbProcessor.View = System.Windows.Forms.View.Details
        '
        'tabProcessor
        '
        Me.tabProcessor.AttachedControl = Me.SuperTabControlPanel7
        Me.tabProcessor.GlobalItem = False
        Me.tabProcessor.Image = My.Resources.Resources.cpuicon
        Me.tabProcessor.Name = "tabProcessor"
        Me.tabProcessor.SelectedTabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabProcessor.TabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabProcessor.Text = "Processor"
        '
        'SuperTabControlPanel10
        '
        Me.SuperTabControlPanel10.Controls.Add(Me.lbHDD)
        Me.SuperTabControlPanel10.Controls.Add(Me.boxHDD)
        Me.SuperTabControlPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel10.Location = New System.Drawing.Point(130, 0)
        Me.SuperTabControlPanel10.Name = "SuperTabControlPanel10"
        Me.SuperTabControlPanel10.Size = New System.Drawing.Size(360, 258)
        Me.SuperTabControlPanel10.TabIndex = 0
        Me.SuperTabControlPanel10.TabItem = Me.tabHDD
        '
        'lbHDD
        '
        Me.lbHDD.BackColor = System.Drawing.Color.White
        Me.lbHDD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbHDD.CausesValidation = False
        Me.lbHDD.ContextMenuStrip = Me.mnuWindowsInfo
        Me.lbHDD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbHDD.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbHDD.ForeColor = System.Drawing.Color.Black
        Me.lbHDD.FullRowSelect = True
        Me.lbHDD.GridLines = True
        Me.lbHDD.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lbHDD.HideSelection = False
        Me.lbHDD.Location = New System.Drawing.Point(0, 23)
        Me.lbHDD.MultiSelect = False
        Me.lbHDD.Name = "lbHDD"
        Me.lbHDD.Size = New System.Drawing.Size(360, 235)
        Me.lbHDD.TabIndex = 53
        Me.lbHDD.UseCompatibleStateImageBehavior = False
        Me.lbHDD.View = System.Windows.Forms.View.Details
        '
        'boxHDD
        '
        Me.boxHDD.Dock = System.Windows.Forms.DockStyle.Top
        Me.boxHDD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.boxHDD.FormattingEnabled = True
        Me.boxHDD.Items.AddRange(New Object() {"Please select a hard drive:"})
        Me.boxHDD.Location = New System.Drawing.Point(0, 0)
        Me.boxHDD.Name = "boxHDD"
        Me.boxHDD.Size = New System.Drawing.Size(360, 23)
        Me.boxHDD.TabIndex = 0
        '
        'tabHDD
        '
        Me.tabHDD.AttachedControl = Me.SuperTabControlPanel10
        Me.tabHDD.GlobalItem = False
        Me.tabHDD.Image = CType(resources.GetObject("tabHDD.Image"), System.Drawing.Image)
        Me.tabHDD.Name = "tabHDD"
        Me.tabHDD.SelectedTabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabHDD.TabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabHDD.Text = "Hard Drives"
        '
        'SuperTabControlPanel6
        '
        Me.SuperTabControlPanel6.Controls.Add(Me.lbWindows)
        Me.SuperTabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel6.Location = New System.Drawing.Point(130, 0)
        Me.SuperTabControlPanel6.Name = "SuperTabControlPanel6"
        Me.SuperTabControlPanel6.Size = New System.Drawing.Size(360, 258)
        Me.SuperTabControlPanel6.TabIndex = 0
        Me.SuperTabControlPanel6.TabItem = Me.tabOS
        '
        'lbWindows
        '
        Me.lbWindows.BackColor = System.Drawing.Color.White
        Me.lbWindows.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbWindows.ContextMenuStrip = Me.mnuWindowsInfo
        Me.lbWindows.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbWindows.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbWindows.ForeColor = System.Drawing.Color.Black
        Me.lbWindows.FullRowSelect = True
        Me.lbWindows.GridLines = True
        Me.lbWindows.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lbWindows.HideSelection = False
        Me.lbWindows.Location = New System.Drawing.Point(0, 0)
        Me.lbWindows.MultiSelect = False
        Me.lbWindows.Name = "lbWindows"
        Me.lbWindows.Size = New System.Drawing.Size(360, 258)
        Me.lbWindows.TabIndex = 54
        Me.lbWindows.UseCompatibleStateImageBehavior = False
        Me.lbWindows.View = System.Windows.Forms.View.Details
        '
        'tabOS
        '
        Me.tabOS.AttachedControl = Me.SuperTabControlPanel6
        Me.tabOS.GlobalItem = False
        Me.tabOS.Image = My.Resources.Resources.windowsicon
        Me.tabOS.Name = "tabOS"
        Me.tabOS.SelectedTabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabOS.TabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabOS.Text = "Operating System"
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.lbNetwork)
        Me.SuperTabControlPanel1.Controls.Add(Me.cboNetwork)
        Me.SuperTabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel1.Location = New System.Drawing.Point(130, 0)
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.Size = New System.Drawing.Size(360, 258)
        Me.SuperTabControlPanel1.TabIndex = 0
        Me.SuperTabControlPanel1.TabItem = Me.tabNetwork
        '
        'lbNetwork
        '
        Me.lbNetwork.BackColor = System.Drawing.Color.White
        Me.lbNetwork.ContextMenuStrip = Me.mnuWindowsInfo
        Me.lbNetwork.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbNetwork.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNetwork.ForeColor = System.Drawing.Color.Black
        Me.lbNetwork.FullRowSelect = True
        Me.lbNetwork.GridLines = True
        Me.lbNetwork.HideSelection = False
        Me.lbNetwork.Location = New System.Drawing.Point(0, 23)
        Me.lbNetwork.MultiSelect = False
        Me.lbNetwork.Name = "lbNetwork"
        Me.lbNetwork.Size = New System.Drawing.Size(360, 235)
        Me.lbNetwork.TabIndex = 53
        Me.lbNetwork.UseCompatibleStateImageBehavior = False
        Me.lbNetwork.View = System.Windows.Forms.View.Details
        '
        'cboNetwork
        '
        Me.cboNetwork.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboNetwork.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNetwork.FormattingEnabled = True
        Me.cboNetwork.Items.AddRange(New Object() {"Please select a network adapter:"})
        Me.cboNetwork.Location = New System.Drawing.Point(0, 0)
        Me.cboNetwork.Name = "cboNetwork"
        Me.cboNetwork.Size = New System.Drawing.Size(360, 23)
        Me.cboNetwork.TabIndex = 57
        '
        'tabNetwork
        '
        Me.tabNetwork.AttachedControl = Me.SuperTabControlPanel1
        Me.tabNetwork.GlobalItem = False
        Me.tabNetwork.Image = My.Resources.Resources.networkadapter
        Me.tabNetwork.Name = "tabNetwork"
        Me.tabNetwork.SelectedTabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabNetwork.TabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabNetwork.Text = "Network Adapter"
        '
        'SuperTabControlPanel14
        '
        Me.SuperTabControlPanel14.Controls.Add(Me.lbMemory)
        Me.SuperTabControlPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel14.Location = New System.Drawing.Point(130, 0)
        Me.SuperTabControlPanel14.Name = "SuperTabControlPanel14"
        Me.SuperTabControlPanel14.Size = New System.Drawing.Size(360, 258)
        Me.SuperTabControlPanel14.TabIndex = 0
        Me.SuperTabControlPanel14.TabItem = Me.tabMemory
        '
        'lbMemory
        '
        Me.lbMemory.BackColor = System.Drawing.Color.White
        Me.lbMemory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbMemory.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMemory.ForeColor = System.Drawing.Color.Black
        Me.lbMemory.FullRowSelect = True
        Me.lbMemory.GridLines = True
        Me.lbMemory.HideSelection = False
        Me.lbMemory.Location = New System.Drawing.Point(0, 0)
        Me.lbMemory.MultiSelect = False
        Me.lbMemory.Name = "lbMemory"
        Me.lbMemory.Size = New System.Drawing.Size(360, 258)
        Me.lbMemory.TabIndex = 57
        Me.lbMemory.UseCompatibleStateImageBehavior = False
        Me.lbMemory.View = System.Windows.Forms.View.Details
        '
        'tabMemory
        '
        Me.tabMemory.AttachedControl = Me.SuperTabControlPanel14
        Me.tabMemory.GlobalItem = False
        Me.tabMemory.Image = My.Resources.Resources.memory
        Me.tabMemory.Name = "tabMemory"
        Me.tabMemory.SelectedTabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMemory.TabFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMemory.Text = "Physical Memory"
        '
        'ThreadMotherboard
        '
        '
        'ThreadBios
        '
        '
        'ThreadLogicalDisks
        '
        '
        'ThreadHardDrive
        '
        '
        'ThreadCDDrive
        '
        '
        'ThreadProcessor
        '
        '
        'ThreadNetwork
        '
        '
        'ThreadMemory
        '
        '
        'ThreadGraphics
        '
        '
        'pnlBackground
        '
        Me.pnlBackground.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBackground.BackColor = System.Drawing.Color.White
        Me.pnlBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBackground.Controls.Add(Me.tabAnalysis)
        Me.pnlBackground.Location = New System.Drawing.Point(10, 8)
        Me.pnlBackground.Name = "pnlBackground"
        Me.pnlBackground.Size = New System.Drawing.Size(492, 260)
        Me.pnlBackground.TabIndex = 64
        '
        'SystemAnalysis
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(512, 274)
        Me.Controls.Add(Me.pnlBackground)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "SystemAnalysis"
        Me.Text = "SystemAnalysis"
        CType(Me.tabAnalysis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAnalysis.ResumeLayout(False)
        Me.SuperTabControlPanel13.ResumeLayout(False)
        Me.SuperTabControlPanel12.ResumeLayout(False)
        Me.mnuWindowsInfo.ResumeLayout(False)
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.SuperTabControlPanel8.ResumeLayout(False)
        Me.SuperTabControlPanel9.ResumeLayout(False)
        Me.SuperTabControlPanel7.ResumeLayout(False)
        Me.SuperTabControlPanel10.ResumeLayout(False)
        Me.SuperTabControlPanel6.ResumeLayout(False)
        Me.SuperTabControlPanel1.ResumeLayout(False)
        Me.SuperTabControlPanel14.ResumeLayout(False)
        Me.pnlBackground.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabAnalysis As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel10 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents lbHDD As System.Windows.Forms.ListView
    Friend WithEvents boxHDD As System.Windows.Forms.ComboBox
    Friend WithEvents tabHDD As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel9 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents lbLogical As System.Windows.Forms.ListView
    Friend WithEvents boxLogical As System.Windows.Forms.ComboBox
    Friend WithEvents tabLogical As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel8 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents lbMother As System.Windows.Forms.ListView
    Friend WithEvents tabMotherboard As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel14 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents tabMemory As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel13 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents lbCD As System.Windows.Forms.ListView
    Friend WithEvents boxCD As System.Windows.Forms.ComboBox
    Friend WithEvents tabCDDrive As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel12 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents lbBIOS As System.Windows.Forms.ListView
    Friend WithEvents tabBIOS As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel7 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents lbProcessor As System.Windows.Forms.ListView
    Friend WithEvents tabProcessor As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel6 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents lbWindows As System.Windows.Forms.ListView
    Friend WithEvents tabOS As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents mnuWindowsInfo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveListToTextFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThreadMotherboard As System.ComponentModel.BackgroundWorker
    Friend WithEvents ThreadBios As System.ComponentModel.BackgroundWorker
    Friend WithEvents ThreadLogicalDisks As System.ComponentModel.BackgroundWorker
    Friend WithEvents ThreadHardDrive As System.ComponentModel.BackgroundWorker
    Friend WithEvents ThreadCDDrive As System.ComponentModel.BackgroundWorker
    Friend WithEvents ThreadProcessor As System.ComponentModel.BackgroundWorker
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents tabNetwork As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents lbNetwork As System.Windows.Forms.ListView
    Friend WithEvents ThreadNetwork As System.ComponentModel.BackgroundWorker
    Friend WithEvents cboNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents lbMemory As System.Windows.Forms.ListView
    Friend WithEvents ThreadMemory As System.ComponentModel.BackgroundWorker
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents tabGraphics As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents lbGraphics As System.Windows.Forms.ListView
    Friend WithEvents ThreadGraphics As System.ComponentModel.BackgroundWorker
    Friend WithEvents cboGraphics As System.Windows.Forms.ComboBox
    Friend WithEvents pnlBackground As System.Windows.Forms.Panel
End Class
