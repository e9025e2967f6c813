Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-item state kept in c_MyObjs: the item's web objects, its settings, the last values shown
    ''' in its grid row, and its group name.
    ''' </summary>
    Public Class MyObjectsClass
        Public tmr As Windows.Forms.Timer
        Public wc As System.Net.WebClient
        Public sXMLItemDetails As String
        Public uriItemPage As Uri
        Public uriItemDetails As Uri
        Public sGalleryPath As String
        Public settings As MyObjectsSettings

        Private sItemNoValue As String
        Public Property sItemNo() As String
            Get
                sItemNo = sItemNoValue
            End Get
            Set(ByVal Value As String)
                sItemNoValue = Value
            End Set
        End Property
        Private sItemTitleValue As String
        Public Property sItemTitle() As String
            Get
                sItemTitle = sItemTitleValue
            End Get
            Set(ByVal Value As String)
                sItemTitleValue = Value
            End Set
        End Property
        Private sItemSiteValue As String
        Public Property sItemSite() As String
            Get
                sItemSite = sItemSiteValue
            End Get
            Set(ByVal Value As String)
                sItemSiteValue = Value
            End Set
        End Property
        Private sCurrencyCodeValue As String
        Public Property sCurrencyCode() As String
            Get
                sCurrencyCode = sCurrencyCodeValue
            End Get
            Set(ByVal Value As String)
                sCurrencyCodeValue = Value
            End Set
        End Property
        Private dCurrentPriceValue As Double
        Public Property dCurrentPrice() As Double
            Get
                dCurrentPrice = dCurrentPriceValue
            End Get
            Set(ByVal Value As Double)
                dCurrentPriceValue = Value
            End Set
        End Property
        Private dShippingCostValue As Decimal
        Public Property dShippingCost() As Decimal
            Get
                dShippingCost = dShippingCostValue
            End Get
            Set(ByVal Value As Decimal)
                dShippingCostValue = Value
            End Set
        End Property
        Private sSellerValue As String
        Public Property sSeller() As String
            Get
                sSeller = sSellerValue
            End Get
            Set(ByVal Value As String)
                sSellerValue = Value
            End Set
        End Property
        Private bObjAddedValue As Boolean
        Public Property bObjAdded() As Boolean
            Get
                bObjAdded = bObjAddedValue
            End Get
            Set(ByVal Value As Boolean)
                bObjAddedValue = Value
            End Set
        End Property
        Private bDocumentCompletedValue As Boolean
        Public Property bDocumentCompleted() As Boolean
            Get
                bDocumentCompleted = bDocumentCompletedValue
            End Get
            Set(ByVal Value As Boolean)
                bDocumentCompletedValue = Value
            End Set
        End Property
        Private sPrevBidValue As String
        Public Property sPrevBid() As String
            Get
                sPrevBid = sPrevBidValue
            End Get
            Set(ByVal Value As String)
                sPrevBidValue = Value
            End Set
        End Property
        Private sPrevTimeLeftValue As String
        ''' <summary>
        ''' Seconds left, held as a string. The price timer decrements it by one per tick, and Val
        ''' turns it back into a number.
        ''' </summary>
        Public Property sPrevTimeLeft() As String
            Get
                sPrevTimeLeft = sPrevTimeLeftValue
            End Get
            Set(ByVal Value As String)
                sPrevTimeLeftValue = Value
            End Set
        End Property
        Private sPrevBidHistoryValue As String
        Public Property sPrevBidHistory() As String
            Get
                sPrevBidHistory = sPrevBidHistoryValue
            End Get
            Set(ByVal Value As String)
                sPrevBidHistoryValue = Value
            End Set
        End Property
        Private sPrevHighBidderValue As String
        Public Property sPrevHighBidder() As String
            Get
                sPrevHighBidder = sPrevHighBidderValue
            End Get
            Set(ByVal Value As String)
                sPrevHighBidderValue = Value
            End Set
        End Property
        Private nActualGridRowValue As Integer
        ''' <summary>
        ''' Index of the item's row in grdMain, or -1 when the item has no row, in which case grid
        ''' updates are skipped.
        ''' </summary>
        Public Property nActualGridRow() As Integer
            Get
                nActualGridRow = nActualGridRowValue
            End Get
            Set(ByVal Value As Integer)
                nActualGridRowValue = Value
            End Set
        End Property
        Private nStatusValue As Integer
        Public Property nStatus() As Integer
            Get
                nStatus = nStatusValue
            End Get
            Set(ByVal Value As Integer)
                nStatusValue = Value
            End Set
        End Property
        Private sBidGroupValue As String
        ''' <summary>
        ''' Empty string means the item belongs to no group. Deleting a group sets this to "" for
        ''' every member.
        ''' </summary>
        Public Property sBidGroup() As String
            Get
                sBidGroup = sBidGroupValue
            End Get
            Set(ByVal Value As String)
                sBidGroupValue = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Per-item refresh, alarm and auto bid options. Deleting a group with Yes turns off
    ''' bAutoBidAtNSecs and stops tmrAutoBidAtNSecs for each member.
    ''' </summary>
    Public Class MyObjectsSettings
        Public nRefreshInterval As Integer
        Public bFastestRefreshAfterNSecs As Boolean
        Public nFastestRefreshAfterNSecs As Integer
        Public bSetOutbidAlarm As Boolean
        Public bSetPriceChangeAlarm As Boolean
        Public bSetAlarmAfterNSecs As Boolean
        Public nSetAlarmAfterNSecs As Integer
        Public bAutoBidAtNSecs As Boolean
        Public nAutoBidAtNSecs As Integer
        Public dAutoBidMaxPrice As Decimal
        Public nAutoBidQty As Integer
        Public tmrFastestRefresh As Windows.Forms.Timer
        Public tmrSetAlarmAfterNSecs As Windows.Forms.Timer
        Public tmrAutoBidAtNSecs As Windows.Forms.Timer
    End Class

    Public Class HighlightPropClass
        Public o_RowRef As Object
        Public nCol As Integer
        Public nTimeLeft As Integer
    End Class

