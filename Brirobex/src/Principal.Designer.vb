Partial Class Principal
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principal))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabStrip1 = New DevComponents.DotNetBar.TabStrip()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar5 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem47 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem44 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem81 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem83 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar4 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem28 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem92 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem29 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem30 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem40 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem31 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem35 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem61 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem36 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem37 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem32 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem33 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem96 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem34 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel7 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar17 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem25 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem38 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem11 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem88 = New DevComponents.DotNetBar.ButtonItem()
        Me.BtnAuditarDocs = New DevComponents.DotNetBar.ButtonItem()
        Me.BtnFileToDoc = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel3 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar7 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem62 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar6 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem46 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem52 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem53 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem54 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem55 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem56 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem57 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem58 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem59 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem60 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem89 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel9 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RbGeneral = New DevComponents.DotNetBar.RibbonBar()
        Me.BtnImpairments = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel6 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar15 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem12 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem39 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem5 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel5 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar19 = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem7 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem9 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar18 = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem90 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem91 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar13 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem72 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem73 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar12 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem69 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem70 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem71 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar14 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem74 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem75 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem76 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem82 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem27 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem23 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem24 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem26 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem19 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem20 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem21 = New DevComponents.DotNetBar.ButtonItem()
        Me.BtnItemStock = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel8 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar16 = New DevComponents.DotNetBar.RibbonBar()
        Me.BtnTicket = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem85 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem86 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem87 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel4 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar20 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem13 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem43 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar8 = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem93 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem94 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem95 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem50 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem51 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem8 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem66 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem97 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar11 = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem78 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem79 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem80 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar9 = New DevComponents.DotNetBar.RibbonBar()
        Me.ButtonItem48 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem49 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar10 = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.ButtonItem67 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem68 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem84 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem98 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem64 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem65 = New DevComponents.DotNetBar.ButtonItem()
        Me.Office2007StartButton2 = New DevComponents.DotNetBar.Office2007StartButton()
        Me.SuperTabControl1 = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.ButtonX24 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX25 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX5 = New DevComponents.DotNetBar.ButtonX()
        Me.SuperTabItem2 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel6 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.ButtonX26 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX28 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX27 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX22 = New DevComponents.DotNetBar.ButtonX()
        Me.SuperTabItem5 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel3 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.ButtonX21 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX11 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX12 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX14 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX15 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX6 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX7 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX8 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX9 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX10 = New DevComponents.DotNetBar.ButtonX()
        Me.SuperTabItem3 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel5 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.ButtonX23 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX17 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX18 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX19 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX20 = New DevComponents.DotNetBar.ButtonX()
        Me.SuperTabItem1 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel4 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.ButtonX13 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX16 = New DevComponents.DotNetBar.ButtonX()
        Me.SuperTabItem4 = New DevComponents.DotNetBar.SuperTabItem()
        Me.ButtonItem41 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem42 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem45 = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.RibbonTabItem1 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabItem2 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabItemGroup1 = New DevComponents.DotNetBar.RibbonTabItemGroup()
        Me.RibbonTabItem3 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabItem4 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabItem5 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabItem6 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RtiAccounting = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabItem7 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabItem8 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.ButtonItem14 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem15 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem16 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem17 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem18 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem63 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem77 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem22 = New DevComponents.DotNetBar.ButtonItem()
        Me.bar1 = New DevComponents.DotNetBar.Bar()
        Me.ToolStripStatusLabel4 = New DevComponents.DotNetBar.LabelItem()
        Me.PBarRestart = New DevComponents.DotNetBar.ProgressBarItem()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.lblUser = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem4 = New DevComponents.DotNetBar.LabelItem()
        Me.lbluserLevel = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem6 = New DevComponents.DotNetBar.LabelItem()
        Me.stsBDados = New DevComponents.DotNetBar.LabelItem()
        Me.lblBuild = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.LblDeviceID = New DevComponents.DotNetBar.LabelItem()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.User_Level = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Clock = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.smsTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Actualiza = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Restart = New System.Windows.Forms.Timer(Me.components)
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.EncOnlineTimer = New System.Windows.Forms.Timer(Me.components)
        Me.BrirobexDataSet = New Brirobex.BrirobexDataset()
        Me.ON_USERSTableAdapter = New Brirobex.BrirobexDatasetTableAdapters.ON_USERSTableAdapter()
        Me.ON_USERSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.RibbonControl1.SuspendLayout()
        Me.RibbonPanel2.SuspendLayout()
        Me.RibbonPanel7.SuspendLayout()
        Me.RibbonPanel3.SuspendLayout()
        Me.RibbonPanel9.SuspendLayout()
        Me.RibbonPanel6.SuspendLayout()
        Me.RibbonPanel5.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.RibbonPanel8.SuspendLayout()
        Me.RibbonPanel4.SuspendLayout()
        CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperTabControl1.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        Me.SuperTabControlPanel6.SuspendLayout()
        Me.SuperTabControlPanel3.SuspendLayout()
        Me.SuperTabControlPanel5.SuspendLayout()
        Me.SuperTabControlPanel4.SuspendLayout()
        CType(Me.bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ON_USERSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabStrip1
        '
        Me.tabStrip1.AutoSelectAttachedControl = True
        Me.tabStrip1.CanReorderTabs = True
        Me.tabStrip1.CloseButtonOnTabsVisible = True
        Me.tabStrip1.CloseButtonVisible = False
        resources.ApplyResources(Me.tabStrip1, "tabStrip1")
        Me.tabStrip1.MdiForm = Me
        Me.tabStrip1.MdiTabbedDocuments = True
        Me.tabStrip1.Name = "tabStrip1"
        Me.tabStrip1.SelectedTab = Nothing
        Me.tabStrip1.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabStrip1.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007Dock
        Me.tabStrip1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Top
        Me.tabStrip1.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        '
        'RibbonControl1
        '
        Me.RibbonControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControl1.CaptionVisible = True
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel2)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel7)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel3)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel9)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel6)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel5)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel1)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel8)
        Me.RibbonControl1.Controls.Add(Me.RibbonPanel4)
        resources.ApplyResources(Me.RibbonControl1, "RibbonControl1")
        Me.RibbonControl1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Office2007StartButton2, Me.RibbonTabItem1, Me.RibbonTabItem2, Me.RibbonTabItem3, Me.RibbonTabItem4, Me.RibbonTabItem5, Me.RibbonTabItem6, Me.RtiAccounting, Me.RibbonTabItem7, Me.RibbonTabItem8, Me.ButtonItem14, Me.ButtonItem22})
        Me.RibbonControl1.KeyTipsFont = New System.Drawing.Font("Tahoma", 7.0!)
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonControl1.SystemText.MaximizeRibbonText = resources.GetString("RibbonControl1.SystemText.MaximizeRibbonText")
        Me.RibbonControl1.SystemText.MinimizeRibbonText = resources.GetString("RibbonControl1.SystemText.MinimizeRibbonText")
        Me.RibbonControl1.SystemText.QatAddItemText = resources.GetString("RibbonControl1.SystemText.QatAddItemText")
        Me.RibbonControl1.SystemText.QatCustomizeMenuLabel = resources.GetString("RibbonControl1.SystemText.QatCustomizeMenuLabel")
        Me.RibbonControl1.SystemText.QatCustomizeText = resources.GetString("RibbonControl1.SystemText.QatCustomizeText")
        Me.RibbonControl1.SystemText.QatDialogAddButton = resources.GetString("RibbonControl1.SystemText.QatDialogAddButton")
        Me.RibbonControl1.SystemText.QatDialogCancelButton = resources.GetString("RibbonControl1.SystemText.QatDialogCancelButton")
        Me.RibbonControl1.SystemText.QatDialogCaption = resources.GetString("RibbonControl1.SystemText.QatDialogCaption")
        Me.RibbonControl1.SystemText.QatDialogCategoriesLabel = resources.GetString("RibbonControl1.SystemText.QatDialogCategoriesLabel")
        Me.RibbonControl1.SystemText.QatDialogOkButton = resources.GetString("RibbonControl1.SystemText.QatDialogOkButton")
        Me.RibbonControl1.SystemText.QatDialogPlacementCheckbox = resources.GetString("RibbonControl1.SystemText.QatDialogPlacementCheckbox")
        Me.RibbonControl1.SystemText.QatDialogRemoveButton = resources.GetString("RibbonControl1.SystemText.QatDialogRemoveButton")
        Me.RibbonControl1.SystemText.QatPlaceAboveRibbonText = resources.GetString("RibbonControl1.SystemText.QatPlaceAboveRibbonText")
        Me.RibbonControl1.SystemText.QatPlaceBelowRibbonText = resources.GetString("RibbonControl1.SystemText.QatPlaceBelowRibbonText")
        Me.RibbonControl1.SystemText.QatRemoveItemText = resources.GetString("RibbonControl1.SystemText.QatRemoveItemText")
        Me.RibbonControl1.TabGroupHeight = 14
        Me.RibbonControl1.TabGroups.AddRange(New DevComponents.DotNetBar.RibbonTabItemGroup() {Me.RibbonTabItemGroup1})
        Me.RibbonControl1.TabGroupsVisible = True
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel2.Controls.Add(Me.RibbonBar5)
        Me.RibbonPanel2.Controls.Add(Me.RibbonBar4)
        resources.ApplyResources(Me.RibbonPanel2, "RibbonPanel2")
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar5
        '
        Me.RibbonBar5.AutoOverflowEnabled = True
        Me.RibbonBar5.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar5, "RibbonBar5")
        Me.RibbonBar5.DragDropSupport = True
        Me.RibbonBar5.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem47, Me.ButtonItem44, Me.ButtonItem6, Me.ButtonItem83})
        Me.RibbonBar5.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar5.Name = "RibbonBar5"
        Me.RibbonBar5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem47
        '
        Me.ButtonItem47.Image = My.Resources.Resources.kghostview1
        Me.ButtonItem47.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem47.Name = "ButtonItem47"
        resources.ApplyResources(Me.ButtonItem47, "ButtonItem47")
        Me.ButtonItem47.SubItemsExpandWidth = 14
        '
        'ButtonItem44
        '
        Me.ButtonItem44.Image = My.Resources.Resources.PgClientes1
        Me.ButtonItem44.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem44.Name = "ButtonItem44"
        resources.ApplyResources(Me.ButtonItem44, "ButtonItem44")
        Me.ButtonItem44.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem81})
        Me.ButtonItem44.SubItemsExpandWidth = 14
        '
        'ButtonItem81
        '
        Me.ButtonItem81.Name = "ButtonItem81"
        resources.ApplyResources(Me.ButtonItem81, "ButtonItem81")
        '
        'ButtonItem6
        '
        Me.ButtonItem6.Image = My.Resources.Resources.ComVend
        Me.ButtonItem6.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem6.Name = "ButtonItem6"
        resources.ApplyResources(Me.ButtonItem6, "ButtonItem6")
        Me.ButtonItem6.SubItemsExpandWidth = 14
        '
        'ButtonItem83
        '
        Me.ButtonItem83.Image = My.Resources.Resources.wp
        Me.ButtonItem83.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem83.Name = "ButtonItem83"
        resources.ApplyResources(Me.ButtonItem83, "ButtonItem83")
        Me.ButtonItem83.SubItemsExpandWidth = 14
        Me.ButtonItem83.Visible = False
        '
        'RibbonBar4
        '
        Me.RibbonBar4.AutoOverflowEnabled = True
        Me.RibbonBar4.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar4, "RibbonBar4")
        Me.RibbonBar4.DragDropSupport = True
        Me.RibbonBar4.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem28, Me.ButtonItem92, Me.ButtonItem29, Me.ButtonItem30, Me.ButtonItem31, Me.ButtonItem32, Me.ButtonItem33, Me.ButtonItem34})
        Me.RibbonBar4.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar4.Name = "RibbonBar4"
        Me.RibbonBar4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem28
        '
        Me.ButtonItem28.Image = My.Resources.Resources.Dc1
        Me.ButtonItem28.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem28.Name = "ButtonItem28"
        resources.ApplyResources(Me.ButtonItem28, "ButtonItem28")
        Me.ButtonItem28.Stretch = True
        Me.ButtonItem28.SubItemsExpandWidth = 14
        '
        'ButtonItem92
        '
        Me.ButtonItem92.Image = My.Resources.Resources.Dc7
        Me.ButtonItem92.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem92.Name = "ButtonItem92"
        resources.ApplyResources(Me.ButtonItem92, "ButtonItem92")
        Me.ButtonItem92.Stretch = True
        Me.ButtonItem92.SubItemsExpandWidth = 14
        Me.ButtonItem92.Visible = False
        '
        'ButtonItem29
        '
        Me.ButtonItem29.Image = My.Resources.Resources.Dc2
        Me.ButtonItem29.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem29.Name = "ButtonItem29"
        resources.ApplyResources(Me.ButtonItem29, "ButtonItem29")
        Me.ButtonItem29.Stretch = True
        Me.ButtonItem29.SubItemsExpandWidth = 14
        '
        'ButtonItem30
        '
        Me.ButtonItem30.Image = My.Resources.Resources.Dc3
        Me.ButtonItem30.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem30.Name = "ButtonItem30"
        resources.ApplyResources(Me.ButtonItem30, "ButtonItem30")
        Me.ButtonItem30.Stretch = True
        Me.ButtonItem30.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem40})
        Me.ButtonItem30.SubItemsExpandWidth = 14
        '
        'ButtonItem40
        '
        Me.ButtonItem40.Name = "ButtonItem40"
        resources.ApplyResources(Me.ButtonItem40, "ButtonItem40")
        '
        'ButtonItem31
        '
        Me.ButtonItem31.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem31.Image = My.Resources.Resources.Dc4
        Me.ButtonItem31.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem31.Name = "ButtonItem31"
        resources.ApplyResources(Me.ButtonItem31, "ButtonItem31")
        Me.ButtonItem31.ShowSubItems = False
        Me.ButtonItem31.Stretch = True
        Me.ButtonItem31.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem35, Me.ButtonItem61, Me.ButtonItem36, Me.ButtonItem37})
        Me.ButtonItem31.SubItemsExpandWidth = 14
        '
        'ButtonItem35
        '
        Me.ButtonItem35.Name = "ButtonItem35"
        resources.ApplyResources(Me.ButtonItem35, "ButtonItem35")
        Me.ButtonItem35.Visible = False
        '
        'ButtonItem61
        '
        Me.ButtonItem61.Name = "ButtonItem61"
        resources.ApplyResources(Me.ButtonItem61, "ButtonItem61")
        Me.ButtonItem61.Visible = False
        '
        'ButtonItem36
        '
        Me.ButtonItem36.Name = "ButtonItem36"
        resources.ApplyResources(Me.ButtonItem36, "ButtonItem36")
        Me.ButtonItem36.Visible = False
        '
        'ButtonItem37
        '
        Me.ButtonItem37.Name = "ButtonItem37"
        resources.ApplyResources(Me.ButtonItem37, "ButtonItem37")
        Me.ButtonItem37.Visible = False
        '
        'ButtonItem32
        '
        Me.ButtonItem32.Image = My.Resources.Resources.Dc5
        Me.ButtonItem32.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem32.Name = "ButtonItem32"
        resources.ApplyResources(Me.ButtonItem32, "ButtonItem32")
        Me.ButtonItem32.Stretch = True
        Me.ButtonItem32.SubItemsExpandWidth = 14
        '
        'ButtonItem33
        '
        Me.ButtonItem33.Image = My.Resources.Resources.Dc6
        Me.ButtonItem33.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem33.Name = "ButtonItem33"
        resources.ApplyResources(Me.ButtonItem33, "ButtonItem33")
        Me.ButtonItem33.Stretch = True
        Me.ButtonItem33.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem96})
        Me.ButtonItem33.SubItemsExpandWidth = 14
        '
        'ButtonItem96
        '
        Me.ButtonItem96.Name = "ButtonItem96"
        resources.ApplyResources(Me.ButtonItem96, "ButtonItem96")
        '
        'ButtonItem34
        '
        Me.ButtonItem34.Image = My.Resources.Resources.Dc7
        Me.ButtonItem34.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem34.Name = "ButtonItem34"
        resources.ApplyResources(Me.ButtonItem34, "ButtonItem34")
        Me.ButtonItem34.Stretch = True
        Me.ButtonItem34.SubItemsExpandWidth = 14
        Me.ButtonItem34.Visible = False
        '
        'RibbonPanel7
        '
        Me.RibbonPanel7.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel7.Controls.Add(Me.RibbonBar17)
        resources.ApplyResources(Me.RibbonPanel7, "RibbonPanel7")
        Me.RibbonPanel7.Name = "RibbonPanel7"
        Me.RibbonPanel7.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel7.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel7.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar17
        '
        Me.RibbonBar17.AutoOverflowEnabled = True
        Me.RibbonBar17.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar17.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar17, "RibbonBar17")
        Me.RibbonBar17.DragDropSupport = True
        Me.RibbonBar17.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem25, Me.ButtonItem38, Me.ButtonItem11, Me.ButtonItem88, Me.BtnAuditarDocs, Me.BtnFileToDoc})
        Me.RibbonBar17.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar17.Name = "RibbonBar17"
        Me.RibbonBar17.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar17.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar17.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem25
        '
        Me.ButtonItem25.Image = My.Resources.Resources.inbox2
        Me.ButtonItem25.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem25.Name = "ButtonItem25"
        resources.ApplyResources(Me.ButtonItem25, "ButtonItem25")
        Me.ButtonItem25.Stretch = True
        Me.ButtonItem25.SubItemsExpandWidth = 14
        '
        'ButtonItem38
        '
        Me.ButtonItem38.Image = My.Resources.Resources.saft
        Me.ButtonItem38.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem38.Name = "ButtonItem38"
        resources.ApplyResources(Me.ButtonItem38, "ButtonItem38")
        Me.ButtonItem38.Stretch = True
        Me.ButtonItem38.SubItemsExpandWidth = 14
        '
        'ButtonItem11
        '
        Me.ButtonItem11.Image = My.Resources.Resources.mime_track
        Me.ButtonItem11.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem11.Name = "ButtonItem11"
        resources.ApplyResources(Me.ButtonItem11, "ButtonItem11")
        Me.ButtonItem11.Stretch = True
        Me.ButtonItem11.SubItemsExpandWidth = 14
        '
        'ButtonItem88
        '
        Me.ButtonItem88.Image = My.Resources.Resources.kpackage
        Me.ButtonItem88.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem88.Name = "ButtonItem88"
        resources.ApplyResources(Me.ButtonItem88, "ButtonItem88")
        Me.ButtonItem88.Stretch = True
        Me.ButtonItem88.SubItemsExpandWidth = 14
        '
        'BtnAuditarDocs
        '
        Me.BtnAuditarDocs.Image = My.Resources.Resources.kghostview1
        Me.BtnAuditarDocs.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.BtnAuditarDocs.Name = "BtnAuditarDocs"
        resources.ApplyResources(Me.BtnAuditarDocs, "BtnAuditarDocs")
        Me.BtnAuditarDocs.Stretch = True
        Me.BtnAuditarDocs.SubItemsExpandWidth = 14
        '
        'BtnFileToDoc
        '
        Me.BtnFileToDoc.Image = My.Resources.Resources.barcode_reader
        Me.BtnFileToDoc.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.BtnFileToDoc.Name = "BtnFileToDoc"
        resources.ApplyResources(Me.BtnFileToDoc, "BtnFileToDoc")
        Me.BtnFileToDoc.Stretch = True
        Me.BtnFileToDoc.SubItemsExpandWidth = 14
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel3.Controls.Add(Me.RibbonBar7)
        Me.RibbonPanel3.Controls.Add(Me.RibbonBar6)
        resources.ApplyResources(Me.RibbonPanel3, "RibbonPanel3")
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar7
        '
        Me.RibbonBar7.AutoOverflowEnabled = True
        Me.RibbonBar7.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar7, "RibbonBar7")
        Me.RibbonBar7.DragDropSupport = True
        Me.RibbonBar7.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem62})
        Me.RibbonBar7.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar7.Name = "RibbonBar7"
        Me.RibbonBar7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem62
        '
        Me.ButtonItem62.Image = My.Resources.Resources.PgForn
        Me.ButtonItem62.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem62.Name = "ButtonItem62"
        resources.ApplyResources(Me.ButtonItem62, "ButtonItem62")
        Me.ButtonItem62.SubItemsExpandWidth = 14
        '
        'RibbonBar6
        '
        Me.RibbonBar6.AutoOverflowEnabled = True
        Me.RibbonBar6.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar6.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar6, "RibbonBar6")
        Me.RibbonBar6.DragDropSupport = True
        Me.RibbonBar6.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem46, Me.ButtonItem52, Me.ButtonItem53, Me.ButtonItem58, Me.ButtonItem59, Me.ButtonItem60, Me.ButtonItem89})
        Me.RibbonBar6.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar6.Name = "RibbonBar6"
        Me.RibbonBar6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar6.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem46
        '
        Me.ButtonItem46.Image = My.Resources.Resources.Dc2
        Me.ButtonItem46.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem46.Name = "ButtonItem46"
        resources.ApplyResources(Me.ButtonItem46, "ButtonItem46")
        Me.ButtonItem46.SubItemsExpandWidth = 14
        '
        'ButtonItem52
        '
        Me.ButtonItem52.Image = My.Resources.Resources.Dc3
        Me.ButtonItem52.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem52.Name = "ButtonItem52"
        resources.ApplyResources(Me.ButtonItem52, "ButtonItem52")
        Me.ButtonItem52.SubItemsExpandWidth = 14
        '
        'ButtonItem53
        '
        Me.ButtonItem53.Image = My.Resources.Resources.Dc4
        Me.ButtonItem53.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem53.Name = "ButtonItem53"
        resources.ApplyResources(Me.ButtonItem53, "ButtonItem53")
        Me.ButtonItem53.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem54, Me.ButtonItem55, Me.ButtonItem56, Me.ButtonItem57, Me.ButtonItem10})
        Me.ButtonItem53.SubItemsExpandWidth = 14
        '
        'ButtonItem54
        '
        Me.ButtonItem54.Name = "ButtonItem54"
        resources.ApplyResources(Me.ButtonItem54, "ButtonItem54")
        '
        'ButtonItem55
        '
        Me.ButtonItem55.Name = "ButtonItem55"
        resources.ApplyResources(Me.ButtonItem55, "ButtonItem55")
        Me.ButtonItem55.Visible = False
        '
        'ButtonItem56
        '
        Me.ButtonItem56.Name = "ButtonItem56"
        resources.ApplyResources(Me.ButtonItem56, "ButtonItem56")
        '
        'ButtonItem57
        '
        Me.ButtonItem57.Name = "ButtonItem57"
        resources.ApplyResources(Me.ButtonItem57, "ButtonItem57")
        Me.ButtonItem57.Visible = False
        '
        'ButtonItem10
        '
        Me.ButtonItem10.Name = "ButtonItem10"
        resources.ApplyResources(Me.ButtonItem10, "ButtonItem10")
        '
        'ButtonItem58
        '
        Me.ButtonItem58.Image = My.Resources.Resources.Dc5
        Me.ButtonItem58.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem58.Name = "ButtonItem58"
        resources.ApplyResources(Me.ButtonItem58, "ButtonItem58")
        Me.ButtonItem58.SubItemsExpandWidth = 14
        Me.ButtonItem58.Visible = False
        '
        'ButtonItem59
        '
        Me.ButtonItem59.Image = My.Resources.Resources.Dc6
        Me.ButtonItem59.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem59.Name = "ButtonItem59"
        resources.ApplyResources(Me.ButtonItem59, "ButtonItem59")
        Me.ButtonItem59.SubItemsExpandWidth = 14
        '
        'ButtonItem60
        '
        Me.ButtonItem60.Image = My.Resources.Resources.Dc7
        Me.ButtonItem60.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem60.Name = "ButtonItem60"
        resources.ApplyResources(Me.ButtonItem60, "ButtonItem60")
        Me.ButtonItem60.SubItemsExpandWidth = 14
        Me.ButtonItem60.Visible = False
        '
        'ButtonItem89
        '
        Me.ButtonItem89.Image = My.Resources.Resources.Dc7
        Me.ButtonItem89.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem89.Name = "ButtonItem89"
        resources.ApplyResources(Me.ButtonItem89, "ButtonItem89")
        Me.ButtonItem89.SubItemsExpandWidth = 14
        Me.ButtonItem89.Visible = False
        '
        'RibbonPanel9
        '
        Me.RibbonPanel9.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel9.Controls.Add(Me.RbGeneral)
        resources.ApplyResources(Me.RibbonPanel9, "RibbonPanel9")
        Me.RibbonPanel9.Name = "RibbonPanel9"
        Me.RibbonPanel9.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel9.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel9.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RbGeneral
        '
        Me.RbGeneral.AutoOverflowEnabled = True
        Me.RbGeneral.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RbGeneral.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RbGeneral.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RbGeneral, "RbGeneral")
        Me.RbGeneral.DragDropSupport = True
        Me.RbGeneral.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Center
        Me.RbGeneral.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.BtnImpairments})
        Me.RbGeneral.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RbGeneral.Name = "RbGeneral"
        Me.RbGeneral.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RbGeneral.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RbGeneral.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'BtnImpairments
        '
        Me.BtnImpairments.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.BtnImpairments.Image = My.Resources.Resources.kmenuedit1
        Me.BtnImpairments.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.BtnImpairments.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Center
        Me.BtnImpairments.Name = "BtnImpairments"
        Me.BtnImpairments.Stretch = True
        Me.BtnImpairments.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.BtnImpairments, "BtnImpairments")
        '
        'RibbonPanel6
        '
        Me.RibbonPanel6.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel6.Controls.Add(Me.RibbonBar15)
        resources.ApplyResources(Me.RibbonPanel6, "RibbonPanel6")
        Me.RibbonPanel6.Name = "RibbonPanel6"
        Me.RibbonPanel6.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel6.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel6.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar15
        '
        Me.RibbonBar15.AutoOverflowEnabled = True
        Me.RibbonBar15.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar15.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar15, "RibbonBar15")
        Me.RibbonBar15.DragDropSupport = True
        Me.RibbonBar15.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem12, Me.ButtonItem39, Me.ButtonItem5})
        Me.RibbonBar15.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar15.Name = "RibbonBar15"
        Me.RibbonBar15.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar15.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar15.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem12
        '
        Me.ButtonItem12.Image = My.Resources.Resources.calendario1
        Me.ButtonItem12.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem12.Name = "ButtonItem12"
        resources.ApplyResources(Me.ButtonItem12, "ButtonItem12")
        Me.ButtonItem12.Stretch = True
        Me.ButtonItem12.SubItemsExpandWidth = 14
        '
        'ButtonItem39
        '
        Me.ButtonItem39.Image = My.Resources.Resources.barcode_reader
        Me.ButtonItem39.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem39.Name = "ButtonItem39"
        Me.ButtonItem39.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem39, "ButtonItem39")
        '
        'ButtonItem5
        '
        Me.ButtonItem5.Image = My.Resources.Resources.edit1
        Me.ButtonItem5.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem5, "ButtonItem5")
        '
        'RibbonPanel5
        '
        Me.RibbonPanel5.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel5.Controls.Add(Me.RibbonBar19)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBar18)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBar13)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBar12)
        Me.RibbonPanel5.Controls.Add(Me.RibbonBar14)
        resources.ApplyResources(Me.RibbonPanel5, "RibbonPanel5")
        Me.RibbonPanel5.Name = "RibbonPanel5"
        Me.RibbonPanel5.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel5.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel5.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar19
        '
        Me.RibbonBar19.AutoOverflowEnabled = True
        Me.RibbonBar19.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar19.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar19, "RibbonBar19")
        Me.RibbonBar19.DragDropSupport = True
        Me.RibbonBar19.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer5})
        Me.RibbonBar19.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar19.Name = "RibbonBar19"
        Me.RibbonBar19.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar19.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar19.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer5
        '
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem7, Me.ButtonItem9})
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'ButtonItem7
        '
        Me.ButtonItem7.Name = "ButtonItem7"
        resources.ApplyResources(Me.ButtonItem7, "ButtonItem7")
        '
        'ButtonItem9
        '
        Me.ButtonItem9.Name = "ButtonItem9"
        resources.ApplyResources(Me.ButtonItem9, "ButtonItem9")
        '
        'RibbonBar18
        '
        Me.RibbonBar18.AutoOverflowEnabled = True
        Me.RibbonBar18.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar18.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar18, "RibbonBar18")
        Me.RibbonBar18.DragDropSupport = True
        Me.RibbonBar18.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3})
        Me.RibbonBar18.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar18.Name = "RibbonBar18"
        Me.RibbonBar18.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar18.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar18.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer3
        '
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem90, Me.ButtonItem91})
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'ButtonItem90
        '
        Me.ButtonItem90.Name = "ButtonItem90"
        resources.ApplyResources(Me.ButtonItem90, "ButtonItem90")
        '
        'ButtonItem91
        '
        Me.ButtonItem91.Name = "ButtonItem91"
        resources.ApplyResources(Me.ButtonItem91, "ButtonItem91")
        '
        'RibbonBar13
        '
        Me.RibbonBar13.AutoOverflowEnabled = True
        Me.RibbonBar13.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar13.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar13, "RibbonBar13")
        Me.RibbonBar13.DragDropSupport = True
        Me.RibbonBar13.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem72, Me.ButtonItem73})
        Me.RibbonBar13.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar13.Name = "RibbonBar13"
        Me.RibbonBar13.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar13.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar13.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem72
        '
        Me.ButtonItem72.Image = My.Resources.Resources.file_broken
        Me.ButtonItem72.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem72.Name = "ButtonItem72"
        resources.ApplyResources(Me.ButtonItem72, "ButtonItem72")
        Me.ButtonItem72.Stretch = True
        Me.ButtonItem72.SubItemsExpandWidth = 14
        '
        'ButtonItem73
        '
        Me.ButtonItem73.Image = My.Resources.Resources.file_broken
        Me.ButtonItem73.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem73.Name = "ButtonItem73"
        resources.ApplyResources(Me.ButtonItem73, "ButtonItem73")
        Me.ButtonItem73.Stretch = True
        Me.ButtonItem73.SubItemsExpandWidth = 14
        '
        'RibbonBar12
        '
        Me.RibbonBar12.AutoOverflowEnabled = True
        Me.RibbonBar12.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar12.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar12, "RibbonBar12")
        Me.RibbonBar12.DragDropSupport = True
        Me.RibbonBar12.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem69, Me.ButtonItem70, Me.ButtonItem71})
        Me.RibbonBar12.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar12.Name = "RibbonBar12"
        Me.RibbonBar12.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar12.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar12.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem69
        '
        Me.ButtonItem69.Image = My.Resources.Resources.file_broken
        Me.ButtonItem69.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem69.Name = "ButtonItem69"
        resources.ApplyResources(Me.ButtonItem69, "ButtonItem69")
        Me.ButtonItem69.Stretch = True
        Me.ButtonItem69.SubItemsExpandWidth = 14
        '
        'ButtonItem70
        '
        Me.ButtonItem70.Image = My.Resources.Resources.file_broken
        Me.ButtonItem70.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem70.Name = "ButtonItem70"
        resources.ApplyResources(Me.ButtonItem70, "ButtonItem70")
        Me.ButtonItem70.Stretch = True
        Me.ButtonItem70.SubItemsExpandWidth = 14
        '
        'ButtonItem71
        '
        Me.ButtonItem71.Image = My.Resources.Resources.file_broken
        Me.ButtonItem71.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem71.Name = "ButtonItem71"
        resources.ApplyResources(Me.ButtonItem71, "ButtonItem71")
        Me.ButtonItem71.Stretch = True
        Me.ButtonItem71.SubItemsExpandWidth = 14
        '
        'RibbonBar14
        '
        Me.RibbonBar14.AutoOverflowEnabled = True
        Me.RibbonBar14.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar14.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar14, "RibbonBar14")
        Me.RibbonBar14.DragDropSupport = True
        Me.RibbonBar14.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem74, Me.ButtonItem75, Me.ButtonItem76, Me.ButtonItem82})
        Me.RibbonBar14.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar14.Name = "RibbonBar14"
        Me.RibbonBar14.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar14.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar14.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem74
        '
        Me.ButtonItem74.Image = My.Resources.Resources.file_broken
        Me.ButtonItem74.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem74.Name = "ButtonItem74"
        resources.ApplyResources(Me.ButtonItem74, "ButtonItem74")
        Me.ButtonItem74.Stretch = True
        Me.ButtonItem74.SubItemsExpandWidth = 14
        '
        'ButtonItem75
        '
        Me.ButtonItem75.Image = My.Resources.Resources.file_broken
        Me.ButtonItem75.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem75.Name = "ButtonItem75"
        resources.ApplyResources(Me.ButtonItem75, "ButtonItem75")
        Me.ButtonItem75.Stretch = True
        Me.ButtonItem75.SubItemsExpandWidth = 14
        '
        'ButtonItem76
        '
        Me.ButtonItem76.Image = My.Resources.Resources.file_broken
        Me.ButtonItem76.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem76.Name = "ButtonItem76"
        resources.ApplyResources(Me.ButtonItem76, "ButtonItem76")
        Me.ButtonItem76.Stretch = True
        Me.ButtonItem76.SubItemsExpandWidth = 14
        '
        'ButtonItem82
        '
        Me.ButtonItem82.Image = My.Resources.Resources.file_broken
        Me.ButtonItem82.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem82.Name = "ButtonItem82"
        resources.ApplyResources(Me.ButtonItem82, "ButtonItem82")
        Me.ButtonItem82.Stretch = True
        Me.ButtonItem82.SubItemsExpandWidth = 14
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel1.Controls.Add(Me.RibbonBar3)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBar2)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBar1)
        resources.ApplyResources(Me.RibbonPanel1, "RibbonPanel1")
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = True
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar3, "RibbonBar3")
        Me.RibbonBar3.DragDropSupport = True
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem27})
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem27
        '
        Me.ButtonItem27.Image = My.Resources.Resources.tester
        Me.ButtonItem27.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem27.Name = "ButtonItem27"
        Me.ButtonItem27.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem27, "ButtonItem27")
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = True
        Me.RibbonBar2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar2, "RibbonBar2")
        Me.RibbonBar2.DragDropSupport = True
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem23, Me.ButtonItem24, Me.ButtonItem26})
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem23
        '
        Me.ButtonItem23.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem23.Image = My.Resources.Resources.Clientes11
        Me.ButtonItem23.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem23.Name = "ButtonItem23"
        Me.ButtonItem23.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem23, "ButtonItem23")
        '
        'ButtonItem24
        '
        Me.ButtonItem24.Image = My.Resources.Resources.user_group_icon
        Me.ButtonItem24.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem24.Name = "ButtonItem24"
        Me.ButtonItem24.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem24, "ButtonItem24")
        '
        'ButtonItem26
        '
        Me.ButtonItem26.Image = My.Resources.Resources.personal_loan_icon1
        Me.ButtonItem26.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem26.Name = "ButtonItem26"
        Me.ButtonItem26.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem26, "ButtonItem26")
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar1, "RibbonBar1")
        Me.RibbonBar1.DragDropSupport = True
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem19, Me.ButtonItem20, Me.ButtonItem21, Me.BtnItemStock})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem19
        '
        Me.ButtonItem19.Image = My.Resources.Resources.benchmarking_icon
        Me.ButtonItem19.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem19.Name = "ButtonItem19"
        Me.ButtonItem19.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem19, "ButtonItem19")
        '
        'ButtonItem20
        '
        Me.ButtonItem20.Image = My.Resources.Resources.objects_icon
        Me.ButtonItem20.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem20.Name = "ButtonItem20"
        Me.ButtonItem20.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem20, "ButtonItem20")
        '
        'ButtonItem21
        '
        Me.ButtonItem21.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem21.Image = My.Resources.Resources.Coin_icon
        Me.ButtonItem21.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem21.Name = "ButtonItem21"
        Me.ButtonItem21.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem21, "ButtonItem21")
        '
        'BtnItemStock
        '
        Me.BtnItemStock.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.BtnItemStock.Image = My.Resources.Resources.barcode_reader
        Me.BtnItemStock.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.BtnItemStock.Name = "BtnItemStock"
        Me.BtnItemStock.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.BtnItemStock, "BtnItemStock")
        '
        'RibbonPanel8
        '
        Me.RibbonPanel8.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel8.Controls.Add(Me.RibbonBar16)
        resources.ApplyResources(Me.RibbonPanel8, "RibbonPanel8")
        Me.RibbonPanel8.Name = "RibbonPanel8"
        Me.RibbonPanel8.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel8.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel8.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar16
        '
        Me.RibbonBar16.AutoOverflowEnabled = True
        Me.RibbonBar16.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar16.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar16, "RibbonBar16")
        Me.RibbonBar16.DragDropSupport = True
        Me.RibbonBar16.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.BtnTicket, Me.ButtonItem85, Me.ButtonItem86, Me.ButtonItem87})
        Me.RibbonBar16.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar16.Name = "RibbonBar16"
        Me.RibbonBar16.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar16.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar16.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'BtnTicket
        '
        Me.BtnTicket.Image = My.Resources.Resources.jabber_protocol
        Me.BtnTicket.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.BtnTicket.Name = "BtnTicket"
        resources.ApplyResources(Me.BtnTicket, "BtnTicket")
        Me.BtnTicket.Stretch = True
        Me.BtnTicket.SubItemsExpandWidth = 14
        '
        'ButtonItem85
        '
        Me.ButtonItem85.Image = My.Resources.Resources.Help_icon
        Me.ButtonItem85.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem85.Name = "ButtonItem85"
        resources.ApplyResources(Me.ButtonItem85, "ButtonItem85")
        Me.ButtonItem85.Stretch = True
        Me.ButtonItem85.SubItemsExpandWidth = 14
        '
        'ButtonItem86
        '
        Me.ButtonItem86.Image = My.Resources.Resources.file_broken
        Me.ButtonItem86.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem86.Name = "ButtonItem86"
        resources.ApplyResources(Me.ButtonItem86, "ButtonItem86")
        Me.ButtonItem86.Stretch = True
        Me.ButtonItem86.SubItemsExpandWidth = 14
        '
        'ButtonItem87
        '
        Me.ButtonItem87.Image = My.Resources.Resources.About
        Me.ButtonItem87.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem87.Name = "ButtonItem87"
        resources.ApplyResources(Me.ButtonItem87, "ButtonItem87")
        Me.ButtonItem87.Stretch = True
        Me.ButtonItem87.SubItemsExpandWidth = 14
        '
        'RibbonPanel4
        '
        Me.RibbonPanel4.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel4.Controls.Add(Me.RibbonBar20)
        Me.RibbonPanel4.Controls.Add(Me.RibbonBar8)
        Me.RibbonPanel4.Controls.Add(Me.RibbonBar11)
        Me.RibbonPanel4.Controls.Add(Me.RibbonBar9)
        Me.RibbonPanel4.Controls.Add(Me.RibbonBar10)
        resources.ApplyResources(Me.RibbonPanel4, "RibbonPanel4")
        Me.RibbonPanel4.Name = "RibbonPanel4"
        Me.RibbonPanel4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar20
        '
        Me.RibbonBar20.AutoOverflowEnabled = True
        Me.RibbonBar20.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar20.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar20, "RibbonBar20")
        Me.RibbonBar20.DragDropSupport = True
        Me.RibbonBar20.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem13, Me.ButtonItem43})
        Me.RibbonBar20.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar20.Name = "RibbonBar20"
        Me.RibbonBar20.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar20.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar20.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem13
        '
        Me.ButtonItem13.Image = My.Resources.Resources.RetClientes
        Me.ButtonItem13.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem13.Name = "ButtonItem13"
        Me.ButtonItem13.Stretch = True
        Me.ButtonItem13.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem13, "ButtonItem13")
        '
        'ButtonItem43
        '
        Me.ButtonItem43.Image = My.Resources.Resources.RetForn
        Me.ButtonItem43.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem43.Name = "ButtonItem43"
        Me.ButtonItem43.Stretch = True
        Me.ButtonItem43.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem43, "ButtonItem43")
        '
        'RibbonBar8
        '
        Me.RibbonBar8.AutoOverflowEnabled = True
        Me.RibbonBar8.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar8.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar8, "RibbonBar8")
        Me.RibbonBar8.DragDropSupport = True
        Me.RibbonBar8.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer4, Me.ButtonItem50, Me.ButtonItem51, Me.ButtonItem8, Me.ButtonItem66, Me.ButtonItem97})
        Me.RibbonBar8.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar8.Name = "RibbonBar8"
        Me.RibbonBar8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar8.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer4
        '
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.ItemSpacing = 2
        Me.ItemContainer4.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem93, Me.ButtonItem94, Me.ButtonItem95})
        Me.ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'ButtonItem93
        '
        Me.ButtonItem93.Name = "ButtonItem93"
        resources.ApplyResources(Me.ButtonItem93, "ButtonItem93")
        '
        'ButtonItem94
        '
        Me.ButtonItem94.Name = "ButtonItem94"
        resources.ApplyResources(Me.ButtonItem94, "ButtonItem94")
        '
        'ButtonItem95
        '
        Me.ButtonItem95.Name = "ButtonItem95"
        resources.ApplyResources(Me.ButtonItem95, "ButtonItem95")
        '
        'ButtonItem50
        '
        Me.ButtonItem50.Image = My.Resources.Resources.file_broken
        Me.ButtonItem50.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem50.Name = "ButtonItem50"
        resources.ApplyResources(Me.ButtonItem50, "ButtonItem50")
        Me.ButtonItem50.Stretch = True
        Me.ButtonItem50.SubItemsExpandWidth = 14
        '
        'ButtonItem51
        '
        Me.ButtonItem51.Image = My.Resources.Resources.file_broken
        Me.ButtonItem51.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem51.Name = "ButtonItem51"
        resources.ApplyResources(Me.ButtonItem51, "ButtonItem51")
        Me.ButtonItem51.Stretch = True
        Me.ButtonItem51.SubItemsExpandWidth = 14
        '
        'ButtonItem8
        '
        Me.ButtonItem8.Image = My.Resources.Resources.file_broken
        Me.ButtonItem8.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem8.Name = "ButtonItem8"
        Me.ButtonItem8.Stretch = True
        Me.ButtonItem8.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem8, "ButtonItem8")
        '
        'ButtonItem66
        '
        Me.ButtonItem66.Image = My.Resources.Resources.file_broken
        Me.ButtonItem66.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem66.Name = "ButtonItem66"
        Me.ButtonItem66.Stretch = True
        Me.ButtonItem66.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem66, "ButtonItem66")
        '
        'ButtonItem97
        '
        Me.ButtonItem97.Image = My.Resources.Resources.file_broken
        Me.ButtonItem97.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem97.Name = "ButtonItem97"
        Me.ButtonItem97.Stretch = True
        Me.ButtonItem97.SubItemsExpandWidth = 14
        resources.ApplyResources(Me.ButtonItem97, "ButtonItem97")
        '
        'RibbonBar11
        '
        Me.RibbonBar11.AutoOverflowEnabled = True
        Me.RibbonBar11.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar11.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar11, "RibbonBar11")
        Me.RibbonBar11.DragDropSupport = True
        Me.RibbonBar11.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1})
        Me.RibbonBar11.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar11.Name = "RibbonBar11"
        Me.RibbonBar11.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar11.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar11.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.ItemSpacing = 2
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem78, Me.ButtonItem79, Me.ButtonItem80})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'ButtonItem78
        '
        Me.ButtonItem78.Name = "ButtonItem78"
        resources.ApplyResources(Me.ButtonItem78, "ButtonItem78")
        '
        'ButtonItem79
        '
        Me.ButtonItem79.Name = "ButtonItem79"
        resources.ApplyResources(Me.ButtonItem79, "ButtonItem79")
        '
        'ButtonItem80
        '
        Me.ButtonItem80.Name = "ButtonItem80"
        resources.ApplyResources(Me.ButtonItem80, "ButtonItem80")
        '
        'RibbonBar9
        '
        Me.RibbonBar9.AutoOverflowEnabled = True
        Me.RibbonBar9.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar9.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar9, "RibbonBar9")
        Me.RibbonBar9.DragDropSupport = True
        Me.RibbonBar9.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem48, Me.ButtonItem49})
        Me.RibbonBar9.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar9.Name = "RibbonBar9"
        Me.RibbonBar9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar9.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ButtonItem48
        '
        Me.ButtonItem48.Image = My.Resources.Resources.chtCmp
        Me.ButtonItem48.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem48.Name = "ButtonItem48"
        resources.ApplyResources(Me.ButtonItem48, "ButtonItem48")
        Me.ButtonItem48.Stretch = True
        Me.ButtonItem48.SubItemsExpandWidth = 14
        '
        'ButtonItem49
        '
        Me.ButtonItem49.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem49.Name = "ButtonItem49"
        resources.ApplyResources(Me.ButtonItem49, "ButtonItem49")
        Me.ButtonItem49.Stretch = True
        Me.ButtonItem49.SubItemsExpandWidth = 14
        '
        'RibbonBar10
        '
        Me.RibbonBar10.AutoOverflowEnabled = True
        Me.RibbonBar10.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar10.ContainerControlProcessDialogKey = True
        resources.ApplyResources(Me.RibbonBar10, "RibbonBar10")
        Me.RibbonBar10.DragDropSupport = True
        Me.RibbonBar10.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ButtonItem98, Me.ButtonItem64, Me.ButtonItem65})
        Me.RibbonBar10.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar10.Name = "RibbonBar10"
        Me.RibbonBar10.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar10.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar10.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem67, Me.ButtonItem68, Me.ButtonItem84})
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
        '
        'ButtonItem67
        '
        Me.ButtonItem67.Name = "ButtonItem67"
        resources.ApplyResources(Me.ButtonItem67, "ButtonItem67")
        '
        'ButtonItem68
        '
        Me.ButtonItem68.Name = "ButtonItem68"
        resources.ApplyResources(Me.ButtonItem68, "ButtonItem68")
        '
        'ButtonItem84
        '
        Me.ButtonItem84.Name = "ButtonItem84"
        resources.ApplyResources(Me.ButtonItem84, "ButtonItem84")
        '
        'ButtonItem98
        '
        Me.ButtonItem98.Image = My.Resources.Resources.Clientes11
        Me.ButtonItem98.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem98.Name = "ButtonItem98"
        resources.ApplyResources(Me.ButtonItem98, "ButtonItem98")
        Me.ButtonItem98.Stretch = True
        Me.ButtonItem98.SubItemsExpandWidth = 14
        '
        'ButtonItem64
        '
        Me.ButtonItem64.Image = My.Resources.Resources.chtDoc
        Me.ButtonItem64.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem64.Name = "ButtonItem64"
        resources.ApplyResources(Me.ButtonItem64, "ButtonItem64")
        Me.ButtonItem64.Stretch = True
        Me.ButtonItem64.SubItemsExpandWidth = 14
        '
        'ButtonItem65
        '
        Me.ButtonItem65.Image = My.Resources.Resources.chtcliente
        Me.ButtonItem65.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.ButtonItem65.Name = "ButtonItem65"
        resources.ApplyResources(Me.ButtonItem65, "ButtonItem65")
        Me.ButtonItem65.Stretch = True
        Me.ButtonItem65.SubItemsExpandWidth = 14
        '
        'Office2007StartButton2
        '
        Me.Office2007StartButton2.AutoExpandOnClick = True
        Me.Office2007StartButton2.BackstageTab = Me.SuperTabControl1
        Me.Office2007StartButton2.CanCustomize = False
        Me.Office2007StartButton2.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.Office2007StartButton2.Image = CType(resources.GetObject("Office2007StartButton2.Image"), System.Drawing.Image)
        Me.Office2007StartButton2.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.Office2007StartButton2.ImagePaddingHorizontal = 0
        Me.Office2007StartButton2.ImagePaddingVertical = 0
        Me.Office2007StartButton2.Name = "Office2007StartButton2"
        Me.Office2007StartButton2.ShowSubItems = False
        resources.ApplyResources(Me.Office2007StartButton2, "Office2007StartButton2")
        '
        'SuperTabControl1
        '
        resources.ApplyResources(Me.SuperTabControl1, "SuperTabControl1")
        Me.SuperTabControl1.ControlBox.CloseBox.Name = ""
        Me.SuperTabControl1.ControlBox.MenuBox.Name = ""
        Me.SuperTabControl1.ControlBox.Name = ""
        Me.SuperTabControl1.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabControl1.ControlBox.MenuBox, Me.SuperTabControl1.ControlBox.CloseBox})
        Me.SuperTabControl1.ControlBox.Visible = False
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel2)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel6)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel3)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel5)
        Me.SuperTabControl1.Controls.Add(Me.SuperTabControlPanel4)
        Me.SuperTabControl1.ItemPadding.Left = 6
        Me.SuperTabControl1.ItemPadding.Right = 4
        Me.SuperTabControl1.ItemPadding.Top = 4
        Me.SuperTabControl1.Name = "SuperTabControl1"
        Me.SuperTabControl1.ReorderTabsEnabled = False
        Me.SuperTabControl1.SelectedTabIndex = 5
        Me.SuperTabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.SuperTabControl1.TabHorizontalSpacing = 16
        Me.SuperTabControl1.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabItem2, Me.SuperTabItem3, Me.SuperTabItem4, Me.SuperTabItem1, Me.SuperTabItem5, Me.ButtonItem41, Me.ButtonItem42, Me.ButtonItem45, Me.LabelItem1})
        Me.SuperTabControl1.TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
        Me.SuperTabControl1.TabVerticalSpacing = 8
        '
        'SuperTabControlPanel2
        '
        resources.ApplyResources(Me.SuperTabControlPanel2, "SuperTabControlPanel2")
        Me.SuperTabControlPanel2.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomRight
        Me.SuperTabControlPanel2.Controls.Add(Me.ButtonX24)
        Me.SuperTabControlPanel2.Controls.Add(Me.ButtonX25)
        Me.SuperTabControlPanel2.Controls.Add(Me.ButtonX4)
        Me.SuperTabControlPanel2.Controls.Add(Me.ButtonX3)
        Me.SuperTabControlPanel2.Controls.Add(Me.ButtonX2)
        Me.SuperTabControlPanel2.Controls.Add(Me.ButtonX5)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.TabItem = Me.SuperTabItem2
        '
        'ButtonX24
        '
        Me.ButtonX24.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX24.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX24, "ButtonX24")
        Me.ButtonX24.Name = "ButtonX24"
        Me.ButtonX24.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX25
        '
        Me.ButtonX25.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX25.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX25, "ButtonX25")
        Me.ButtonX25.Name = "ButtonX25"
        Me.ButtonX25.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX4, "ButtonX4")
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX3, "ButtonX3")
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX2, "ButtonX2")
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX5
        '
        Me.ButtonX5.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX5.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX5, "ButtonX5")
        Me.ButtonX5.Name = "ButtonX5"
        Me.ButtonX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'SuperTabItem2
        '
        Me.SuperTabItem2.AttachedControl = Me.SuperTabControlPanel2
        Me.SuperTabItem2.GlobalItem = False
        Me.SuperTabItem2.KeyTips = "N"
        Me.SuperTabItem2.Name = "SuperTabItem2"
        resources.ApplyResources(Me.SuperTabItem2, "SuperTabItem2")
        '
        'SuperTabControlPanel6
        '
        Me.SuperTabControlPanel6.Controls.Add(Me.ButtonX26)
        Me.SuperTabControlPanel6.Controls.Add(Me.ButtonX28)
        Me.SuperTabControlPanel6.Controls.Add(Me.ButtonX27)
        Me.SuperTabControlPanel6.Controls.Add(Me.ButtonX22)
        resources.ApplyResources(Me.SuperTabControlPanel6, "SuperTabControlPanel6")
        Me.SuperTabControlPanel6.Name = "SuperTabControlPanel6"
        Me.SuperTabControlPanel6.TabItem = Me.SuperTabItem5
        '
        'ButtonX26
        '
        Me.ButtonX26.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX26.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX26, "ButtonX26")
        Me.ButtonX26.Name = "ButtonX26"
        Me.ButtonX26.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX28
        '
        Me.ButtonX28.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX28.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX28, "ButtonX28")
        Me.ButtonX28.Name = "ButtonX28"
        Me.ButtonX28.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX27
        '
        Me.ButtonX27.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX27.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX27, "ButtonX27")
        Me.ButtonX27.Name = "ButtonX27"
        Me.ButtonX27.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX22
        '
        Me.ButtonX22.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX22.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX22, "ButtonX22")
        Me.ButtonX22.Name = "ButtonX22"
        Me.ButtonX22.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'SuperTabItem5
        '
        Me.SuperTabItem5.AttachedControl = Me.SuperTabControlPanel6
        Me.SuperTabItem5.GlobalItem = False
        Me.SuperTabItem5.Name = "SuperTabItem5"
        resources.ApplyResources(Me.SuperTabItem5, "SuperTabItem5")
        '
        'SuperTabControlPanel3
        '
        resources.ApplyResources(Me.SuperTabControlPanel3, "SuperTabControlPanel3")
        Me.SuperTabControlPanel3.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomRight
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX21)
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX1)
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX11)
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX12)
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX14)
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX15)
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX6)
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX7)
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX8)
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX9)
        Me.SuperTabControlPanel3.Controls.Add(Me.ButtonX10)
        Me.SuperTabControlPanel3.Name = "SuperTabControlPanel3"
        Me.SuperTabControlPanel3.TabItem = Me.SuperTabItem3
        '
        'ButtonX21
        '
        Me.ButtonX21.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX21.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX21, "ButtonX21")
        Me.ButtonX21.Name = "ButtonX21"
        Me.ButtonX21.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX1, "ButtonX1")
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX11
        '
        Me.ButtonX11.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX11.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX11, "ButtonX11")
        Me.ButtonX11.Name = "ButtonX11"
        Me.ButtonX11.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX12
        '
        Me.ButtonX12.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX12.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX12, "ButtonX12")
        Me.ButtonX12.Name = "ButtonX12"
        Me.ButtonX12.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX14
        '
        Me.ButtonX14.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX14.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX14, "ButtonX14")
        Me.ButtonX14.Name = "ButtonX14"
        Me.ButtonX14.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX15
        '
        Me.ButtonX15.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX15.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX15, "ButtonX15")
        Me.ButtonX15.Name = "ButtonX15"
        Me.ButtonX15.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX6
        '
        Me.ButtonX6.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX6.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX6, "ButtonX6")
        Me.ButtonX6.Name = "ButtonX6"
        Me.ButtonX6.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX7
        '
        Me.ButtonX7.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX7.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX7, "ButtonX7")
        Me.ButtonX7.Name = "ButtonX7"
        Me.ButtonX7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX8
        '
        Me.ButtonX8.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX8.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX8, "ButtonX8")
        Me.ButtonX8.Name = "ButtonX8"
        Me.ButtonX8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX9
        '
        Me.ButtonX9.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX9.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX9, "ButtonX9")
        Me.ButtonX9.Name = "ButtonX9"
        Me.ButtonX9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX10
        '
        Me.ButtonX10.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX10.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX10, "ButtonX10")
        Me.ButtonX10.Name = "ButtonX10"
        Me.ButtonX10.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'SuperTabItem3
        '
        Me.SuperTabItem3.AttachedControl = Me.SuperTabControlPanel3
        Me.SuperTabItem3.GlobalItem = False
        Me.SuperTabItem3.KeyTips = "P"
        Me.SuperTabItem3.Name = "SuperTabItem3"
        resources.ApplyResources(Me.SuperTabItem3, "SuperTabItem3")
        '
        'SuperTabControlPanel5
        '
        Me.SuperTabControlPanel5.Controls.Add(Me.ButtonX23)
        Me.SuperTabControlPanel5.Controls.Add(Me.ButtonX17)
        Me.SuperTabControlPanel5.Controls.Add(Me.ButtonX18)
        Me.SuperTabControlPanel5.Controls.Add(Me.ButtonX19)
        Me.SuperTabControlPanel5.Controls.Add(Me.ButtonX20)
        resources.ApplyResources(Me.SuperTabControlPanel5, "SuperTabControlPanel5")
        Me.SuperTabControlPanel5.Name = "SuperTabControlPanel5"
        Me.SuperTabControlPanel5.TabItem = Me.SuperTabItem1
        '
        'ButtonX23
        '
        Me.ButtonX23.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX23.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX23, "ButtonX23")
        Me.ButtonX23.Name = "ButtonX23"
        Me.ButtonX23.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX17
        '
        Me.ButtonX17.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX17.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX17, "ButtonX17")
        Me.ButtonX17.Name = "ButtonX17"
        Me.ButtonX17.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX18
        '
        Me.ButtonX18.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX18.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX18, "ButtonX18")
        Me.ButtonX18.Name = "ButtonX18"
        Me.ButtonX18.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX19
        '
        Me.ButtonX19.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX19.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX19, "ButtonX19")
        Me.ButtonX19.Name = "ButtonX19"
        Me.ButtonX19.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX20
        '
        Me.ButtonX20.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX20.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX20, "ButtonX20")
        Me.ButtonX20.Name = "ButtonX20"
        Me.ButtonX20.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'SuperTabItem1
        '
        Me.SuperTabItem1.AttachedControl = Me.SuperTabControlPanel5
        Me.SuperTabItem1.GlobalItem = False
        Me.SuperTabItem1.Name = "SuperTabItem1"
        resources.ApplyResources(Me.SuperTabItem1, "SuperTabItem1")
        '
        'SuperTabControlPanel4
        '
        resources.ApplyResources(Me.SuperTabControlPanel4, "SuperTabControlPanel4")
        Me.SuperTabControlPanel4.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomRight
        Me.SuperTabControlPanel4.Controls.Add(Me.ButtonX13)
        Me.SuperTabControlPanel4.Controls.Add(Me.ButtonX16)
        Me.SuperTabControlPanel4.Name = "SuperTabControlPanel4"
        Me.SuperTabControlPanel4.TabItem = Me.SuperTabItem4
        '
        'ButtonX13
        '
        Me.ButtonX13.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX13.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX13, "ButtonX13")
        Me.ButtonX13.Name = "ButtonX13"
        Me.ButtonX13.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'ButtonX16
        '
        Me.ButtonX16.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX16.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        resources.ApplyResources(Me.ButtonX16, "ButtonX16")
        Me.ButtonX16.Name = "ButtonX16"
        Me.ButtonX16.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        '
        'SuperTabItem4
        '
        Me.SuperTabItem4.AttachedControl = Me.SuperTabControlPanel4
        Me.SuperTabItem4.GlobalItem = False
        Me.SuperTabItem4.KeyTips = "H"
        Me.SuperTabItem4.Name = "SuperTabItem4"
        resources.ApplyResources(Me.SuperTabItem4, "SuperTabItem4")
        '
        'ButtonItem41
        '
        Me.ButtonItem41.BeginGroup = True
        Me.ButtonItem41.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem41.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonItem41.Enabled = False
        Me.ButtonItem41.Image = My.Resources.Resources.view_left_right1
        Me.ButtonItem41.ImagePaddingHorizontal = 18
        Me.ButtonItem41.ImagePaddingVertical = 10
        Me.ButtonItem41.Name = "ButtonItem41"
        Me.ButtonItem41.Stretch = True
        resources.ApplyResources(Me.ButtonItem41, "ButtonItem41")
        '
        'ButtonItem42
        '
        Me.ButtonItem42.BeginGroup = True
        Me.ButtonItem42.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem42.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonItem42.Image = My.Resources.Resources.configure
        Me.ButtonItem42.ImagePaddingHorizontal = 18
        Me.ButtonItem42.ImagePaddingVertical = 10
        Me.ButtonItem42.Name = "ButtonItem42"
        Me.ButtonItem42.Stretch = True
        resources.ApplyResources(Me.ButtonItem42, "ButtonItem42")
        '
        'ButtonItem45
        '
        Me.ButtonItem45.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem45.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonItem45.Image = My.Resources.Resources.exit1
        Me.ButtonItem45.ImagePaddingHorizontal = 18
        Me.ButtonItem45.ImagePaddingVertical = 10
        Me.ButtonItem45.Name = "ButtonItem45"
        Me.ButtonItem45.Stretch = True
        resources.ApplyResources(Me.ButtonItem45, "ButtonItem45")
        '
        'LabelItem1
        '
        Me.LabelItem1.BeginGroup = True
        Me.LabelItem1.Name = "LabelItem1"
        resources.ApplyResources(Me.LabelItem1, "LabelItem1")
        '
        'RibbonTabItem1
        '
        Me.RibbonTabItem1.Name = "RibbonTabItem1"
        Me.RibbonTabItem1.Panel = Me.RibbonPanel1
        resources.ApplyResources(Me.RibbonTabItem1, "RibbonTabItem1")
        '
        'RibbonTabItem2
        '
        Me.RibbonTabItem2.Checked = True
        Me.RibbonTabItem2.Group = Me.RibbonTabItemGroup1
        Me.RibbonTabItem2.Name = "RibbonTabItem2"
        Me.RibbonTabItem2.Panel = Me.RibbonPanel2
        resources.ApplyResources(Me.RibbonTabItem2, "RibbonTabItem2")
        '
        'RibbonTabItemGroup1
        '
        Me.RibbonTabItemGroup1.Color = DevComponents.DotNetBar.eRibbonTabGroupColor.BrightBlue
        resources.ApplyResources(Me.RibbonTabItemGroup1, "RibbonTabItemGroup1")
        Me.RibbonTabItemGroup1.Name = "RibbonTabItemGroup1"
        Me.RibbonTabItemGroup1.Style.BackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.RibbonTabItemGroup1.Style.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(144, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(123, Byte), Integer))
        Me.RibbonTabItemGroup1.Style.BackColorGradientAngle = 90
        Me.RibbonTabItemGroup1.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.RibbonTabItemGroup1.Style.BorderBottomWidth = 1
        Me.RibbonTabItemGroup1.Style.BorderColor = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.RibbonTabItemGroup1.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.RibbonTabItemGroup1.Style.BorderLeftWidth = 1
        Me.RibbonTabItemGroup1.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.RibbonTabItemGroup1.Style.BorderRightWidth = 1
        Me.RibbonTabItemGroup1.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.RibbonTabItemGroup1.Style.BorderTopWidth = 1
        Me.RibbonTabItemGroup1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonTabItemGroup1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.RibbonTabItemGroup1.Style.TextColor = System.Drawing.Color.White
        Me.RibbonTabItemGroup1.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.RibbonTabItemGroup1.Style.TextShadowColor = System.Drawing.Color.Black
        Me.RibbonTabItemGroup1.Style.TextShadowOffset = New System.Drawing.Point(1, 1)
        '
        'RibbonTabItem3
        '
        Me.RibbonTabItem3.Group = Me.RibbonTabItemGroup1
        Me.RibbonTabItem3.Name = "RibbonTabItem3"
        Me.RibbonTabItem3.Panel = Me.RibbonPanel3
        resources.ApplyResources(Me.RibbonTabItem3, "RibbonTabItem3")
        '
        'RibbonTabItem4
        '
        Me.RibbonTabItem4.Name = "RibbonTabItem4"
        Me.RibbonTabItem4.Panel = Me.RibbonPanel4
        resources.ApplyResources(Me.RibbonTabItem4, "RibbonTabItem4")
        '
        'RibbonTabItem5
        '
        Me.RibbonTabItem5.Name = "RibbonTabItem5"
        Me.RibbonTabItem5.Panel = Me.RibbonPanel5
        resources.ApplyResources(Me.RibbonTabItem5, "RibbonTabItem5")
        '
        'RibbonTabItem6
        '
        Me.RibbonTabItem6.Name = "RibbonTabItem6"
        Me.RibbonTabItem6.Panel = Me.RibbonPanel6
        resources.ApplyResources(Me.RibbonTabItem6, "RibbonTabItem6")
        '
        'RtiAccounting
        '
        Me.RtiAccounting.Name = "RtiAccounting"
        Me.RtiAccounting.Panel = Me.RibbonPanel9
        resources.ApplyResources(Me.RtiAccounting, "RtiAccounting")
        '
        'RibbonTabItem7
        '
        Me.RibbonTabItem7.Name = "RibbonTabItem7"
        Me.RibbonTabItem7.Panel = Me.RibbonPanel7
        resources.ApplyResources(Me.RibbonTabItem7, "RibbonTabItem7")
        '
        'RibbonTabItem8
        '
        Me.RibbonTabItem8.Name = "RibbonTabItem8"
        Me.RibbonTabItem8.Panel = Me.RibbonPanel8
        resources.ApplyResources(Me.RibbonTabItem8, "RibbonTabItem8")
        '
        'ButtonItem14
        '
        Me.ButtonItem14.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.ButtonItem14.Name = "ButtonItem14"
        Me.ButtonItem14.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem15, Me.ButtonItem16, Me.ButtonItem17, Me.ButtonItem18, Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem63, Me.ButtonItem77})
        resources.ApplyResources(Me.ButtonItem14, "ButtonItem14")
        '
        'ButtonItem15
        '
        Me.ButtonItem15.Name = "ButtonItem15"
        resources.ApplyResources(Me.ButtonItem15, "ButtonItem15")
        '
        'ButtonItem16
        '
        Me.ButtonItem16.Name = "ButtonItem16"
        resources.ApplyResources(Me.ButtonItem16, "ButtonItem16")
        '
        'ButtonItem17
        '
        Me.ButtonItem17.Name = "ButtonItem17"
        resources.ApplyResources(Me.ButtonItem17, "ButtonItem17")
        '
        'ButtonItem18
        '
        Me.ButtonItem18.Name = "ButtonItem18"
        resources.ApplyResources(Me.ButtonItem18, "ButtonItem18")
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        resources.ApplyResources(Me.ButtonItem1, "ButtonItem1")
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        resources.ApplyResources(Me.ButtonItem2, "ButtonItem2")
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        resources.ApplyResources(Me.ButtonItem3, "ButtonItem3")
        '
        'ButtonItem4
        '
        Me.ButtonItem4.Name = "ButtonItem4"
        resources.ApplyResources(Me.ButtonItem4, "ButtonItem4")
        '
        'ButtonItem63
        '
        Me.ButtonItem63.Name = "ButtonItem63"
        resources.ApplyResources(Me.ButtonItem63, "ButtonItem63")
        '
        'ButtonItem77
        '
        Me.ButtonItem77.Name = "ButtonItem77"
        resources.ApplyResources(Me.ButtonItem77, "ButtonItem77")
        '
        'ButtonItem22
        '
        Me.ButtonItem22.Image = My.Resources.Resources.explandable3
        Me.ButtonItem22.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.ButtonItem22.Name = "ButtonItem22"
        resources.ApplyResources(Me.ButtonItem22, "ButtonItem22")
        '
        'bar1
        '
        resources.ApplyResources(Me.bar1, "bar1")
        Me.bar1.AccessibleRole = System.Windows.Forms.AccessibleRole.StatusBar
        Me.bar1.AntiAlias = True
        Me.bar1.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.bar1.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.ResizeHandle
        Me.bar1.IsMaximized = False
        Me.bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ToolStripStatusLabel4, Me.PBarRestart, Me.LabelItem2, Me.lblUser, Me.LabelItem4, Me.lbluserLevel, Me.LabelItem6, Me.stsBDados, Me.lblBuild, Me.LabelItem3, Me.LblDeviceID})
        Me.bar1.ItemSpacing = 2
        Me.bar1.Name = "bar1"
        Me.bar1.Stretch = True
        Me.bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.bar1.TabStop = False
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Stretch = True
        resources.ApplyResources(Me.ToolStripStatusLabel4, "ToolStripStatusLabel4")
        '
        'PBarRestart
        '
        Me.PBarRestart.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PBarRestart.ChunkGradientAngle = 0.0!
        Me.PBarRestart.Maximum = 120
        Me.PBarRestart.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.PBarRestart.Name = "PBarRestart"
        Me.PBarRestart.RecentlyUsed = False
        Me.PBarRestart.Step = 2
        Me.PBarRestart.Value = 100
        Me.PBarRestart.Visible = False
        '
        'LabelItem2
        '
        Me.LabelItem2.Name = "LabelItem2"
        resources.ApplyResources(Me.LabelItem2, "LabelItem2")
        '
        'lblUser
        '
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Stretch = True
        resources.ApplyResources(Me.lblUser, "lblUser")
        '
        'LabelItem4
        '
        Me.LabelItem4.Name = "LabelItem4"
        resources.ApplyResources(Me.LabelItem4, "LabelItem4")
        '
        'lbluserLevel
        '
        Me.lbluserLevel.Name = "lbluserLevel"
        Me.lbluserLevel.Stretch = True
        resources.ApplyResources(Me.lbluserLevel, "lbluserLevel")
        '
        'LabelItem6
        '
        Me.LabelItem6.Name = "LabelItem6"
        resources.ApplyResources(Me.LabelItem6, "LabelItem6")
        '
        'stsBDados
        '
        Me.stsBDados.Name = "stsBDados"
        Me.stsBDados.Stretch = True
        resources.ApplyResources(Me.stsBDados, "stsBDados")
        '
        'lblBuild
        '
        Me.lblBuild.Name = "lblBuild"
        Me.lblBuild.Stretch = True
        resources.ApplyResources(Me.lblBuild, "lblBuild")
        Me.lblBuild.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelItem3
        '
        Me.LabelItem3.Name = "LabelItem3"
        resources.ApplyResources(Me.LabelItem3, "LabelItem3")
        '
        'LblDeviceID
        '
        Me.LblDeviceID.Name = "LblDeviceID"
        resources.ApplyResources(Me.LblDeviceID, "LblDeviceID")
        '
        'ToolStripStatusLabel
        '
        resources.ApplyResources(Me.ToolStripStatusLabel, "ToolStripStatusLabel")
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        '
        'ToolStripStatusLabel1
        '
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        Me.ToolStripStatusLabel2.Spring = True
        '
        'ToolStripStatusLabel3
        '
        resources.ApplyResources(Me.ToolStripStatusLabel3, "ToolStripStatusLabel3")
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Spring = True
        '
        'User_Level
        '
        Me.User_Level.Name = "User_Level"
        resources.ApplyResources(Me.User_Level, "User_Level")
        Me.User_Level.Spring = True
        '
        'Clock
        '
        Me.Clock.BackColor = System.Drawing.SystemColors.Control
        Me.Clock.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.Clock.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.Clock.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.Clock, "Clock")
        Me.Clock.Name = "Clock"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "admin-tools.png")
        Me.ImageList1.Images.SetKeyName(1, "delete.ico")
        Me.ImageList1.Images.SetKeyName(2, "disk_3,5.ico")
        Me.ImageList1.Images.SetKeyName(3, "Diskette #1.ico")
        Me.ImageList1.Images.SetKeyName(4, "documents.png")
        Me.ImageList1.Images.SetKeyName(5, "Extra_Plus.png")
        Me.ImageList1.Images.SetKeyName(6, "FauxS-XP (Universal) 3inch Floopy.ico")
        Me.ImageList1.Images.SetKeyName(7, "FauxS-XP (Universal) Bonus Write File.ico")
        Me.ImageList1.Images.SetKeyName(8, "FauxS-XP (Universal) Recycle full.ico")
        Me.ImageList1.Images.SetKeyName(9, "FauxS-XP (Universal) Write FIle.ico")
        Me.ImageList1.Images.SetKeyName(10, "FileMaker.png")
        Me.ImageList1.Images.SetKeyName(11, "Floppy Disk.png")
        Me.ImageList1.Images.SetKeyName(12, "floppy_small.ico")
        Me.ImageList1.Images.SetKeyName(13, "floppy-drive-5.png")
        Me.ImageList1.Images.SetKeyName(14, "open-folder.png")
        Me.ImageList1.Images.SetKeyName(15, "printers.png")
        Me.ImageList1.Images.SetKeyName(16, "Rainlendar (3d).png")
        Me.ImageList1.Images.SetKeyName(17, "recent-docs.png")
        Me.ImageList1.Images.SetKeyName(18, "Recycle Bin Full.png")
        Me.ImageList1.Images.SetKeyName(19, "rich-text-doc.png")
        Me.ImageList1.Images.SetKeyName(20, "run.png")
        Me.ImageList1.Images.SetKeyName(21, "search.ico")
        Me.ImageList1.Images.SetKeyName(22, "search.png")
        Me.ImageList1.Images.SetKeyName(23, "text-document.png")
        Me.ImageList1.Images.SetKeyName(24, "TSWOC Folder Options.png")
        Me.ImageList1.Images.SetKeyName(25, "TSWOC Open Folder.png")
        Me.ImageList1.Images.SetKeyName(26, "TSWOC Printers And Faxes Folder.png")
        Me.ImageList1.Images.SetKeyName(27, "URL History.png")
        Me.ImageList1.Images.SetKeyName(28, "Windows Explorer (3d).png")
        Me.ImageList1.Images.SetKeyName(29, "Producao.ico")
        '
        'smsTimer
        '
        Me.smsTimer.Enabled = True
        Me.smsTimer.Interval = 300000
        '
        'Timer_Actualiza
        '
        Me.Timer_Actualiza.Interval = 1600
        '
        'Timer_Restart
        '
        Me.Timer_Restart.Interval = 1600
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "Industry.bak"
        resources.ApplyResources(Me.SaveFileDialog1, "SaveFileDialog1")
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'EncOnlineTimer
        '
        Me.EncOnlineTimer.Enabled = True
        Me.EncOnlineTimer.Interval = 300000
        '
        'BrirobexDataSet
        '
        Me.BrirobexDataSet.DataSetName = "BrirobexDataSet"
        Me.BrirobexDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ON_USERSTableAdapter
        '
        Me.ON_USERSTableAdapter.ClearBeforeFill = True
        '
        'ON_USERSBindingSource
        '
        Me.ON_USERSBindingSource.DataMember = "ON_USERS"
        Me.ON_USERSBindingSource.DataSource = Me.BrirobexDataSet
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox16, "PictureBox16")
        Me.PictureBox16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox15, "PictureBox15")
        Me.PictureBox15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.TabStop = False
        '
        'PictureBox20
        '
        Me.PictureBox20.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox20, "PictureBox20")
        Me.PictureBox20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.TabStop = False
        '
        'PictureBox19
        '
        Me.PictureBox19.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox19, "PictureBox19")
        Me.PictureBox19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox18, "PictureBox18")
        Me.PictureBox18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox8, "PictureBox8")
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'SuperTabControlPanel1
        '
        resources.ApplyResources(Me.SuperTabControlPanel1, "SuperTabControlPanel1")
        Me.SuperTabControlPanel1.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomRight
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        '
        'Principal
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Controls.Add(Me.SuperTabControl1)
        Me.Controls.Add(Me.bar1)
        Me.Controls.Add(Me.tabStrip1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.IsMdiContainer = True
        Me.Name = "Principal"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.RibbonControl1.ResumeLayout(False)
        Me.RibbonControl1.PerformLayout()
        Me.RibbonPanel2.ResumeLayout(False)
        Me.RibbonPanel7.ResumeLayout(False)
        Me.RibbonPanel3.ResumeLayout(False)
        Me.RibbonPanel9.ResumeLayout(False)
        Me.RibbonPanel6.ResumeLayout(False)
        Me.RibbonPanel5.ResumeLayout(False)
        Me.RibbonPanel1.ResumeLayout(False)
        Me.RibbonPanel8.ResumeLayout(False)
        Me.RibbonPanel4.ResumeLayout(False)
        CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperTabControl1.ResumeLayout(False)
        Me.SuperTabControlPanel2.ResumeLayout(False)
        Me.SuperTabControlPanel6.ResumeLayout(False)
        Me.SuperTabControlPanel3.ResumeLayout(False)
        Me.SuperTabControlPanel5.ResumeLayout(False)
        Me.SuperTabControlPanel4.ResumeLayout(False)
        CType(Me.bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BrirobexDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ON_USERSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
