Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Math

Partial Public Class frmImplicit
    Inherits System.Windows.Forms.Form


#Region "Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImplicit))
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.grpFunctions = New System.Windows.Forms.GroupBox
        Me.btnSelectAndPlot = New System.Windows.Forms.Button
        Me.btnSelectToPlot = New System.Windows.Forms.Button
        Me.lstFunctions = New System.Windows.Forms.ListBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuContextSelectAndPlot = New System.Windows.Forms.MenuItem
        Me.mnuContextSelectToPlot = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuContextDelete = New System.Windows.Forms.MenuItem
        Me.mnuContextEdit = New System.Windows.Forms.MenuItem
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.btnExit = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuFunctionCreate = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuDeleteAll = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuFileExit = New System.Windows.Forms.MenuItem
        Me.mnuImplicitFunctions = New System.Windows.Forms.MenuItem
        Me.mnuSelectAndPlot = New System.Windows.Forms.MenuItem
        Me.mnuSelectToPlot = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuFunctionDelete = New System.Windows.Forms.MenuItem
        Me.mnuFunctionEdit = New System.Windows.Forms.MenuItem
        Me.mnuOptions = New System.Windows.Forms.MenuItem
        Me.mnuBackgroundColor = New System.Windows.Forms.MenuItem
        Me.mnuPlotColor = New System.Windows.Forms.MenuItem
        Me.mnuAxisColor = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuRestoreDefaultValues = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuSaveOptions = New System.Windows.Forms.MenuItem
        Me.mnuOpenOptions = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuHideTooltips = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuRestoreDefaultWindowSize = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpHelp = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuHistory = New System.Windows.Forms.MenuItem
        Me.mnuCredits = New System.Windows.Forms.MenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.tlbNew = New System.Windows.Forms.ToolBarButton
        Me.tlbOpen = New System.Windows.Forms.ToolBarButton
        Me.tlbSave = New System.Windows.Forms.ToolBarButton
        Me.tlbDeleteAll = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.grpPlot = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.rtbColor = New System.Windows.Forms.RichTextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkSingleColor = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnPlot = New System.Windows.Forms.Button
        Me.btnHelpPlot = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtIncC = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtC = New System.Windows.Forms.TextBox
        Me.lblYMaxGraph = New System.Windows.Forms.Label
        Me.lblYMinGraph = New System.Windows.Forms.Label
        Me.lblXMaxGraph = New System.Windows.Forms.Label
        Me.lblXMinGraph = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkPlot = New System.Windows.Forms.CheckBox
        Me.cboZoom = New System.Windows.Forms.ComboBox
        Me.btnUndo = New System.Windows.Forms.Button
        Me.btnZoomOut = New System.Windows.Forms.Button
        Me.btnZoomIn = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkCoordinates = New System.Windows.Forms.CheckBox
        Me.cboDecimals = New System.Windows.Forms.ComboBox
        Me.pboPlot = New System.Windows.Forms.PictureBox
        Me.grpVariables = New System.Windows.Forms.GroupBox
        Me.btnAccept = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtYmax = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtYmin = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtXmax = New System.Windows.Forms.TextBox
        Me.lblXmin = New System.Windows.Forms.Label
        Me.txtXmin = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.grpFunctions.SuspendLayout()
        Me.grpPlot.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpVariables.SuspendLayout()
        Me.SuspendLayout()
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "IMPLICIT.CHM"
        '
        'grpFunctions
        '
        Me.grpFunctions.Controls.Add(Me.btnSelectAndPlot)
        Me.grpFunctions.Controls.Add(Me.btnSelectToPlot)
        Me.grpFunctions.Controls.Add(Me.lstFunctions)
        Me.grpFunctions.Controls.Add(Me.btnEdit)
        Me.grpFunctions.Controls.Add(Me.btnDelete)
        Me.grpFunctions.Controls.Add(Me.btnHelp)
        Me.grpFunctions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFunctions.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpKeyword(Me.grpFunctions, "function.htm")
        Me.HelpProvider1.SetHelpNavigator(Me.grpFunctions, System.Windows.Forms.HelpNavigator.Topic)
        Me.grpFunctions.Location = New System.Drawing.Point(12, 32)
        Me.grpFunctions.Name = "grpFunctions"
        Me.HelpProvider1.SetShowHelp(Me.grpFunctions, False)
        Me.grpFunctions.Size = New System.Drawing.Size(160, 424)
        Me.grpFunctions.TabIndex = 1
        Me.grpFunctions.TabStop = False
        Me.grpFunctions.Text = " Implicit Functions"
        Me.grpFunctions.Visible = False
        '
        'btnSelectAndPlot
        '
        Me.btnSelectAndPlot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSelectAndPlot.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAndPlot.Location = New System.Drawing.Point(30, 264)
        Me.btnSelectAndPlot.Name = "btnSelectAndPlot"
        Me.btnSelectAndPlot.Size = New System.Drawing.Size(101, 23)
        Me.btnSelectAndPlot.TabIndex = 1
        Me.btnSelectAndPlot.Text = "&Select and Plot"
        Me.ToolTip2.SetToolTip(Me.btnSelectAndPlot, "Selects highlighted function and plots it.")
        '
        'btnSelectToPlot
        '
        Me.btnSelectToPlot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSelectToPlot.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectToPlot.Location = New System.Drawing.Point(30, 296)
        Me.btnSelectToPlot.Name = "btnSelectToPlot"
        Me.btnSelectToPlot.Size = New System.Drawing.Size(101, 23)
        Me.btnSelectToPlot.TabIndex = 2
        Me.btnSelectToPlot.Text = "Select &to Plot"
        Me.ToolTip2.SetToolTip(Me.btnSelectToPlot, "Selects highlighted function but waits for Plot to be clicked.")
        '
        'lstFunctions
        '
        Me.lstFunctions.ContextMenu = Me.ContextMenu1
        Me.lstFunctions.ItemHeight = 15
        Me.lstFunctions.Location = New System.Drawing.Point(14, 24)
        Me.lstFunctions.Name = "lstFunctions"
        Me.lstFunctions.Size = New System.Drawing.Size(132, 229)
        Me.lstFunctions.TabIndex = 0
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContextSelectAndPlot, Me.mnuContextSelectToPlot, Me.MenuItem3, Me.mnuContextDelete, Me.mnuContextEdit})
        '
        'mnuContextSelectAndPlot
        '
        Me.mnuContextSelectAndPlot.Index = 0
        Me.mnuContextSelectAndPlot.Text = "Select and Plot"
        '
        'mnuContextSelectToPlot
        '
        Me.mnuContextSelectToPlot.Index = 1
        Me.mnuContextSelectToPlot.Text = "Select to Plot"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mnuContextDelete
        '
        Me.mnuContextDelete.Index = 3
        Me.mnuContextDelete.Text = "Delete"
        '
        'mnuContextEdit
        '
        Me.mnuContextEdit.Index = 4
        Me.mnuContextEdit.Text = "Edit"
        '
        'btnEdit
        '
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.Location = New System.Drawing.Point(43, 360)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.TabIndex = 4
        Me.btnEdit.Text = "&Edit"
        Me.ToolTip2.SetToolTip(Me.btnEdit, "Edits highlighted function.")
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(43, 328)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        Me.ToolTip2.SetToolTip(Me.btnDelete, "Deletes highlighted function.")
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.Location = New System.Drawing.Point(43, 392)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "&Help"
        '
        'OpenFileDialog1
        '
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(52, 488)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "E&xit"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuImplicitFunctions, Me.mnuOptions, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFunctionCreate, Me.mnuOpen, Me.mnuSave, Me.mnuDeleteAll, Me.MenuItem2, Me.mnuFileExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuFunctionCreate
        '
        Me.mnuFunctionCreate.Index = 0
        Me.mnuFunctionCreate.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuFunctionCreate.Text = "&New Function"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 1
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "&Open"
        '
        'mnuSave
        '
        Me.mnuSave.Enabled = False
        Me.mnuSave.Index = 2
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "&Save All Functions"
        '
        'mnuDeleteAll
        '
        Me.mnuDeleteAll.Index = 3
        Me.mnuDeleteAll.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.mnuDeleteAll.Text = "&Delete All Functions"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 5
        Me.mnuFileExit.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuImplicitFunctions
        '
        Me.mnuImplicitFunctions.Index = 1
        Me.mnuImplicitFunctions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSelectAndPlot, Me.mnuSelectToPlot, Me.MenuItem9, Me.mnuFunctionDelete, Me.mnuFunctionEdit})
        Me.mnuImplicitFunctions.Text = "&Implicit Functions"
        '
        'mnuSelectAndPlot
        '
        Me.mnuSelectAndPlot.Enabled = False
        Me.mnuSelectAndPlot.Index = 0
        Me.mnuSelectAndPlot.Text = "&Select and Plot"
        '
        'mnuSelectToPlot
        '
        Me.mnuSelectToPlot.Enabled = False
        Me.mnuSelectToPlot.Index = 1
        Me.mnuSelectToPlot.Text = "Select &to Plot"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 2
        Me.MenuItem9.Text = "-"
        '
        'mnuFunctionDelete
        '
        Me.mnuFunctionDelete.Enabled = False
        Me.mnuFunctionDelete.Index = 3
        Me.mnuFunctionDelete.Text = "&Delete Function"
        '
        'mnuFunctionEdit
        '
        Me.mnuFunctionEdit.Enabled = False
        Me.mnuFunctionEdit.Index = 4
        Me.mnuFunctionEdit.Text = "&Edit Function"
        '
        'mnuOptions
        '
        Me.mnuOptions.Index = 2
        Me.mnuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBackgroundColor, Me.mnuPlotColor, Me.mnuAxisColor, Me.MenuItem6, Me.mnuRestoreDefaultValues, Me.MenuItem1, Me.mnuSaveOptions, Me.mnuOpenOptions, Me.MenuItem4, Me.mnuHideTooltips, Me.MenuItem7, Me.mnuRestoreDefaultWindowSize})
        Me.mnuOptions.Text = "O&ptions"
        '
        'mnuBackgroundColor
        '
        Me.mnuBackgroundColor.Index = 0
        Me.mnuBackgroundColor.Text = "&Background Color"
        '
        'mnuPlotColor
        '
        Me.mnuPlotColor.Index = 1
        Me.mnuPlotColor.Text = "&Plot Color"
        '
        'mnuAxisColor
        '
        Me.mnuAxisColor.Index = 2
        Me.mnuAxisColor.Text = "&Axis Color"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 3
        Me.MenuItem6.Text = "-"
        '
        'mnuRestoreDefaultValues
        '
        Me.mnuRestoreDefaultValues.Index = 4
        Me.mnuRestoreDefaultValues.Text = "&Restore Default Colors"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        '
        'mnuSaveOptions
        '
        Me.mnuSaveOptions.Index = 6
        Me.mnuSaveOptions.Text = "&Save Options"
        '
        'mnuOpenOptions
        '
        Me.mnuOpenOptions.Index = 7
        Me.mnuOpenOptions.Text = "&Open Options"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 8
        Me.MenuItem4.Text = "-"
        '
        'mnuHideTooltips
        '
        Me.mnuHideTooltips.Index = 9
        Me.mnuHideTooltips.Text = "&Hide Tooltips"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 10
        Me.MenuItem7.Text = "-"
        '
        'mnuRestoreDefaultWindowSize
        '
        Me.mnuRestoreDefaultWindowSize.Index = 11
        Me.mnuRestoreDefaultWindowSize.Text = "Restore &Default Window Size"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpHelp, Me.MenuItem5, Me.mnuHistory, Me.mnuCredits, Me.mnuHelpAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpHelp
        '
        Me.mnuHelpHelp.Index = 0
        Me.mnuHelpHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelpHelp.Text = "&Help"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'mnuHistory
        '
        Me.mnuHistory.Index = 2
        Me.mnuHistory.Text = "H&istory"
        '
        'mnuCredits
        '
        Me.mnuCredits.Index = 3
        Me.mnuCredits.Text = "&Credits"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Index = 4
        Me.mnuHelpAbout.Text = "&About"
        '
        'SaveFileDialog1
        '
        '
        'ToolBar1
        '
        Me.ToolBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolBar1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tlbNew, Me.tlbOpen, Me.tlbSave, Me.tlbDeleteAll})
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(793, 27)
        Me.ToolBar1.TabIndex = 0
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'tlbNew
        '
        Me.tlbNew.ImageIndex = 0
        Me.tlbNew.Text = "&New"
        Me.tlbNew.ToolTipText = "New Function"
        '
        'tlbOpen
        '
        Me.tlbOpen.ImageIndex = 1
        Me.tlbOpen.Text = "&Open"
        Me.tlbOpen.ToolTipText = "Open File"
        '
        'tlbSave
        '
        Me.tlbSave.ImageIndex = 3
        Me.tlbSave.Text = "&Save"
        Me.tlbSave.ToolTipText = "Save All Functions"
        '
        'tlbDeleteAll
        '
        Me.tlbDeleteAll.ImageIndex = 2
        Me.tlbDeleteAll.Text = "&Delete All"
        Me.tlbDeleteAll.ToolTipText = "Delete All Functions"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'grpPlot
        '
        Me.grpPlot.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPlot.Controls.Add(Me.GroupBox5)
        Me.grpPlot.Controls.Add(Me.GroupBox4)
        Me.grpPlot.Controls.Add(Me.GroupBox3)
        Me.grpPlot.Controls.Add(Me.lblYMaxGraph)
        Me.grpPlot.Controls.Add(Me.lblYMinGraph)
        Me.grpPlot.Controls.Add(Me.lblXMaxGraph)
        Me.grpPlot.Controls.Add(Me.lblXMinGraph)
        Me.grpPlot.Controls.Add(Me.GroupBox2)
        Me.grpPlot.Controls.Add(Me.GroupBox1)
        Me.grpPlot.Controls.Add(Me.pboPlot)
        Me.grpPlot.Controls.Add(Me.grpVariables)
        Me.grpPlot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpPlot.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPlot.Location = New System.Drawing.Point(184, 32)
        Me.grpPlot.Name = "grpPlot"
        Me.grpPlot.Size = New System.Drawing.Size(608, 484)
        Me.grpPlot.TabIndex = 3
        Me.grpPlot.TabStop = False
        Me.grpPlot.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.rtbColor)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.chkSingleColor)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(304, 440)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(296, 44)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        '
        'rtbColor
        '
        Me.rtbColor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbColor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbColor.Location = New System.Drawing.Point(128, 16)
        Me.rtbColor.Name = "rtbColor"
        Me.rtbColor.ReadOnly = True
        Me.rtbColor.Size = New System.Drawing.Size(160, 24)
        Me.rtbColor.TabIndex = 1
        Me.rtbColor.TabStop = False
        Me.rtbColor.Text = ""
        Me.ToolTip2.SetToolTip(Me.rtbColor, "The values of ""c"".")
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.Location = New System.Drawing.Point(8, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 24)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "One color"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.Label10, "Plots in one color")
        '
        'chkSingleColor
        '
        Me.chkSingleColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSingleColor.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSingleColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSingleColor.Location = New System.Drawing.Point(80, 16)
        Me.chkSingleColor.Name = "chkSingleColor"
        Me.chkSingleColor.Size = New System.Drawing.Size(16, 24)
        Me.chkSingleColor.TabIndex = 0
        Me.chkSingleColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(104, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 23)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "c"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.Label11, "The c in f(x,y) = c.")
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.btnPrint)
        Me.GroupBox4.Controls.Add(Me.btnClear)
        Me.GroupBox4.Controls.Add(Me.btnPlot)
        Me.GroupBox4.Controls.Add(Me.btnHelpPlot)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(8, 440)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 44)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(149, 16)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(62, 24)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "P&rint"
        Me.ToolTip2.SetToolTip(Me.btnPrint, "Plots the selected function.")
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(7, 16)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(62, 24)
        Me.btnClear.TabIndex = 0
        Me.btnClear.Text = "&Clear"
        Me.ToolTip2.SetToolTip(Me.btnClear, "Clears plot window")
        '
        'btnPlot
        '
        Me.btnPlot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPlot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPlot.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlot.Location = New System.Drawing.Point(78, 16)
        Me.btnPlot.Name = "btnPlot"
        Me.btnPlot.Size = New System.Drawing.Size(62, 24)
        Me.btnPlot.TabIndex = 1
        Me.btnPlot.Text = "&Plot"
        Me.ToolTip2.SetToolTip(Me.btnPlot, "Plots the selected function.")
        '
        'btnHelpPlot
        '
        Me.btnHelpPlot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelpPlot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelpPlot.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelpPlot.Location = New System.Drawing.Point(220, 16)
        Me.btnHelpPlot.Name = "btnHelpPlot"
        Me.btnHelpPlot.Size = New System.Drawing.Size(62, 24)
        Me.btnHelpPlot.TabIndex = 3
        Me.btnHelpPlot.Text = "&Help"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtIncC)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtC)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(184, 72)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Increment c"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.Label7, "The amount by which c is incremented when Plot is pressed.")
        '
        'txtIncC
        '
        Me.txtIncC.Location = New System.Drawing.Point(96, 40)
        Me.txtIncC.Name = "txtIncC"
        Me.txtIncC.Size = New System.Drawing.Size(78, 21)
        Me.txtIncC.TabIndex = 1
        Me.txtIncC.Text = ""
        Me.txtIncC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip2.SetToolTip(Me.txtIncC, "The amount by which c is incremented when Plot is pressed.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(48, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 23)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "c"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.Label5, "The c in f(x,y) = c.")
        '
        'txtC
        '
        Me.txtC.Location = New System.Drawing.Point(96, 16)
        Me.txtC.Name = "txtC"
        Me.txtC.Size = New System.Drawing.Size(78, 21)
        Me.txtC.TabIndex = 0
        Me.txtC.Text = ""
        Me.txtC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip2.SetToolTip(Me.txtC, "The c in f(x,y) = c.")
        '
        'lblYMaxGraph
        '
        Me.lblYMaxGraph.BackColor = System.Drawing.SystemColors.Control
        Me.lblYMaxGraph.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYMaxGraph.Location = New System.Drawing.Point(120, 16)
        Me.lblYMaxGraph.Name = "lblYMaxGraph"
        Me.lblYMaxGraph.Size = New System.Drawing.Size(78, 12)
        Me.lblYMaxGraph.TabIndex = 9
        Me.lblYMaxGraph.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblYMinGraph
        '
        Me.lblYMinGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblYMinGraph.BackColor = System.Drawing.SystemColors.Control
        Me.lblYMinGraph.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYMinGraph.Location = New System.Drawing.Point(120, 416)
        Me.lblYMinGraph.Name = "lblYMinGraph"
        Me.lblYMinGraph.Size = New System.Drawing.Size(78, 12)
        Me.lblYMinGraph.TabIndex = 8
        Me.lblYMinGraph.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblXMaxGraph
        '
        Me.lblXMaxGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblXMaxGraph.BackColor = System.Drawing.SystemColors.Control
        Me.lblXMaxGraph.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXMaxGraph.Location = New System.Drawing.Point(522, 428)
        Me.lblXMaxGraph.Name = "lblXMaxGraph"
        Me.lblXMaxGraph.Size = New System.Drawing.Size(78, 12)
        Me.lblXMaxGraph.TabIndex = 7
        Me.lblXMaxGraph.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblXMinGraph
        '
        Me.lblXMinGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblXMinGraph.BackColor = System.Drawing.SystemColors.Control
        Me.lblXMinGraph.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXMinGraph.Location = New System.Drawing.Point(200, 428)
        Me.lblXMinGraph.Name = "lblXMinGraph"
        Me.lblXMinGraph.Size = New System.Drawing.Size(78, 12)
        Me.lblXMinGraph.TabIndex = 6
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.chkPlot)
        Me.GroupBox2.Controls.Add(Me.cboZoom)
        Me.GroupBox2.Controls.Add(Me.btnUndo)
        Me.GroupBox2.Controls.Add(Me.btnZoomOut)
        Me.GroupBox2.Controls.Add(Me.btnZoomIn)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(8, 296)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 112)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(96, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 23)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Also plot"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.Label9, "Zooms and plots.")
        '
        'chkPlot
        '
        Me.chkPlot.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPlot.Checked = True
        Me.chkPlot.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPlot.Location = New System.Drawing.Point(151, 80)
        Me.chkPlot.Name = "chkPlot"
        Me.chkPlot.Size = New System.Drawing.Size(16, 24)
        Me.chkPlot.TabIndex = 4
        Me.chkPlot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboZoom
        '
        Me.cboZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZoom.Items.AddRange(New Object() {"Both directions", "Horizontally", "Vertically"})
        Me.cboZoom.Location = New System.Drawing.Point(56, 16)
        Me.cboZoom.Name = "cboZoom"
        Me.cboZoom.Size = New System.Drawing.Size(112, 23)
        Me.cboZoom.TabIndex = 0
        Me.ToolTip2.SetToolTip(Me.cboZoom, "Zoom horizontally, vertically, or both.")
        '
        'btnUndo
        '
        Me.btnUndo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUndo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUndo.Location = New System.Drawing.Point(10, 80)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.TabIndex = 3
        Me.btnUndo.Text = "&Undo"
        Me.ToolTip2.SetToolTip(Me.btnUndo, "Undoes zooming and centering.")
        '
        'btnZoomOut
        '
        Me.btnZoomOut.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnZoomOut.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZoomOut.Location = New System.Drawing.Point(99, 48)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.TabIndex = 2
        Me.btnZoomOut.Text = "&Out"
        Me.ToolTip2.SetToolTip(Me.btnZoomOut, "Zooms out by a factor of 2.")
        '
        'btnZoomIn
        '
        Me.btnZoomIn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnZoomIn.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZoomIn.Location = New System.Drawing.Point(10, 48)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.TabIndex = 1
        Me.btnZoomIn.Text = "&In"
        Me.ToolTip2.SetToolTip(Me.btnZoomIn, "Zooms in by a factor of 2.")
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 23)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Zoom"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.chkCoordinates)
        Me.GroupBox1.Controls.Add(Me.cboDecimals)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 72)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(18, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 23)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Show coordinates"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.Label1, "Shows the mouse coordinates when over the plot window.")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 23)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "# of decimals"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip2.SetToolTip(Me.Label6, "The number of decimals shown when ""Show coordinates"" is selected.")
        '
        'chkCoordinates
        '
        Me.chkCoordinates.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCoordinates.Checked = True
        Me.chkCoordinates.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCoordinates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCoordinates.Location = New System.Drawing.Point(152, 16)
        Me.chkCoordinates.Name = "chkCoordinates"
        Me.chkCoordinates.Size = New System.Drawing.Size(16, 24)
        Me.chkCoordinates.TabIndex = 0
        Me.chkCoordinates.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDecimals
        '
        Me.cboDecimals.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDecimals.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.cboDecimals.Location = New System.Drawing.Point(128, 44)
        Me.cboDecimals.Name = "cboDecimals"
        Me.cboDecimals.Size = New System.Drawing.Size(40, 23)
        Me.cboDecimals.TabIndex = 1
        Me.ToolTip2.SetToolTip(Me.cboDecimals, "The number of decimals shown when ""Show coordinates"" is selected.")
        '
        'pboPlot
        '
        Me.pboPlot.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pboPlot.BackColor = System.Drawing.Color.LightYellow
        Me.pboPlot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pboPlot.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pboPlot.Location = New System.Drawing.Point(200, 24)
        Me.pboPlot.Name = "pboPlot"
        Me.pboPlot.Size = New System.Drawing.Size(400, 404)
        Me.pboPlot.TabIndex = 3
        Me.pboPlot.TabStop = False
        '
        'grpVariables
        '
        Me.grpVariables.Controls.Add(Me.btnAccept)
        Me.grpVariables.Controls.Add(Me.Label4)
        Me.grpVariables.Controls.Add(Me.txtYmax)
        Me.grpVariables.Controls.Add(Me.Label3)
        Me.grpVariables.Controls.Add(Me.txtYmin)
        Me.grpVariables.Controls.Add(Me.Label2)
        Me.grpVariables.Controls.Add(Me.txtXmax)
        Me.grpVariables.Controls.Add(Me.lblXmin)
        Me.grpVariables.Controls.Add(Me.txtXmin)
        Me.grpVariables.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpVariables.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpVariables.Location = New System.Drawing.Point(8, 24)
        Me.grpVariables.Name = "grpVariables"
        Me.grpVariables.Size = New System.Drawing.Size(184, 128)
        Me.grpVariables.TabIndex = 0
        Me.grpVariables.TabStop = False
        '
        'btnAccept
        '
        Me.btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAccept.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.Location = New System.Drawing.Point(128, 53)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(48, 23)
        Me.btnAccept.TabIndex = 4
        Me.btnAccept.Text = "&Accept"
        Me.ToolTip2.SetToolTip(Me.btnAccept, "Accepts and checks")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(2, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 23)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "y-max"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtYmax
        '
        Me.txtYmax.Location = New System.Drawing.Point(42, 100)
        Me.txtYmax.Name = "txtYmax"
        Me.txtYmax.Size = New System.Drawing.Size(78, 21)
        Me.txtYmax.TabIndex = 3
        Me.txtYmax.Text = ""
        Me.txtYmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(2, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 23)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "y-min"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtYmin
        '
        Me.txtYmin.Location = New System.Drawing.Point(42, 72)
        Me.txtYmin.Name = "txtYmin"
        Me.txtYmin.Size = New System.Drawing.Size(78, 21)
        Me.txtYmin.TabIndex = 2
        Me.txtYmin.Text = ""
        Me.txtYmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(2, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 23)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "x-max"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtXmax
        '
        Me.txtXmax.Location = New System.Drawing.Point(42, 44)
        Me.txtXmax.Name = "txtXmax"
        Me.txtXmax.Size = New System.Drawing.Size(78, 21)
        Me.txtXmax.TabIndex = 1
        Me.txtXmax.Text = ""
        Me.txtXmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblXmin
        '
        Me.lblXmin.Location = New System.Drawing.Point(2, 15)
        Me.lblXmin.Name = "lblXmin"
        Me.lblXmin.Size = New System.Drawing.Size(40, 23)
        Me.lblXmin.TabIndex = 1
        Me.lblXmin.Text = "x-min"
        Me.lblXmin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtXmin
        '
        Me.txtXmin.Location = New System.Drawing.Point(42, 16)
        Me.txtXmin.Name = "txtXmin"
        Me.txtXmin.Size = New System.Drawing.Size(78, 21)
        Me.txtXmin.TabIndex = 0
        Me.txtXmin.Text = ""
        Me.txtXmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = System.Drawing.Color.LightYellow
        '
        'frmImplicit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(792, 520)
        Me.Controls.Add(Me.grpPlot)
        Me.Controls.Add(Me.grpFunctions)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.btnExit)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HelpButton = True
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmImplicit"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Implicit"
        Me.grpFunctions.ResumeLayout(False)
        Me.grpPlot.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpVariables.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
