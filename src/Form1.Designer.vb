<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node1")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Node0", New System.Windows.Forms.TreeNode() {TreeNode1})
        Dim TaxonomyWorkbookClass1 As TaxonomyViewer.TaxonomyWorkbookClass = New TaxonomyViewer.TaxonomyWorkbookClass()
        Me.TableName = New System.Windows.Forms.Label()
        Me.C1StatusBar1 = New C1.Win.C1Ribbon.C1StatusBar()
        Me.FileMenu = New C1.Win.C1Ribbon.RibbonMenu()
        Me.FileOpen = New C1.Win.C1Ribbon.RibbonButton()
        Me.FileSave = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonSeparator2 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.LoadExcelSchema = New C1.Win.C1Ribbon.RibbonButton()
        Me.StatementNumber = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.ComboBoxCalculationID = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.PB1 = New C1.Win.C1Ribbon.RibbonProgressBar()
        Me.LoadingTable = New C1.Win.C1Ribbon.RibbonLabel()
        Me.Expand = New C1.Win.C1Ribbon.RibbonButton()
        Me.Filter = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonSeparator1 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.ShowToolTips = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.ShowTabs = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.RibbonLabel1 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.Cancel = New C1.Win.C1Ribbon.RibbonButton()
        Me.Save = New C1.Win.C1Ribbon.RibbonButton()
        Me.ImageListAccounts = New System.Windows.Forms.ImageList(Me.components)
        Me.C1SuperTooltip1 = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.TreeViewElements = New System.Windows.Forms.TreeView()
        Me.ImageListElementType = New System.Windows.Forms.ImageList(Me.components)
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.ElementsSelected = New System.Windows.Forms.ListBox()
        Me.C1DockingTabPage3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TreeViewFullPath = New System.Windows.Forms.TreeView()
        Me.C1DockingTabPage4 = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CalculationDisplay2 = New TaxonomyViewer.CalculationDisplay()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.SearchList = New System.Windows.Forms.ListBox()
        Me.PanelSearch = New System.Windows.Forms.Panel()
        Me.SearchTerm = New C1.Win.C1Input.C1TextBox()
        Me.SearchForward = New C1.Win.C1Input.C1Button()
        Me.SearchBackward = New C1.Win.C1Input.C1Button()
        Me.C1DockingTabPage5 = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Abstract = New System.Windows.Forms.CheckBox()
        Me.Documentation = New C1.Win.C1Input.C1TextBox()
        Me.deprecatedDateLabel = New C1.Win.C1Input.C1TextBox()
        Me.DeprecatedLabel = New C1.Win.C1Input.C1TextBox()
        Me.Label = New C1.Win.C1Input.C1TextBox()
        Me.PeriodType = New C1.Win.C1Input.C1TextBox()
        Me.Balance = New C1.Win.C1Input.C1TextBox()
        Me.SubstitutionGroup = New C1.Win.C1Input.C1TextBox()
        Me.Enumerations = New C1.Win.C1Input.C1TextBox()
        Me.Type = New C1.Win.C1Input.C1TextBox()
        Me.ElementName = New C1.Win.C1Input.C1TextBox()
        Me.Prefix = New C1.Win.C1Input.C1TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.C1SplitContainerMain = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.C1SplitterPanelTabs = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.C1CommandDockTabs = New C1.Win.C1Command.C1CommandDock()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1SplitterPanelElements = New C1.Win.C1SplitContainer.C1SplitterPanel()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTabPage1.SuspendLayout()
        Me.C1DockingTabPage3.SuspendLayout()
        Me.C1DockingTabPage4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.C1DockingTabPage2.SuspendLayout()
        Me.PanelSearch.SuspendLayout()
        CType(Me.SearchTerm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchForward, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchBackward, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTabPage5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.Documentation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.deprecatedDateLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeprecatedLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PeriodType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Balance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubstitutionGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Enumerations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Type, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ElementName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Prefix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SplitContainerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainerMain.SuspendLayout()
        Me.C1SplitterPanelTabs.SuspendLayout()
        CType(Me.C1CommandDockTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1CommandDockTabs.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.C1SplitterPanelElements.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableName
        '
        Me.TableName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableName.AutoSize = True
        Me.TableName.Location = New System.Drawing.Point(12, -202)
        Me.TableName.Name = "TableName"
        Me.TableName.Size = New System.Drawing.Size(63, 13)
        Me.TableName.TabIndex = 3
        Me.TableName.Text = "Table name"
        '
        'C1StatusBar1
        '
        Me.C1StatusBar1.CausesValidation = False
        Me.C1StatusBar1.LeftPaneItems.Add(Me.FileMenu)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.StatementNumber)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.ComboBoxCalculationID)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.PB1)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.LoadingTable)
        Me.C1StatusBar1.Location = New System.Drawing.Point(0, 518)
        Me.C1StatusBar1.Name = "C1StatusBar1"
        Me.C1StatusBar1.RightPaneItems.Add(Me.Expand)
        Me.C1StatusBar1.RightPaneItems.Add(Me.Filter)
        Me.C1StatusBar1.RightPaneItems.Add(Me.RibbonSeparator1)
        Me.C1StatusBar1.RightPaneItems.Add(Me.ShowToolTips)
        Me.C1StatusBar1.RightPaneItems.Add(Me.ShowTabs)
        Me.C1StatusBar1.RightPaneItems.Add(Me.RibbonLabel1)
        Me.C1StatusBar1.RightPaneItems.Add(Me.Cancel)
        Me.C1StatusBar1.RightPaneItems.Add(Me.Save)
        Me.C1StatusBar1.Size = New System.Drawing.Size(769, 22)
        Me.C1StatusBar1.SmallImageList = Me.ImageListAccounts
        Me.C1StatusBar1.VisualStyle = CType(7, C1.Win.C1Ribbon.VisualStyle)
        '
        'FileMenu
        '
        Me.FileMenu.Items.Add(Me.FileOpen)
        Me.FileMenu.Items.Add(Me.FileSave)
        Me.FileMenu.Items.Add(Me.RibbonSeparator2)
        Me.FileMenu.Items.Add(Me.LoadExcelSchema)
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.SmallImage = CType(resources.GetObject("FileMenu.SmallImage"), System.Drawing.Image)
        Me.FileMenu.SmallImageKey = "FileOpen"
        Me.FileMenu.Text = "File"
        Me.FileMenu.ToolTip = "File operations"
        '
        'FileOpen
        '
        Me.FileOpen.Name = "FileOpen"
        Me.FileOpen.SmallImage = CType(resources.GetObject("FileOpen.SmallImage"), System.Drawing.Image)
        Me.FileOpen.SmallImageKey = "FileOpen"
        Me.FileOpen.Text = "Open selection file"
        '
        'FileSave
        '
        Me.FileSave.Name = "FileSave"
        Me.FileSave.SmallImage = CType(resources.GetObject("FileSave.SmallImage"), System.Drawing.Image)
        Me.FileSave.SmallImageKey = "FileSave"
        Me.FileSave.Text = "Save selection file"
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'LoadExcelSchema
        '
        Me.LoadExcelSchema.Name = "LoadExcelSchema"
        Me.LoadExcelSchema.SmallImage = CType(resources.GetObject("LoadExcelSchema.SmallImage"), System.Drawing.Image)
        Me.LoadExcelSchema.SmallImageKey = "Excel"
        Me.LoadExcelSchema.Text = "Load Excel schema file"
        '
        'StatementNumber
        '
        Me.StatementNumber.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.StatementNumber.Name = "StatementNumber"
        Me.StatementNumber.SmallImageKey = "Statement"
        Me.StatementNumber.ToolTip = "Select which statement to view"
        '
        'ComboBoxCalculationID
        '
        Me.ComboBoxCalculationID.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.ComboBoxCalculationID.Name = "ComboBoxCalculationID"
        Me.ComboBoxCalculationID.SmallImageKey = "Calculations"
        '
        'PB1
        '
        Me.PB1.Maximum = 25
        Me.PB1.Name = "PB1"
        Me.PB1.Step = 1
        '
        'LoadingTable
        '
        Me.LoadingTable.Name = "LoadingTable"
        Me.LoadingTable.Text = "LoadingTable"
        '
        'Expand
        '
        Me.Expand.Name = "Expand"
        Me.Expand.SmallImage = CType(resources.GetObject("Expand.SmallImage"), System.Drawing.Image)
        Me.Expand.SmallImageKey = "ExpandFalse"
        '
        'Filter
        '
        Me.Filter.Name = "Filter"
        Me.Filter.SmallImage = CType(resources.GetObject("Filter.SmallImage"), System.Drawing.Image)
        Me.Filter.SmallImageKey = "Filter"
        Me.Filter.ToolTip = "Filter out non account items"
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'ShowToolTips
        '
        Me.ShowToolTips.Name = "ShowToolTips"
        Me.ShowToolTips.SmallImage = CType(resources.GetObject("ShowToolTips.SmallImage"), System.Drawing.Image)
        Me.ShowToolTips.SmallImageKey = "ToolTip"
        Me.ShowToolTips.ToolTip = "Show popup information on items"
        '
        'ShowTabs
        '
        Me.ShowTabs.Name = "ShowTabs"
        Me.ShowTabs.Pressed = True
        Me.ShowTabs.SmallImage = CType(resources.GetObject("ShowTabs.SmallImage"), System.Drawing.Image)
        Me.ShowTabs.SmallImageKey = "Tabs"
        Me.ShowTabs.ToolTip = "Show detail tabs"
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.MinTextWidth = 30
        Me.RibbonLabel1.Name = "RibbonLabel1"
        Me.RibbonLabel1.Text = " "
        '
        'Cancel
        '
        Me.Cancel.Name = "Cancel"
        Me.Cancel.SmallImage = CType(resources.GetObject("Cancel.SmallImage"), System.Drawing.Image)
        Me.Cancel.SmallImageKey = "Cancel"
        Me.Cancel.Text = "Cancel"
        '
        'Save
        '
        Me.Save.Name = "Save"
        Me.Save.SmallImage = CType(resources.GetObject("Save.SmallImage"), System.Drawing.Image)
        Me.Save.SmallImageKey = "OK"
        Me.Save.Text = "Save"
        '
        'ImageListAccounts
        '
        Me.ImageListAccounts.ImageStream = CType(resources.GetObject("ImageListAccounts.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListAccounts.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListAccounts.Images.SetKeyName(0, "SelectedFalse")
        Me.ImageListAccounts.Images.SetKeyName(1, "SelectedTrue")
        Me.ImageListAccounts.Images.SetKeyName(2, "SelectError")
        Me.ImageListAccounts.Images.SetKeyName(3, "EyeClosed.png")
        Me.ImageListAccounts.Images.SetKeyName(4, "FileOpen")
        Me.ImageListAccounts.Images.SetKeyName(5, "search")
        Me.ImageListAccounts.Images.SetKeyName(6, "ExpandTrue")
        Me.ImageListAccounts.Images.SetKeyName(7, "ExpandFalse")
        Me.ImageListAccounts.Images.SetKeyName(8, "SearchBack")
        Me.ImageListAccounts.Images.SetKeyName(9, "SearchForward")
        Me.ImageListAccounts.Images.SetKeyName(10, "Cancel")
        Me.ImageListAccounts.Images.SetKeyName(11, "OK")
        Me.ImageListAccounts.Images.SetKeyName(12, "Statement")
        Me.ImageListAccounts.Images.SetKeyName(13, "Options")
        Me.ImageListAccounts.Images.SetKeyName(14, "Search")
        Me.ImageListAccounts.Images.SetKeyName(15, "FullPath")
        Me.ImageListAccounts.Images.SetKeyName(16, "Filter")
        Me.ImageListAccounts.Images.SetKeyName(17, "ToolTip")
        Me.ImageListAccounts.Images.SetKeyName(18, "Excel")
        Me.ImageListAccounts.Images.SetKeyName(19, "FileSave")
        Me.ImageListAccounts.Images.SetKeyName(20, "Calculations")
        Me.ImageListAccounts.Images.SetKeyName(21, "Tabs")
        Me.ImageListAccounts.Images.SetKeyName(22, "Info")
        '
        'C1SuperTooltip1
        '
        Me.C1SuperTooltip1.Active = False
        Me.C1SuperTooltip1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.C1SuperTooltip1.HitTestVisible = True
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Calculated", CType(resources.GetObject("C1SuperTooltip1.Images"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Posting", CType(resources.GetObject("C1SuperTooltip1.Images1"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Info", CType(resources.GetObject("C1SuperTooltip1.Images2"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Stock", CType(resources.GetObject("C1SuperTooltip1.Images3"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Warning", CType(resources.GetObject("C1SuperTooltip1.Images4"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Date", CType(resources.GetObject("C1SuperTooltip1.Images5"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Help", CType(resources.GetObject("C1SuperTooltip1.Images6"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Selected", CType(resources.GetObject("C1SuperTooltip1.Images7"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Calculations", CType(resources.GetObject("C1SuperTooltip1.Images8"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Path", CType(resources.GetObject("C1SuperTooltip1.Images9"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Search", CType(resources.GetObject("C1SuperTooltip1.Images10"), System.Drawing.Image)))
        Me.C1SuperTooltip1.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Info", CType(resources.GetObject("C1SuperTooltip1.Images11"), System.Drawing.Image)))
        Me.C1SuperTooltip1.InitialDelay = 1000
        Me.C1SuperTooltip1.IsBalloon = True
        Me.C1SuperTooltip1.MaximumWidth = 300
        '
        'TreeViewElements
        '
        Me.TreeViewElements.BackColor = System.Drawing.SystemColors.Window
        Me.TreeViewElements.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeViewElements.CheckBoxes = True
        Me.TreeViewElements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewElements.HideSelection = False
        Me.TreeViewElements.HotTracking = True
        Me.TreeViewElements.ImageIndex = 0
        Me.TreeViewElements.ImageList = Me.ImageListElementType
        Me.TreeViewElements.ItemHeight = 20
        Me.TreeViewElements.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewElements.Name = "TreeViewElements"
        TreeNode1.Name = "Node1"
        TreeNode1.Text = "Node1"
        TreeNode2.Name = "Node0"
        TreeNode2.Text = "Node0"
        Me.TreeViewElements.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode2})
        Me.TreeViewElements.SelectedImageIndex = 0
        Me.TreeViewElements.Size = New System.Drawing.Size(372, 518)
        Me.TreeViewElements.StateImageList = Me.ImageListAccounts
        Me.TreeViewElements.TabIndex = 9
        Me.C1SuperTooltip1.SetToolTip(Me.TreeViewElements, resources.GetString("TreeViewElements.ToolTip"))
        '
        'ImageListElementType
        '
        Me.ImageListElementType.ImageStream = CType(resources.GetObject("ImageListElementType.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListElementType.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListElementType.Images.SetKeyName(0, "Calculated")
        Me.ImageListElementType.Images.SetKeyName(1, "Date")
        Me.ImageListElementType.Images.SetKeyName(2, "Posting")
        Me.ImageListElementType.Images.SetKeyName(3, "Stock")
        Me.ImageListElementType.Images.SetKeyName(4, "StockLighter")
        Me.ImageListElementType.Images.SetKeyName(5, "Title")
        Me.ImageListElementType.Images.SetKeyName(6, "Unknown")
        Me.ImageListElementType.Images.SetKeyName(7, "Warning")
        Me.ImageListElementType.Images.SetKeyName(8, "Title")
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.CaptionVisible = True
        Me.C1DockingTabPage1.Controls.Add(Me.ElementsSelected)
        Me.C1DockingTabPage1.ImageIndex = 1
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(0, 25)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(393, 493)
        Me.C1DockingTabPage1.TabIndex = 0
        Me.C1DockingTabPage1.Text = "Selected"
        Me.C1SuperTooltip1.SetToolTip(Me.C1DockingTabPage1, resources.GetString("C1DockingTabPage1.ToolTip"))
        '
        'ElementsSelected
        '
        Me.ElementsSelected.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ElementsSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementsSelected.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ElementsSelected.FormattingEnabled = True
        Me.ElementsSelected.IntegralHeight = False
        Me.ElementsSelected.ItemHeight = 20
        Me.ElementsSelected.Location = New System.Drawing.Point(0, 20)
        Me.ElementsSelected.Name = "ElementsSelected"
        Me.ElementsSelected.Size = New System.Drawing.Size(393, 473)
        Me.ElementsSelected.TabIndex = 11
        '
        'C1DockingTabPage3
        '
        Me.C1DockingTabPage3.CaptionVisible = True
        Me.C1DockingTabPage3.Controls.Add(Me.TreeViewFullPath)
        Me.C1DockingTabPage3.ImageIndex = 15
        Me.C1DockingTabPage3.Location = New System.Drawing.Point(0, 25)
        Me.C1DockingTabPage3.Name = "C1DockingTabPage3"
        Me.C1DockingTabPage3.Size = New System.Drawing.Size(393, 493)
        Me.C1DockingTabPage3.TabIndex = 2
        Me.C1DockingTabPage3.Text = "Path"
        Me.C1SuperTooltip1.SetToolTip(Me.C1DockingTabPage3, resources.GetString("C1DockingTabPage3.ToolTip"))
        '
        'TreeViewFullPath
        '
        Me.TreeViewFullPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewFullPath.HotTracking = True
        Me.TreeViewFullPath.Location = New System.Drawing.Point(0, 20)
        Me.TreeViewFullPath.Name = "TreeViewFullPath"
        Me.TreeViewFullPath.Size = New System.Drawing.Size(393, 473)
        Me.TreeViewFullPath.TabIndex = 11
        '
        'C1DockingTabPage4
        '
        Me.C1DockingTabPage4.CaptionVisible = True
        Me.C1DockingTabPage4.Controls.Add(Me.Panel1)
        Me.C1DockingTabPage4.ImageIndex = 20
        Me.C1DockingTabPage4.Location = New System.Drawing.Point(0, 25)
        Me.C1DockingTabPage4.Name = "C1DockingTabPage4"
        Me.C1DockingTabPage4.Size = New System.Drawing.Size(393, 493)
        Me.C1DockingTabPage4.TabIndex = 3
        Me.C1DockingTabPage4.Text = "Calculations"
        Me.C1SuperTooltip1.SetToolTip(Me.C1DockingTabPage4, resources.GetString("C1DockingTabPage4.ToolTip"))
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.CalculationDisplay2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(393, 473)
        Me.Panel1.TabIndex = 1
        '
        'CalculationDisplay2
        '
        Me.CalculationDisplay2.BackColor = System.Drawing.SystemColors.Window
        Me.CalculationDisplay2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CalculationDisplay2.CalculationID = 0
        Me.CalculationDisplay2.HorizontalSpacing = 3
        Me.CalculationDisplay2.Location = New System.Drawing.Point(0, 0)
        Me.CalculationDisplay2.Name = "CalculationDisplay2"
        Me.CalculationDisplay2.Result = Nothing
        Me.CalculationDisplay2.Size = New System.Drawing.Size(220, 164)
        Me.CalculationDisplay2.TabIndex = 11
        Me.CalculationDisplay2.TabWidth = 10
        Me.CalculationDisplay2.Taxonomy = TaxonomyWorkbookClass1
        Me.CalculationDisplay2.VerticalSpacing = 3
        '
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.CaptionVisible = True
        Me.C1DockingTabPage2.Controls.Add(Me.SearchList)
        Me.C1DockingTabPage2.Controls.Add(Me.PanelSearch)
        Me.C1DockingTabPage2.ImageIndex = 5
        Me.C1DockingTabPage2.Location = New System.Drawing.Point(0, 25)
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Size = New System.Drawing.Size(393, 493)
        Me.C1DockingTabPage2.TabIndex = 1
        Me.C1DockingTabPage2.Text = "Search"
        Me.C1SuperTooltip1.SetToolTip(Me.C1DockingTabPage2, resources.GetString("C1DockingTabPage2.ToolTip"))
        '
        'SearchList
        '
        Me.SearchList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SearchList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchList.FormattingEnabled = True
        Me.SearchList.IntegralHeight = False
        Me.SearchList.Location = New System.Drawing.Point(0, 20)
        Me.SearchList.Name = "SearchList"
        Me.SearchList.Size = New System.Drawing.Size(393, 441)
        Me.SearchList.TabIndex = 10
        '
        'PanelSearch
        '
        Me.PanelSearch.Controls.Add(Me.SearchTerm)
        Me.PanelSearch.Controls.Add(Me.SearchForward)
        Me.PanelSearch.Controls.Add(Me.SearchBackward)
        Me.PanelSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelSearch.Location = New System.Drawing.Point(0, 461)
        Me.PanelSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelSearch.Name = "PanelSearch"
        Me.PanelSearch.Size = New System.Drawing.Size(393, 32)
        Me.PanelSearch.TabIndex = 11
        '
        'SearchTerm
        '
        Me.SearchTerm.AutoSize = False
        Me.SearchTerm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchTerm.Location = New System.Drawing.Point(32, 0)
        Me.SearchTerm.Name = "SearchTerm"
        Me.SearchTerm.NullText = "Enter search text here"
        Me.SearchTerm.Size = New System.Drawing.Size(329, 32)
        Me.SearchTerm.TabIndex = 2
        Me.SearchTerm.Tag = Nothing
        Me.SearchTerm.Value = ""
        Me.SearchTerm.VerticalAlign = C1.Win.C1Input.VerticalAlignEnum.Middle
        '
        'SearchForward
        '
        Me.SearchForward.Dock = System.Windows.Forms.DockStyle.Right
        Me.SearchForward.ImageKey = "SearchForward"
        Me.SearchForward.ImageList = Me.ImageListAccounts
        Me.SearchForward.Location = New System.Drawing.Point(361, 0)
        Me.SearchForward.Name = "SearchForward"
        Me.SearchForward.Size = New System.Drawing.Size(32, 32)
        Me.SearchForward.TabIndex = 1
        Me.SearchForward.UseVisualStyleBackColor = True
        '
        'SearchBackward
        '
        Me.SearchBackward.Dock = System.Windows.Forms.DockStyle.Left
        Me.SearchBackward.ImageKey = "SearchBack"
        Me.SearchBackward.ImageList = Me.ImageListAccounts
        Me.SearchBackward.Location = New System.Drawing.Point(0, 0)
        Me.SearchBackward.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchBackward.Name = "SearchBackward"
        Me.SearchBackward.Padding = New System.Windows.Forms.Padding(2)
        Me.SearchBackward.Size = New System.Drawing.Size(32, 32)
        Me.SearchBackward.TabIndex = 0
        Me.SearchBackward.UseVisualStyleBackColor = True
        '
        'C1DockingTabPage5
        '
        Me.C1DockingTabPage5.CaptionVisible = True
        Me.C1DockingTabPage5.Controls.Add(Me.Panel2)
        Me.C1DockingTabPage5.ImageIndex = 22
        Me.C1DockingTabPage5.Location = New System.Drawing.Point(0, 25)
        Me.C1DockingTabPage5.Name = "C1DockingTabPage5"
        Me.C1DockingTabPage5.Size = New System.Drawing.Size(393, 493)
        Me.C1DockingTabPage5.TabIndex = 4
        Me.C1DockingTabPage5.Text = "Detail"
        Me.C1SuperTooltip1.SetToolTip(Me.C1DockingTabPage5, resources.GetString("C1DockingTabPage5.ToolTip"))
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.Controls.Add(Me.Abstract)
        Me.Panel2.Controls.Add(Me.Documentation)
        Me.Panel2.Controls.Add(Me.deprecatedDateLabel)
        Me.Panel2.Controls.Add(Me.DeprecatedLabel)
        Me.Panel2.Controls.Add(Me.Label)
        Me.Panel2.Controls.Add(Me.PeriodType)
        Me.Panel2.Controls.Add(Me.Balance)
        Me.Panel2.Controls.Add(Me.SubstitutionGroup)
        Me.Panel2.Controls.Add(Me.Enumerations)
        Me.Panel2.Controls.Add(Me.Type)
        Me.Panel2.Controls.Add(Me.ElementName)
        Me.Panel2.Controls.Add(Me.Prefix)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(393, 473)
        Me.Panel2.TabIndex = 0
        '
        'Abstract
        '
        Me.Abstract.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Abstract.Enabled = False
        Me.Abstract.Location = New System.Drawing.Point(3, 311)
        Me.Abstract.Name = "Abstract"
        Me.Abstract.Size = New System.Drawing.Size(104, 22)
        Me.Abstract.TabIndex = 52
        Me.Abstract.Text = "Abstract"
        Me.Abstract.UseVisualStyleBackColor = True
        '
        'Documentation
        '
        Me.Documentation.AutoSize = False
        Me.Documentation.Location = New System.Drawing.Point(3, 420)
        Me.Documentation.Multiline = True
        Me.Documentation.Name = "Documentation"
        Me.Documentation.ReadOnly = True
        Me.Documentation.Size = New System.Drawing.Size(381, 64)
        Me.Documentation.TabIndex = 51
        Me.Documentation.Tag = Nothing
        '
        'deprecatedDateLabel
        '
        Me.deprecatedDateLabel.Location = New System.Drawing.Point(3, 552)
        Me.deprecatedDateLabel.Name = "deprecatedDateLabel"
        Me.deprecatedDateLabel.ReadOnly = True
        Me.deprecatedDateLabel.Size = New System.Drawing.Size(115, 18)
        Me.deprecatedDateLabel.TabIndex = 49
        Me.deprecatedDateLabel.Tag = Nothing
        '
        'DeprecatedLabel
        '
        Me.DeprecatedLabel.Location = New System.Drawing.Point(3, 508)
        Me.DeprecatedLabel.Name = "DeprecatedLabel"
        Me.DeprecatedLabel.ReadOnly = True
        Me.DeprecatedLabel.Size = New System.Drawing.Size(381, 18)
        Me.DeprecatedLabel.TabIndex = 48
        Me.DeprecatedLabel.Tag = Nothing
        '
        'Label
        '
        Me.Label.AutoSize = False
        Me.Label.Location = New System.Drawing.Point(3, 354)
        Me.Label.Multiline = True
        Me.Label.Name = "Label"
        Me.Label.ReadOnly = True
        Me.Label.Size = New System.Drawing.Size(381, 42)
        Me.Label.TabIndex = 47
        Me.Label.Tag = Nothing
        '
        'PeriodType
        '
        Me.PeriodType.Location = New System.Drawing.Point(3, 288)
        Me.PeriodType.Name = "PeriodType"
        Me.PeriodType.ReadOnly = True
        Me.PeriodType.Size = New System.Drawing.Size(177, 18)
        Me.PeriodType.TabIndex = 46
        Me.PeriodType.Tag = Nothing
        '
        'Balance
        '
        Me.Balance.Location = New System.Drawing.Point(3, 244)
        Me.Balance.Name = "Balance"
        Me.Balance.ReadOnly = True
        Me.Balance.Size = New System.Drawing.Size(177, 18)
        Me.Balance.TabIndex = 45
        Me.Balance.Tag = Nothing
        '
        'SubstitutionGroup
        '
        Me.SubstitutionGroup.Location = New System.Drawing.Point(3, 200)
        Me.SubstitutionGroup.Name = "SubstitutionGroup"
        Me.SubstitutionGroup.ReadOnly = True
        Me.SubstitutionGroup.Size = New System.Drawing.Size(177, 18)
        Me.SubstitutionGroup.TabIndex = 44
        Me.SubstitutionGroup.Tag = Nothing
        '
        'Enumerations
        '
        Me.Enumerations.Location = New System.Drawing.Point(3, 156)
        Me.Enumerations.Name = "Enumerations"
        Me.Enumerations.ReadOnly = True
        Me.Enumerations.Size = New System.Drawing.Size(177, 18)
        Me.Enumerations.TabIndex = 43
        Me.Enumerations.Tag = Nothing
        '
        'Type
        '
        Me.Type.Location = New System.Drawing.Point(3, 112)
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        Me.Type.Size = New System.Drawing.Size(177, 18)
        Me.Type.TabIndex = 42
        Me.Type.Tag = Nothing
        '
        'ElementName
        '
        Me.ElementName.Location = New System.Drawing.Point(3, 68)
        Me.ElementName.Name = "ElementName"
        Me.ElementName.ReadOnly = True
        Me.ElementName.Size = New System.Drawing.Size(381, 18)
        Me.ElementName.TabIndex = 41
        Me.ElementName.Tag = Nothing
        '
        'Prefix
        '
        Me.Prefix.Location = New System.Drawing.Point(3, 24)
        Me.Prefix.Name = "Prefix"
        Me.Prefix.ReadOnly = True
        Me.Prefix.Size = New System.Drawing.Size(177, 18)
        Me.Prefix.TabIndex = 40
        Me.Prefix.Tag = Nothing
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(3, 332)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(140, 20)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "Label"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(3, 398)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(140, 20)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "Documentation"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(3, 486)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(140, 20)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "DeprecatedLabel"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(3, 530)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(140, 20)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "DeprecatedDateLabel"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(140, 20)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "Name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 20)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Type"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 134)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 20)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Enumerations"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 178)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 20)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "SubstitutionGroup"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 222)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 20)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Balance"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 266)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 20)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "PeriodType"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 20)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Prefix"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'C1SplitContainerMain
        '
        Me.C1SplitContainerMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.C1SplitContainerMain.CollapsingCueColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.C1SplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1SplitContainerMain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C1SplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.C1SplitContainerMain.Name = "C1SplitContainerMain"
        Me.C1SplitContainerMain.Panels.Add(Me.C1SplitterPanelTabs)
        Me.C1SplitContainerMain.Panels.Add(Me.C1SplitterPanelElements)
        Me.C1SplitContainerMain.Size = New System.Drawing.Size(769, 518)
        Me.C1SplitContainerMain.TabIndex = 13
        '
        'C1SplitterPanelTabs
        '
        Me.C1SplitterPanelTabs.Controls.Add(Me.C1CommandDockTabs)
        Me.C1SplitterPanelTabs.Dock = CType(3, C1.Win.C1SplitContainer.PanelDockStyle)
        Me.C1SplitterPanelTabs.KeepRelativeSize = False
        Me.C1SplitterPanelTabs.Location = New System.Drawing.Point(376, 0)
        Me.C1SplitterPanelTabs.Name = "C1SplitterPanelTabs"
        Me.C1SplitterPanelTabs.Size = New System.Drawing.Size(393, 518)
        Me.C1SplitterPanelTabs.SizeRatio = 45.224R
        Me.C1SplitterPanelTabs.TabIndex = 1
        Me.C1SplitterPanelTabs.Width = 393
        '
        'C1CommandDockTabs
        '
        Me.C1CommandDockTabs.Controls.Add(Me.C1DockingTab1)
        Me.C1CommandDockTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1CommandDockTabs.DockingStyle = CType(3, C1.Win.C1Command.DockingStyle)
        Me.C1CommandDockTabs.Id = 1
        Me.C1CommandDockTabs.Location = New System.Drawing.Point(0, 0)
        Me.C1CommandDockTabs.Name = "C1CommandDockTabs"
        Me.C1CommandDockTabs.Size = New System.Drawing.Size(393, 518)
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.CanAutoHide = True
        Me.C1DockingTab1.CanMoveTabs = True
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage3)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage4)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage2)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage5)
        Me.C1DockingTab1.ImageList = Me.ImageListAccounts
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.ShowCaption = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(393, 518)
        Me.C1DockingTab1.TabIndex = 16
        Me.C1DockingTab1.TabLook = CType((C1.Win.C1Command.ButtonLookFlags.Image Or C1.Win.C1Command.ButtonLookFlags.Text), C1.Win.C1Command.ButtonLookFlags)
        Me.C1DockingTab1.TabSizeMode = CType(1, C1.Win.C1Command.TabSizeModeEnum)
        Me.C1DockingTab1.TabsSpacing = 0
        Me.C1DockingTab1.TabStyle = CType(1, C1.Win.C1Command.TabStyleEnum)
        Me.C1DockingTab1.VisualStyle = CType(0, C1.Win.C1Command.VisualStyle)
        Me.C1DockingTab1.VisualStyleBase = CType(13, C1.Win.C1Command.VisualStyle)
        '
        'C1SplitterPanelElements
        '
        Me.C1SplitterPanelElements.Controls.Add(Me.TreeViewElements)
        Me.C1SplitterPanelElements.Dock = CType(3, C1.Win.C1SplitContainer.PanelDockStyle)
        Me.C1SplitterPanelElements.Height = 518
        Me.C1SplitterPanelElements.KeepRelativeSize = False
        Me.C1SplitterPanelElements.Location = New System.Drawing.Point(0, 0)
        Me.C1SplitterPanelElements.Name = "C1SplitterPanelElements"
        Me.C1SplitterPanelElements.Size = New System.Drawing.Size(372, 518)
        Me.C1SplitterPanelElements.TabIndex = 0
        Me.C1SplitterPanelElements.Width = 372
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(769, 540)
        Me.Controls.Add(Me.C1SplitContainerMain)
        Me.Controls.Add(Me.C1StatusBar1)
        Me.Controls.Add(Me.TableName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Taxonomy Viewer"
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTabPage1.ResumeLayout(False)
        Me.C1DockingTabPage3.ResumeLayout(False)
        Me.C1DockingTabPage4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.C1DockingTabPage2.ResumeLayout(False)
        Me.PanelSearch.ResumeLayout(False)
        CType(Me.SearchTerm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchForward, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchBackward, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTabPage5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.Documentation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.deprecatedDateLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeprecatedLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PeriodType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Balance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubstitutionGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Enumerations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Type, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ElementName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Prefix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SplitContainerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainerMain.ResumeLayout(False)
        Me.C1SplitterPanelTabs.ResumeLayout(False)
        CType(Me.C1CommandDockTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1CommandDockTabs.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.C1SplitterPanelElements.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableName As System.Windows.Forms.Label
    Friend WithEvents C1StatusBar1 As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents TreeViewElements As System.Windows.Forms.TreeView
    Friend WithEvents Cancel As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents Save As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents C1SplitContainerMain As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents PB1 As C1.Win.C1Ribbon.RibbonProgressBar
    Friend WithEvents LoadingTable As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents StatementNumber As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents ImageListElementType As System.Windows.Forms.ImageList
    Friend WithEvents CalculationDisplay1 As CalculationDisplay
    Friend WithEvents ImageListAccounts As System.Windows.Forms.ImageList
    Friend WithEvents C1CommandDockTabs As C1.Win.C1Command.C1CommandDock
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ElementsSelected As System.Windows.Forms.ListBox
    Friend WithEvents C1DockingTabPage3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage4 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents SearchList As System.Windows.Forms.ListBox
    Friend WithEvents PanelSearch As System.Windows.Forms.Panel
    Friend WithEvents SearchTerm As C1.Win.C1Input.C1TextBox
    Friend WithEvents SearchForward As C1.Win.C1Input.C1Button
    Friend WithEvents SearchBackward As C1.Win.C1Input.C1Button
    Friend WithEvents TreeViewFullPath As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CalculationDisplay2 As CalculationDisplay
    Friend WithEvents Filter As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents RibbonLabel1 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents ShowToolTips As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents ShowTabs As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents Expand As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator1 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents FileMenu As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents FileOpen As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents FileSave As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator2 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents LoadExcelSchema As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents C1DockingTabPage5 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Documentation As C1.Win.C1Input.C1TextBox
    Friend WithEvents deprecatedDateLabel As C1.Win.C1Input.C1TextBox
    Friend WithEvents DeprecatedLabel As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label As C1.Win.C1Input.C1TextBox
    Friend WithEvents PeriodType As C1.Win.C1Input.C1TextBox
    Friend WithEvents Balance As C1.Win.C1Input.C1TextBox
    Friend WithEvents SubstitutionGroup As C1.Win.C1Input.C1TextBox
    Friend WithEvents Enumerations As C1.Win.C1Input.C1TextBox
    Friend WithEvents Type As C1.Win.C1Input.C1TextBox
    Friend WithEvents ElementName As C1.Win.C1Input.C1TextBox
    Friend WithEvents Prefix As C1.Win.C1Input.C1TextBox
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents C1SplitterPanelElements As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents C1SplitterPanelTabs As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents Abstract As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxCalculationID As C1.Win.C1Ribbon.RibbonComboBox
End Class
