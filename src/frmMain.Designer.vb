Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bidding", 6, 6)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Buy It Now", 2, 2)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Active", 3, 3, New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Won")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Ended", 0, 0)
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Inactive", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode4, TreeNode5})
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bid Groups")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("All", 5, 5, New System.Windows.Forms.TreeNode() {TreeNode3, TreeNode6, TreeNode7})
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAdd = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReloginToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BidGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ItemNoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SellerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShippingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HighBidderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CurrentBidToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutobidAmtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutobidAtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.QtyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TimeLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RefreshItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.PurchaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckForUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.txtItemNo = New System.Windows.Forms.ToolStripTextBox
        Me.tsbAdd = New System.Windows.Forms.ToolStripButton
        Me.tsbDel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbBack = New System.Windows.Forms.ToolStripButton
        Me.tsbForward = New System.Windows.Forms.ToolStripButton
        Me.tsbStop = New System.Windows.Forms.ToolStripButton
        Me.tsbRefresh = New System.Windows.Forms.ToolStripButton
        Me.tsbHome = New System.Windows.Forms.ToolStripButton
        Me.tmrHighlight = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.tvMain = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.grdMain = New System.Windows.Forms.DataGridView
        Me.BidGroup = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ItemNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Item = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CurrentBid = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TimeLeft = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.History = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HighBidder = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Seller = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AutobidAt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AutobidAmt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Shipping = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.wbMain = New System.Windows.Forms.WebBrowser
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualBidToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ssMain = New System.Windows.Forms.StatusStrip
        Me.tsslMain = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsslConnection = New System.Windows.Forms.ToolStripStatusLabel
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrUpdatePrice = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.cmsColumns.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(133, 26)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Image = CType(resources.GetObject("AddToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.AddToolStripMenuItem.Text = "Add Group"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(1, 25)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(81, 22)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "Add Item"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(847, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReloginToolStripMenuItem, Me.SettingsToolStripMenuItem1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ReloginToolStripMenuItem
        '
        Me.ReloginToolStripMenuItem.Name = "ReloginToolStripMenuItem"
        Me.ReloginToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.ReloginToolStripMenuItem.Text = "Re-login"
        '
        'SettingsToolStripMenuItem1
        '
        Me.SettingsToolStripMenuItem1.Name = "SettingsToolStripMenuItem1"
        Me.SettingsToolStripMenuItem1.Size = New System.Drawing.Size(119, 22)
        Me.SettingsToolStripMenuItem1.Text = "&Settings"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(119, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColumnsToolStripMenuItem, Me.ViewHistoryToolStripMenuItem, Me.RefreshItemsToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'ColumnsToolStripMenuItem
        '
        Me.ColumnsToolStripMenuItem.DropDown = Me.cmsColumns
        Me.ColumnsToolStripMenuItem.Name = "ColumnsToolStripMenuItem"
        Me.ColumnsToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ColumnsToolStripMenuItem.Text = "Columns"
        '
        'cmsColumns
        '
        Me.cmsColumns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BidGroupToolStripMenuItem, Me.ItemNoToolStripMenuItem, Me.SellerToolStripMenuItem, Me.ShippingToolStripMenuItem, Me.HistoryToolStripMenuItem, Me.HighBidderToolStripMenuItem, Me.CurrentBidToolStripMenuItem, Me.AutobidAmtToolStripMenuItem, Me.AutobidAtToolStripMenuItem, Me.QtyToolStripMenuItem, Me.TimeLeftToolStripMenuItem})
        Me.cmsColumns.Name = "cmsColumns"
        Me.cmsColumns.OwnerItem = Me.ColumnsToolStripMenuItem
        Me.cmsColumns.Size = New System.Drawing.Size(165, 246)
        '
        'BidGroupToolStripMenuItem
        '
        Me.BidGroupToolStripMenuItem.CheckOnClick = True
        Me.BidGroupToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BidGroupToolStripMenuItem.Image = CType(resources.GetObject("BidGroupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BidGroupToolStripMenuItem.Name = "BidGroupToolStripMenuItem"
        Me.BidGroupToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.BidGroupToolStripMenuItem.Text = "Bid Group"
        '
        'ItemNoToolStripMenuItem
        '
        Me.ItemNoToolStripMenuItem.CheckOnClick = True
        Me.ItemNoToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ItemNoToolStripMenuItem.Image = CType(resources.GetObject("ItemNoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ItemNoToolStripMenuItem.Name = "ItemNoToolStripMenuItem"
        Me.ItemNoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ItemNoToolStripMenuItem.Text = "Item No"
        '
        'SellerToolStripMenuItem
        '
        Me.SellerToolStripMenuItem.CheckOnClick = True
        Me.SellerToolStripMenuItem.Name = "SellerToolStripMenuItem"
        Me.SellerToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SellerToolStripMenuItem.Text = "Seller"
        '
        'ShippingToolStripMenuItem
        '
        Me.ShippingToolStripMenuItem.CheckOnClick = True
        Me.ShippingToolStripMenuItem.Name = "ShippingToolStripMenuItem"
        Me.ShippingToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ShippingToolStripMenuItem.Text = "Shipping"
        '
        'HistoryToolStripMenuItem
        '
        Me.HistoryToolStripMenuItem.CheckOnClick = True
        Me.HistoryToolStripMenuItem.Name = "HistoryToolStripMenuItem"
        Me.HistoryToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.HistoryToolStripMenuItem.Text = "History"
        '
        'HighBidderToolStripMenuItem
        '
        Me.HighBidderToolStripMenuItem.CheckOnClick = True
        Me.HighBidderToolStripMenuItem.Name = "HighBidderToolStripMenuItem"
        Me.HighBidderToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.HighBidderToolStripMenuItem.Text = "High Bidder"
        '
        'CurrentBidToolStripMenuItem
        '
        Me.CurrentBidToolStripMenuItem.CheckOnClick = True
        Me.CurrentBidToolStripMenuItem.Name = "CurrentBidToolStripMenuItem"
        Me.CurrentBidToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.CurrentBidToolStripMenuItem.Text = "Current Bid"
        '
        'AutobidAmtToolStripMenuItem
        '
        Me.AutobidAmtToolStripMenuItem.CheckOnClick = True
        Me.AutobidAmtToolStripMenuItem.Name = "AutobidAmtToolStripMenuItem"
        Me.AutobidAmtToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.AutobidAmtToolStripMenuItem.Text = "Autobid Amount"
        '
        'AutobidAtToolStripMenuItem
        '
        Me.AutobidAtToolStripMenuItem.CheckOnClick = True
        Me.AutobidAtToolStripMenuItem.Name = "AutobidAtToolStripMenuItem"
        Me.AutobidAtToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.AutobidAtToolStripMenuItem.Text = "Autobid In"
        '
        'QtyToolStripMenuItem
        '
        Me.QtyToolStripMenuItem.CheckOnClick = True
        Me.QtyToolStripMenuItem.Name = "QtyToolStripMenuItem"
        Me.QtyToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.QtyToolStripMenuItem.Text = "Qty"
        '
        'TimeLeftToolStripMenuItem
        '
        Me.TimeLeftToolStripMenuItem.CheckOnClick = True
        Me.TimeLeftToolStripMenuItem.Name = "TimeLeftToolStripMenuItem"
        Me.TimeLeftToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.TimeLeftToolStripMenuItem.Text = "Time Left"
        '
        'ViewHistoryToolStripMenuItem
        '
        Me.ViewHistoryToolStripMenuItem.Name = "ViewHistoryToolStripMenuItem"
        Me.ViewHistoryToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ViewHistoryToolStripMenuItem.Text = "&History"
        '
        'RefreshItemsToolStripMenuItem
        '
        Me.RefreshItemsToolStripMenuItem.Name = "RefreshItemsToolStripMenuItem"
        Me.RefreshItemsToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.RefreshItemsToolStripMenuItem.Text = "&Refresh          F5"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.AboutToolStripMenuItem, Me.ToolStripSeparator2, Me.PurchaseToolStripMenuItem, Me.CheckForUpdateToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(201, 22)
        Me.HelpToolStripMenuItem1.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(198, 6)
        '
        'PurchaseToolStripMenuItem
        '
        Me.PurchaseToolStripMenuItem.Name = "PurchaseToolStripMenuItem"
        Me.PurchaseToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.PurchaseToolStripMenuItem.Text = "&Purchase && Registration"
        '
        'CheckForUpdateToolStripMenuItem
        '
        Me.CheckForUpdateToolStripMenuItem.Name = "CheckForUpdateToolStripMenuItem"
        Me.CheckForUpdateToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.CheckForUpdateToolStripMenuItem.Text = "Check for Update"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtItemNo, Me.tsbAdd, Me.tsbDel, Me.ToolStripSeparator1, Me.tsbBack, Me.tsbForward, Me.tsbStop, Me.tsbRefresh, Me.tsbHome})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(847, 25)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(41, 22)
        Me.ToolStripLabel1.Text = "Item #"
        '
        'txtItemNo
        '
        Me.txtItemNo.AutoSize = False
        Me.txtItemNo.Name = "txtItemNo"
        Me.txtItemNo.Size = New System.Drawing.Size(95, 21)
        '
        'tsbAdd
        '
        Me.tsbAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tsbAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAdd.Image = CType(resources.GetObject("tsbAdd.Image"), System.Drawing.Image)
        Me.tsbAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAdd.Name = "tsbAdd"
        Me.tsbAdd.Size = New System.Drawing.Size(23, 22)
        Me.tsbAdd.Text = "ToolStripButton1"
        Me.tsbAdd.ToolTipText = "Add Item"
        '
        'tsbDel
        '
        Me.tsbDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDel.Enabled = False
        Me.tsbDel.Image = CType(resources.GetObject("tsbDel.Image"), System.Drawing.Image)
        Me.tsbDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDel.Name = "tsbDel"
        Me.tsbDel.Size = New System.Drawing.Size(23, 22)
        Me.tsbDel.Text = "ToolStripButton2"
        Me.tsbDel.ToolTipText = "Remove Item"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbBack
        '
        Me.tsbBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBack.Image = CType(resources.GetObject("tsbBack.Image"), System.Drawing.Image)
        Me.tsbBack.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbBack.Name = "tsbBack"
        Me.tsbBack.Size = New System.Drawing.Size(23, 22)
        Me.tsbBack.Text = "ToolStripButton1"
        Me.tsbBack.ToolTipText = "Back"
        '
        'tsbForward
        '
        Me.tsbForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbForward.Image = CType(resources.GetObject("tsbForward.Image"), System.Drawing.Image)
        Me.tsbForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbForward.Name = "tsbForward"
        Me.tsbForward.Size = New System.Drawing.Size(23, 22)
        Me.tsbForward.Text = "ToolStripButton2"
        Me.tsbForward.ToolTipText = "Forward"
        '
        'tsbStop
        '
        Me.tsbStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbStop.Image = CType(resources.GetObject("tsbStop.Image"), System.Drawing.Image)
        Me.tsbStop.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbStop.Name = "tsbStop"
        Me.tsbStop.Size = New System.Drawing.Size(23, 22)
        Me.tsbStop.Text = "ToolStripButton3"
        Me.tsbStop.ToolTipText = "Stop"
        '
        'tsbRefresh
        '
        Me.tsbRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbRefresh.Image = CType(resources.GetObject("tsbRefresh.Image"), System.Drawing.Image)
        Me.tsbRefresh.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbRefresh.Name = "tsbRefresh"
        Me.tsbRefresh.Size = New System.Drawing.Size(23, 22)
        Me.tsbRefresh.Text = "ToolStripButton4"
        Me.tsbRefresh.ToolTipText = "Refresh"
        '
        'tsbHome
        '
        Me.tsbHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbHome.Image = CType(resources.GetObject("tsbHome.Image"), System.Drawing.Image)
        Me.tsbHome.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbHome.Name = "tsbHome"
        Me.tsbHome.Size = New System.Drawing.Size(23, 22)
        Me.tsbHome.Text = "ToolStripButton5"
        Me.tsbHome.ToolTipText = "Home"
        '
        'tmrHighlight
        '
        Me.tmrHighlight.Interval = 1000
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.wbMain)
        Me.SplitContainer1.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainer1.Size = New System.Drawing.Size(847, 548)
        Me.SplitContainer1.SplitterDistance = 223
        Me.SplitContainer1.TabIndex = 8
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Location = New System.Drawing.Point(0, -1)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.tvMain)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.grdMain)
        Me.SplitContainer2.Size = New System.Drawing.Size(841, 221)
        Me.SplitContainer2.SplitterDistance = 145
        Me.SplitContainer2.TabIndex = 3
        '
        'tvMain
        '
        Me.tvMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvMain.FullRowSelect = True
        Me.tvMain.HideSelection = False
        Me.tvMain.ImageIndex = 4
        Me.tvMain.ImageList = Me.ImageList1
        Me.tvMain.ItemHeight = 20
        Me.tvMain.Location = New System.Drawing.Point(-2, -4)
        Me.tvMain.Name = "tvMain"
        TreeNode1.ImageIndex = 6
        TreeNode1.Name = "Bidding"
        TreeNode1.SelectedImageIndex = 6
        TreeNode1.Text = "Bidding"
        TreeNode2.ImageIndex = 2
        TreeNode2.Name = "Buy It Now"
        TreeNode2.SelectedImageIndex = 2
        TreeNode2.Text = "Buy It Now"
        TreeNode3.ImageIndex = 3
        TreeNode3.Name = "Active"
        TreeNode3.SelectedImageIndex = 3
        TreeNode3.Text = "Active"
        TreeNode4.ImageKey = "Dark Green.bmp"
        TreeNode4.Name = "Won"
        TreeNode4.SelectedImageIndex = 1
        TreeNode4.Text = "Won"
        TreeNode5.ImageIndex = 0
        TreeNode5.Name = "Ended"
        TreeNode5.SelectedImageIndex = 0
        TreeNode5.Text = "Ended"
        TreeNode6.ImageIndex = 4
        TreeNode6.Name = "Inactive"
        TreeNode6.SelectedImageIndex = 4
        TreeNode6.Text = "Inactive"
        TreeNode7.ContextMenuStrip = Me.ContextMenuStrip3
        TreeNode7.ImageIndex = 10
        TreeNode7.Name = "Bid Groups"
        TreeNode7.Text = "Bid Groups"
        TreeNode8.ImageIndex = 5
        TreeNode8.Name = "All"
        TreeNode8.SelectedImageIndex = 5
        TreeNode8.Text = "All"
        Me.tvMain.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode8})
        Me.tvMain.SelectedImageIndex = 3
        Me.tvMain.Size = New System.Drawing.Size(146, 223)
        Me.tvMain.TabIndex = 3
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.White
        Me.ImageList1.Images.SetKeyName(0, "Crimson.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Dark Green.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Dark Magenta.bmp")
        Me.ImageList1.Images.SetKeyName(3, "view-side-tree-32x32.png")
        Me.ImageList1.Images.SetKeyName(4, "view-side-tree-32x32.png")
        Me.ImageList1.Images.SetKeyName(5, "view-tree-32x32.png")
        Me.ImageList1.Images.SetKeyName(6, "Steel Blue.bmp")
        Me.ImageList1.Images.SetKeyName(7, "3.png")
        Me.ImageList1.Images.SetKeyName(8, "Ark")
        Me.ImageList1.Images.SetKeyName(9, "File")
        Me.ImageList1.Images.SetKeyName(10, "Folder")
        '
        'grdMain
        '
        Me.grdMain.AllowUserToAddRows = False
        Me.grdMain.AllowUserToDeleteRows = False
        Me.grdMain.AllowUserToOrderColumns = True
        Me.grdMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMain.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMain.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMain.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BidGroup, Me.ItemNo, Me.Item, Me.CurrentBid, Me.TimeLeft, Me.History, Me.HighBidder, Me.Seller, Me.AutobidAt, Me.AutobidAmt, Me.Shipping})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMain.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdMain.EnableHeadersVisualStyles = False
        Me.grdMain.Location = New System.Drawing.Point(-2, -1)
        Me.grdMain.Name = "grdMain"
        Me.grdMain.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMain.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdMain.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.grdMain.Size = New System.Drawing.Size(691, 220)
        Me.grdMain.StandardTab = True
        Me.grdMain.TabIndex = 4
        '
        'BidGroup
        '
        Me.BidGroup.HeaderText = "B.G."
        Me.BidGroup.Name = "BidGroup"
        Me.BidGroup.ReadOnly = True
        Me.BidGroup.Visible = False
        '
        'ItemNo
        '
        Me.ItemNo.HeaderText = "Item No"
        Me.ItemNo.Name = "ItemNo"
        Me.ItemNo.ReadOnly = True
        Me.ItemNo.Visible = False
        '
        'Item
        '
        Me.Item.FillWeight = 98.47716!
        Me.Item.HeaderText = "Item"
        Me.Item.Name = "Item"
        Me.Item.ReadOnly = True
        Me.Item.Width = 310
        '
        'CurrentBid
        '
        Me.CurrentBid.FillWeight = 101.5228!
        Me.CurrentBid.HeaderText = "Current Bid"
        Me.CurrentBid.Name = "CurrentBid"
        Me.CurrentBid.ReadOnly = True
        Me.CurrentBid.Width = 84
        '
        'TimeLeft
        '
        Me.TimeLeft.HeaderText = "Time Left"
        Me.TimeLeft.Name = "TimeLeft"
        Me.TimeLeft.ReadOnly = True
        Me.TimeLeft.Width = 110
        '
        'History
        '
        Me.History.HeaderText = "History"
        Me.History.Name = "History"
        Me.History.ReadOnly = True
        Me.History.Width = 54
        '
        'HighBidder
        '
        Me.HighBidder.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.HighBidder.HeaderText = "High Bidder"
        Me.HighBidder.Name = "HighBidder"
        Me.HighBidder.ReadOnly = True
        '
        'Seller
        '
        Me.Seller.HeaderText = "Seller"
        Me.Seller.Name = "Seller"
        Me.Seller.ReadOnly = True
        Me.Seller.Visible = False
        '
        'AutobidAt
        '
        Me.AutobidAt.HeaderText = "Autobid In"
        Me.AutobidAt.Name = "AutobidAt"
        Me.AutobidAt.ReadOnly = True
        Me.AutobidAt.Visible = False
        '
        'AutobidAmt
        '
        Me.AutobidAmt.HeaderText = "Autobid Amt"
        Me.AutobidAmt.Name = "AutobidAmt"
        Me.AutobidAmt.ReadOnly = True
        Me.AutobidAmt.Visible = False
        '
        'Shipping
        '
        Me.Shipping.HeaderText = "Shipping"
        Me.Shipping.Name = "Shipping"
        Me.Shipping.ReadOnly = True
        Me.Shipping.Visible = False
        '
        'wbMain
        '
        Me.wbMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbMain.Location = New System.Drawing.Point(0, -1)
        Me.wbMain.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbMain.Name = "wbMain"
        Me.wbMain.Size = New System.Drawing.Size(843, 318)
        Me.wbMain.TabIndex = 5
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveToolStripMenuItem, Me.ManualBidToolStripMenuItem, Me.SettingsToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(145, 70)
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Image = CType(resources.GetObject("RemoveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove Item"
        '
        'ManualBidToolStripMenuItem
        '
        Me.ManualBidToolStripMenuItem.Image = CType(resources.GetObject("ManualBidToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualBidToolStripMenuItem.Name = "ManualBidToolStripMenuItem"
        Me.ManualBidToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.ManualBidToolStripMenuItem.Text = "Place Bid"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Image = CType(resources.GetObject("SettingsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.SettingsToolStripMenuItem.Text = "Item Settings"
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslMain, Me.tsslConnection})
        Me.ssMain.Location = New System.Drawing.Point(0, 595)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(847, 24)
        Me.ssMain.TabIndex = 10
        '
        'tsslMain
        '
        Me.tsslMain.AutoSize = False
        Me.tsslMain.Name = "tsslMain"
        Me.tsslMain.Size = New System.Drawing.Size(700, 19)
        Me.tsslMain.Text = "Ready"
        Me.tsslMain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsslConnection
        '
        Me.tsslConnection.AutoSize = False
        Me.tsslConnection.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.tsslConnection.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsslConnection.Name = "tsslConnection"
        Me.tsslConnection.Size = New System.Drawing.Size(115, 19)
        '
        'txtURL
        '
        Me.txtURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtURL.Location = New System.Drawing.Point(322, 27)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(521, 20)
        Me.txtURL.TabIndex = 11
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditGroupToolStripMenuItem, Me.DeleteGroupToolStripMenuItem})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(144, 48)
        '
        'EditGroupToolStripMenuItem
        '
        Me.EditGroupToolStripMenuItem.Image = CType(resources.GetObject("EditGroupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EditGroupToolStripMenuItem.Name = "EditGroupToolStripMenuItem"
        Me.EditGroupToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.EditGroupToolStripMenuItem.Text = "Edit Group"
        '
        'DeleteGroupToolStripMenuItem
        '
        Me.DeleteGroupToolStripMenuItem.Image = CType(resources.GetObject("DeleteGroupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteGroupToolStripMenuItem.Name = "DeleteGroupToolStripMenuItem"
        Me.DeleteGroupToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.DeleteGroupToolStripMenuItem.Text = "Delete Group"
        '
        'tmrUpdatePrice
        '
        Me.tmrUpdatePrice.Interval = 1000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(847, 619)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "yaBee eBay Sniper"
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cmsColumns.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.grdMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