#Region "Delete Group"
    Private Sub DeleteGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteGroupToolStripMenuItem.Click
        Dim bAns As MsgBoxResult
        Dim tmpMyObjs As MyObjectsClass
        Dim bFlagToDelGroup As Boolean = False
        'check for auto bid at n secs property
        For nCntr As Integer = 1 To c_MyObjs.Count
            tmpMyObjs = c_MyObjs.Item(nCntr)
            ' Group membership is matched on the node's display text, so two groups with the same
            ' text cannot be told apart. The check stops at the first member with auto bid on.
            ' Only that case leads to the three-way question; otherwise a plain confirmation is
            ' asked.
            If tmpMyObjs.sBidGroup = tvMain.SelectedNode.Text And tmpMyObjs.settings.bAutoBidAtNSecs = True Then
                bFlagToDelGroup = True
                Exit For
            End If
        Next

        If bFlagToDelGroup = True Then
            ' The button flags add up to 3, the Yes/No/Cancel style, despite the names. That is
            ' why the answer can be compared with vbYes below and why No is also possible.
            bAns = MsgBox("Shall I also disable auto bidding" & vbCrLf & "for all members of this group?", vbQuestion + vbOKCancel + vbAbortRetryIgnore, "Delete Group")

            ' Both Yes and No remove the group and clear every member's group name. Only Yes also
            ' turns off auto bidding and stops each member's auto bid timer. Cancel leaves
            ' everything as it was.
            If Not bAns = vbCancel Then
                For nCntr As Integer = 1 To c_MyObjs.Count
                    tmpMyObjs = c_MyObjs.Item(nCntr)
                    If tmpMyObjs.sBidGroup = tvMain.SelectedNode.Text Then
                        tmpMyObjs.sBidGroup = ""
                        If bAns = vbYes Then
                            tmpMyObjs.settings.bAutoBidAtNSecs = False
                            tmpMyObjs.settings.tmrAutoBidAtNSecs.Stop()
                        End If
                    End If
                Next

                ' The member loop above reads tvMain.SelectedNode.Text on every pass, so the node
                ' must be removed only after that loop. Removing it first would change which node
                ' is selected, and the loop would match the wrong group name.
                tvMain.SelectedNode.Remove()
                Dim tmpToolStripMenuItem As ToolStripMenuItem
                ContextMenuStrip2.Items.Clear() 'clear existing bid group (submenuitem of remove itemmenuitem)
                'load bid group menu items
                For nCntr As Integer = 0 To tvMain.Nodes(0).Nodes(2).Nodes.Count - 1
                    ' The bid group submenu is rebuilt from the children of the third child of the
                    ' first root node. Each item's Name is set to the group text, so groups can
                    ' later be found by key. The tree layout must keep that node at that position.
                    tmpToolStripMenuItem = CType(ContextMenuStrip2.Items.Add(tvMain.Nodes(0).Nodes(2).Nodes(nCntr).Text), ToolStripMenuItem)
                    tmpToolStripMenuItem.Name = tvMain.Nodes(0).Nodes(2).Nodes(nCntr).Text
                    tmpToolStripMenuItem.CheckOnClick = True
                Next
            End If

        Else

            ' Only No cancels here. This branch is reached only when no member of the group has
            ' auto bid on, so there are no timers to stop; the members still leave the group.
            bAns = MsgBox("Confirm delete?", vbQuestion + vbYesNo, "Delete Group")
            If Not bAns = vbNo Then
                For nCntr As Integer = 1 To c_MyObjs.Count
                    tmpMyObjs = c_MyObjs.Item(nCntr)
                    If tmpMyObjs.sBidGroup = tvMain.SelectedNode.Text Then tmpMyObjs.sBidGroup = ""
                Next
                tvMain.SelectedNode.Remove()
                Dim tmpToolStripMenuItem As ToolStripMenuItem
                ContextMenuStrip2.Items.Clear() 'clear existing bid group (submenuitem of remove itemmenuitem)
                'load bid group menu items
                For nCntr As Integer = 0 To tvMain.Nodes(0).Nodes(2).Nodes.Count - 1
                    tmpToolStripMenuItem = CType(ContextMenuStrip2.Items.Add(tvMain.Nodes(0).Nodes(2).Nodes(nCntr).Text), ToolStripMenuItem)
                    tmpToolStripMenuItem.Name = tvMain.Nodes(0).Nodes(2).Nodes(nCntr).Text
                    tmpToolStripMenuItem.CheckOnClick = True
                Next
            End If

        End If


        ' Mono leaves no node selected once the selected one is removed; Bid Groups takes it.
        If IsNothing(tvMain.SelectedNode) Then tvMain.SelectedNode = tvMain.Nodes(0).Nodes(2)

        ' With no groups left, the entry that opens the bid group submenu is removed from the row
        ' menu by key.
        If ContextMenuStrip2.Items.Count = 0 Then
            ContextMenuStrip1.Items.RemoveByKey("BidGrpsToolStripMenuItem")
        End If
    End Sub
#End Region


#Region "Grid Events"
    Private Sub grdMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMain.MouseDown
        Dim hti As DataGridView.HitTestInfo
        Dim nColIndex As Integer

        ' The grid's context menu is swapped on mouse down, so the menu that opens on this
        ' right-click matches what was clicked.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            hti = grdMain.HitTest(e.X, e.Y)
            If hti.RowIndex <> -1 Then
                nColIndex = hti.ColumnIndex
                If nColIndex = -1 Then nColIndex = 0
                ' Moving the current cell to the clicked row lets the row menu act on the row
                ' under the mouse, not on the previously selected one.
                grdMain.CurrentCell = grdMain.Rows(hti.RowIndex).Cells("Item")

                grdMain.ContextMenuStrip = Me.ContextMenuStrip1
            Else
                grdMain.ContextMenuStrip = Me.cmsColumns
            End If
        End If
    End Sub

    Private Sub tmrUpdatePrice_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdatePrice.Tick
        Dim tmpMyObj As MyObjectsClass
        Dim tmpObject As Object
        For nCntr As Integer = 1 To c_MyObjs.Count
            tmpMyObj = c_MyObjs.Item(nCntr)
            ' Only BIDDING and BUY_IT_NOW items count down between refreshes. Other status values
            ' keep their last time left unchanged.
            If tmpMyObj.nStatus = BIDDING Or tmpMyObj.nStatus = BUY_IT_NOW Then
                ' Val returns 0 for an empty or non-numeric string, so items without a countdown
                ' are skipped. A countdown that has reached 0 is also skipped and never goes
                ' negative. Example: "125" becomes "124" on this tick.
                tmpObject = Val(tmpMyObj.sPrevTimeLeft)
                If tmpObject <> 0 Then
                    tmpMyObj.sPrevTimeLeft = (tmpObject - 1).ToString()
                    ' A grid row of -1 means the item has no row, so only the grid update is
                    ' skipped. CheckAlarms still runs after the End If on the same line with the
                    ' new seconds value.
                    If tmpMyObj.nActualGridRow <> -1 Then
                        grdMain.Rows(tmpMyObj.nActualGridRow).Cells("TimeLeft").Value = ConvertToHourMinSec(tmpMyObj.sPrevTimeLeft)
                    End If: Call CheckAlarms(tmpMyObj, Val(tmpMyObj.sPrevTimeLeft))
                End If
            End If
        Next
    End Sub

    Private Sub grdMain_ColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grdMain.ColumnDisplayIndexChanged
        ' set auto size mode - needed to properly display first column
        e.Column.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
        ' After a drag, the column now last among displayed columns gets Fill, so the grid still
        ' reaches its right edge. Hidden columns are not counted.
        Dim lastColumn As DataGridViewColumn
        lastColumn = LastDisplayedColumn()
        lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub


#End Region

#Region "Context Menu - Columns Option"

    ''' <summary>
    ''' The shown column with the highest DisplayIndex, or Nothing. Mono's
    ''' DataGridViewColumnCollection.GetLastColumn always returns Nothing, so it is worked out here.
    ''' </summary>
    Private Function LastDisplayedColumn() As DataGridViewColumn
        Return grdMain.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).LastOrDefault()
    End Function
    
    ''' <summary>
    ''' Checked is read as the state after the click, so False means the user just unticked the
    ''' column. Hiding assumes at least one column stays displayed, since LastDisplayedColumn returns
    ''' Nothing when none is.
    ''' </summary>
    Private Sub BidGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BidGroupToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If BidGroupToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("BidGroup").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            ' The last displayed column must be read before the column is made visible, because
            ' showing it changes which column LastDisplayedColumn returns.
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("BidGroup").Visible = True
            ' Rule kept by these handlers: the last displayed column fills the grid. If the
            ' revealed column lands after the current last one, it takes Fill and the old last
            ' goes back to NotSet. Otherwise the old last keeps Fill.
            If grdMain.Columns("BidGroup").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("BidGroup").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the BidGroup handler, applied to the ItemNo column.
    ''' </summary>
    Private Sub ItemNoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemNoToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If ItemNoToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("ItemNo").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("ItemNo").Visible = True
            If grdMain.Columns("ItemNo").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("ItemNo").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the BidGroup handler, applied to the CurrentBid column.
    ''' </summary>
    Private Sub CurrentBidToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentBidToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If CurrentBidToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("CurrentBid").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("CurrentBid").Visible = True
            If grdMain.Columns("CurrentBid").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("CurrentBid").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the BidGroup handler, applied to the TimeLeft column.
    ''' </summary>
    Private Sub TimeLeftToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeLeftToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If TimeLeftToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("TimeLeft").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("TimeLeft").Visible = True
            If grdMain.Columns("TimeLeft").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("TimeLeft").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the BidGroup handler, applied to the History column.
    ''' </summary>
    Private Sub HistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If HistoryToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("History").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("History").Visible = True
            If grdMain.Columns("History").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("History").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the BidGroup handler, applied to the HighBidder column.
    ''' </summary>
    Private Sub HighBidderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighBidderToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If HighBidderToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("HighBidder").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("HighBidder").Visible = True
            If grdMain.Columns("HighBidder").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("HighBidder").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the BidGroup handler, applied to the AutobidAmt column.
    ''' </summary>
    Private Sub AutobidAmtToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutobidAmtToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If AutobidAmtToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("AutobidAmt").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("AutobidAmt").Visible = True
            If grdMain.Columns("AutobidAmt").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("AutobidAmt").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the BidGroup handler, applied to the AutobidAt column.
    ''' </summary>
    Private Sub AutobidAtToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutobidAtToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If AutobidAtToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("AutobidAt").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("AutobidAt").Visible = True
            If grdMain.Columns("AutobidAt").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("AutobidAt").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the BidGroup handler, applied to the Seller column.
    ''' </summary>
    Private Sub SellerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SellerToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If SellerToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("Seller").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("Seller").Visible = True
            If grdMain.Columns("Seller").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("Seller").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the BidGroup handler, applied to the Shipping column.
    ''' </summary>
    Private Sub ShippingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShippingToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If ShippingToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("Shipping").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("Shipping").Visible = True
            If grdMain.Columns("Shipping").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("Shipping").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same show/hide rule as the BidGroup handler, applied to the Qty column.
    ''' </summary>
    Private Sub QtyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QtyToolStripMenuItem.Click
        Dim lastColumn As DataGridViewColumn
        If QtyToolStripMenuItem.Checked = False Then ' hide column
            grdMain.Columns("Qty").Visible = False
            ' get last visible column
            lastColumn = LastDisplayedColumn()
            ' set its fill type so that table fill up the grid
            lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            lastColumn = LastDisplayedColumn() ' get before setting col to visible as it messes with the collection
            grdMain.Columns("Qty").Visible = True
            If grdMain.Columns("Qty").DisplayIndex > lastColumn.DisplayIndex Then
                grdMain.Columns("Qty").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            Else
                lastColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        End If
    End Sub
#End Region

#Region "Check for Updates"
    Private Sub CheckForUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        Dim nStatus As Integer

        ' With no network, the user is told to retry and CheckForUpdate is not called.
        If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable = False Then
            MsgBox("Unable to check now. Please try again later", vbExclamation, "Network Down")
            Exit Sub
        End If

        nStatus = CheckForUpdate()
        ' Yes leads to the restart note. Ok means no update, which shows the up-to-date message.
        ' Any other result shows nothing more.
        If nStatus = MsgBoxResult.Yes Then
            MsgBox("Please restart yaBee once update is completed.", vbInformation, "Note")
        ElseIf nStatus = MsgBoxResult.Ok Then ' = MsgBoxResult.Ok when no update
            MsgBox("Your software is up-to-date.", vbInformation, "Check for Update")
        End If
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Leaves 130 pixels of the strip beside the label. Example: a strip 800 pixels wide gives
        ' a label 670 pixels wide.
        tsslMain.Width = ssMain.Width - 130
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim nStatus As Integer
        ' Runs only when the update-check option is set. Unlike the menu command, there is no
        ' network check here and no message when the software is already current.
        If _bCheckforUpdates = True Then
            nStatus = CheckForUpdate()
            If nStatus = MsgBoxResult.Yes Then
                MsgBox("Please restart yaBee once update is completed.", vbInformation, "Note")
            End If
        End If
    End Sub
#End Region

End Class
