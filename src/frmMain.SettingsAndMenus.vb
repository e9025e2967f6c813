' Saves and restores the main form's layout and its list of watched items as "&key=value&" text,
' and handles the form's toolbar, menus, grid sorting and context menus. SaveSettings writes
' url.txt with two lines per item (settings, then page URL), one .htm file per item under Items,
' and settings.txt with a window line and a column line. GetSettings reads settings.txt back, and
' GetItemSettings turns one url.txt settings line into an item's settings. Every value is read
' through GetValue, and the code treats a returned "-1" as a missing key. Items live in c_MyObjs,
' indexed from 1, and grid columns are found by name.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses one settings line in the format SaveSettings writes for each item. The keys need not
    ''' be in order, since each is looked up by name. CBool has no error handling around it here, so
    ''' a flag value other than True/False text or a number throws to the caller.
    ''' </summary>
    Public Sub GetItemSettings(ByRef obj As MyObjectsClass, ByVal sSettings As String)

        obj.sItemNo = GetValue(sSettings, "&itemno=", "&")

        ' A new settings object replaces any earlier one, so no earlier settings value carries
        ' over into the new one.
        obj.settings = New MyObjectsSettings
        obj.settings.nRefreshInterval = Val(GetValue(sSettings, "&interval=", "&"))
        ' The item's refresh timer takes the saved interval in milliseconds; a Windows Forms timer
        ' rejects an interval below 1.
        obj.tmr.Interval = obj.settings.nRefreshInterval
        obj.settings.bFastestRefreshAfterNSecs = CBool(GetValue(sSettings, "&dofastestrefresh=", "&"))
        obj.settings.nFastestRefreshAfterNSecs = Val(GetValue(sSettings, "&fastestrefresh=", "&"))
        obj.settings.bSetOutbidAlarm = CBool(GetValue(sSettings, "&outbidalarm=", "&"))
        obj.settings.bSetPriceChangeAlarm = CBool(GetValue(sSettings, "&pricechangealarm=", "&"))
        obj.settings.bSetAlarmAfterNSecs = CBool(GetValue(sSettings, "&b_setalarmafternsecs=", "&"))
        obj.settings.nSetAlarmAfterNSecs = Val(GetValue(sSettings, "&setalarmafternsecs=", "&"))
        obj.settings.bAutoBidAtNSecs = CBool(GetValue(sSettings, "&autobid=", "&"))
        obj.settings.nAutoBidAtNSecs = Val(GetValue(sSettings, "&autobidatnsecs=", "&"))
        obj.settings.dAutoBidMaxPrice = Val(GetValue(sSettings, "&autobidmaxprice=", "&"))
        obj.settings.nAutoBidQty = Val(GetValue(sSettings, "&autobidqty=", "&"))

        ' All three timers start disabled and get no interval here; other code must set an
        ' interval and enable them. The fast-refresh and alarm timers both tick into
        ' UpdateEbayItemValues, while the auto-bid timer has its own handler.
        obj.settings.tmrAutoBidAtNSecs = New Timer
        AddHandler obj.settings.tmrAutoBidAtNSecs.Tick, AddressOf tmrAutoBidAtNSecs_Tick
        obj.settings.tmrAutoBidAtNSecs.Enabled = False

        obj.settings.tmrFastestRefresh = New Timer
        AddHandler obj.settings.tmrFastestRefresh.Tick, AddressOf UpdateEbayItemValues
        obj.settings.tmrFastestRefresh.Enabled = False

        obj.settings.tmrSetAlarmAfterNSecs = New Timer
        AddHandler obj.settings.tmrSetAlarmAfterNSecs.Tick, AddressOf UpdateEbayItemValues
        obj.settings.tmrSetAlarmAfterNSecs.Enabled = False

    End Sub

    Private Sub grdMain_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdMain.CellMouseMove

    End Sub
    Private Sub tsbBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbBack.Click
        wbMain.GoBack()
    End Sub

    Private Sub tsbForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbForward.Click
        wbMain.GoForward()
    End Sub

    Private Sub tsbStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbStop.Click
        wbMain.Stop()
    End Sub

    Private Sub tsbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRefresh.Click
        wbMain.Refresh()
    End Sub

    Private Sub tsbHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHome.Click
        ' _sMyEbaySite falls back to my.ebay.com in GetSettings when no site was saved.
        wbMain.Navigate(_sMyEbaySite)
    End Sub

    ''' <summary>
    ''' The Items folder and url.txt are deleted before writing, so items removed since the last
    ''' save leave no old files behind. With no items, url.txt is not recreated at all. Paths are
    ''' relative to the current working directory.
    ''' </summary>
    Public Sub SaveSettings()
        Dim sColumns As String
        Dim sSetting As String
        Dim sItemPath As String
        Dim swUrl As StreamWriter
        Dim swSetting As StreamWriter
        Dim swItemDetails As StreamWriter
        Dim obj As MyObjectsClass
        Dim i As Integer


        If Directory.Exists(".\Items") Then
            Directory.Delete(".\Items", True)
        End If
        If File.Exists(".\url.txt") Then
            File.Delete(".\url.txt")
        End If

        If c_MyObjs.Count > 0 Then

            Directory.CreateDirectory(".\Items")
            swUrl = File.CreateText(".\url.txt")

            For i = 1 To c_MyObjs.Count
                obj = c_MyObjs.Item(i)
                ' The trailing "&" ends the last value, so GetValue can find it with "&" as the
                ' end marker. Booleans are written as True/False, which CBool reads back in
                ' GetItemSettings.
                sSetting = String.Format("&itemno={0}&interval={1}&dofastestrefresh={2}&fastestrefresh={3}&outbidalarm={4}&pricechangealarm={5}&b_setalarmafternsecs={6}&setalarmafternsecs={7}&autobid={8}&autobidatnsecs={9}&autobidmaxprice={10}&autobidqty={11}&" _
                , obj.sItemNo, obj.settings.nRefreshInterval, obj.settings.bFastestRefreshAfterNSecs, _
                obj.settings.nFastestRefreshAfterNSecs, obj.settings.bSetOutbidAlarm, obj.settings.bSetPriceChangeAlarm, _
                obj.settings.bSetAlarmAfterNSecs, obj.settings.nSetAlarmAfterNSecs, obj.settings.bAutoBidAtNSecs, _
                obj.settings.nAutoBidAtNSecs, obj.settings.dAutoBidMaxPrice, obj.settings.nAutoBidQty)

                swUrl.WriteLine(sSetting)
                ' The reader must take url.txt in pairs: a settings line, then the page URL.
                swUrl.WriteLine(obj.uriItemPage.AbsoluteUri)
                ' The file name comes from the item's position in c_MyObjs, so the third item is
                ' written to item0003.htm, matching the third pair of lines in url.txt.
                sItemPath = ".\Items\item" & i.ToString("0000") & ".htm"
                swItemDetails = File.CreateText(sItemPath)
                swItemDetails.WriteLine(obj.sXMLItemDetails)
                swItemDetails.Flush()
                swItemDetails.Close()
            Next
            swUrl.Flush()
            swUrl.Close()

        End If

        If File.Exists(".\settings.txt") Then
            File.Delete(".\settings.txt")
        End If

        ' WindowState is written as its enum name, such as Maximized or Normal. GetSettings treats
        ' any value other than Maximized as Normal.
        sSetting = String.Format("&windowstate={0}&windowwidth={1}&windowheight={2}&windowposleft={3}&windowpostop={4}&vertsplitter={5}&horizsplitter={6}&rowheaderswidth={7}&treeviewselection={8}&siteid={9}&myebay={10}&checkupdate={11}&", _
                                           WindowState, Size.Width, Size.Height, Left, Top, SplitContainer2.SplitterDistance, _
                                           SplitContainer1.SplitterDistance, grdMain.RowHeadersWidth, tvMain.SelectedNode.Text, _sSiteIDName, _sMyEbaySite, _bCheckforUpdates.ToString)
        swSetting = File.CreateText(".\settings.txt")
        swSetting.WriteLine(sSetting)

        sColumns = ""
        ' Keys are numbered by DisplayIndex, not by collection index, so the saved order is the
        ' order on screen. If "Item" was dragged to the left edge, this writes &colname0=Item.
        For i = 0 To grdMain.Columns.Count - 1
            sColumns = sColumns & "&colname" & grdMain.Columns.Item(i).DisplayIndex.ToString & "=" & grdMain.Columns.Item(i).Name
            sColumns = sColumns & "&coltext" & grdMain.Columns.Item(i).DisplayIndex.ToString & "=" & grdMain.Columns.Item(i).HeaderText
            sColumns = sColumns & "&colvisible" & grdMain.Columns.Item(i).DisplayIndex.ToString & "=" & grdMain.Columns.Item(i).Visible.ToString
            sColumns = sColumns & "&colwidth" & grdMain.Columns.Item(i).DisplayIndex.ToString & "=" & grdMain.Columns.Item(i).Width.ToString
        Next

        swSetting.WriteLine(sColumns & "&")
        swSetting.Flush()
        swSetting.Close()

        ' Bid groups are saved last, through frmGroupBid.
        frmGroupBid.SaveBidGroups()
    End Sub
    Private Sub GetSettings()
        ' A statement that throws is skipped and execution goes on with the next one. So a missing
        ' file or a bad value only skips the affected settings and does not stop the load.
        On Error Resume Next

        Dim sColumns As String
        Dim sNames As String
        Dim sTexts As String
        Dim sWidths As String
        Dim bVisible As Boolean
        Dim sColName As String
        Dim srSettings As New StreamReader(".\settings.txt")
        Dim sAllSettings As String
        Dim nWindowWidth As Integer
        Dim nWindowHeight As Integer
        Dim nWindowTop As Integer
        Dim nWindowLeft As Integer
        Dim tscbm As ToolStripMenuItem
        Dim i As Integer


        ' The first tree node is selected while loading. The saved selection text is only stored
        ' in tvMain.Tag below and is not applied here.
        tvMain.SelectedNode = tvMain.Nodes.Item(0)


        ' primary settings line
        sAllSettings = srSettings.ReadLine()

        sColName = GetValue(sAllSettings, "&windowstate=", "&")
        If sColName = "Maximized" Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If


        nWindowWidth = Val(GetValue(sAllSettings, "&windowwidth=", "&"))
        nWindowHeight = Val(GetValue(sAllSettings, "&windowheight=", "&"))
        nWindowTop = Val(GetValue(sAllSettings, "&windowpostop=", "&"))
        nWindowLeft = Val(GetValue(sAllSettings, "&windowposleft=", "&"))
        ' Both width and height must be present before the size is applied. Val("-1") gives -1,
        ' which is how a missing key shows up here.
        If nWindowWidth <> -1 And nWindowHeight <> -1 Then
            Me.Size = New Size(nWindowWidth, nWindowHeight)
        End If

        If nWindowLeft <> -1 And nWindowTop <> -1 Then
            Me.Top = nWindowTop
            Me.Left = nWindowLeft
        Else
            ' Without a saved position the form is centered, which only takes effect while the
            ' form has not been shown yet.
            Me.StartPosition = FormStartPosition.CenterScreen
        End If
        SplitContainer2.SplitterDistance = Val(GetValue(sAllSettings, "&vertsplitter=", "&"))
        SplitContainer1.SplitterDistance = Val(GetValue(sAllSettings, "&horizsplitter=", "&"))
        tvMain.Tag = GetValue(sAllSettings, "&treeviewselection=", "&")
        _sSiteIDName = GetValue(sAllSettings, "&siteid=", "&")
        _sMyEbaySite = GetValue(sAllSettings, "&myebay=", "&")
        _bCheckforUpdates = CBool(GetValue(sAllSettings, "&checkupdate=", "&"))
        ' A missing site name falls back to US, and a missing or empty My eBay address falls back
        ' to my.ebay.com.
        If _sSiteIDName = "-1" Then
            _sSiteIDName = "US"
        End If
        If _sMyEbaySite = "-1" Or _sMyEbaySite = "" Then
            _sMyEbaySite = "my.ebay.com"
        End If


        ' setup up headings index
        sColumns = srSettings.ReadLine()

        ' Len treats a missing line as length 0, so a settings file with only the window line gets
        ' the default twelve-column layout.
        If Len(sColumns) = 0 Then
            sColumns = "&colname0=BidGroup&coltext0=BG&colvisible0=False&colwidth0=28&colname1=ItemNo&coltext1=Item No&colvisible1=False&colwidth1=100&colname2=Item&coltext2=Item&colvisible2=True&colwidth2=280&colname3=Seller&coltext3=Seller&colvisible3=False&colwidth3=73&colname4=Shipping&coltext4=Shipping&colvisible4=False&colwidth4=73&colname5=History&coltext5=History&colvisible5=True&colwidth5=62&colname6=HighBidder&coltext6=High Bidder&colvisible6=True&colwidth6=69&colname7=CurrentBid&coltext7=Current Bid&colvisible7=True&colwidth7=75&colname8=AutobidAmt&coltext8=Autobid Amt&colvisible8=False&colwidth8=76&colname9=AutobidAt&coltext9=Autobid In&colvisible9=False&colwidth9=101&colname10=Qty&coltext10=Qty&colvisible10=False&colwidth10=30&colname11=TimeLeft&coltext11=Time Left&colvisible11=True&colwidth11=97&"
        End If

        grdMain.Columns.Clear()
        grdMain.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders

        ' At most 21 columns, numbered 0 to 20, are read. The loop stops at the first missing
        ' colname, so a gap in the numbering ends the list.
        For i = 0 To 20
            sNames = GetValue(sColumns, "&colname" & i.ToString & "=", "&")
            If sNames = "-1" Then
                Exit For
            End If
            sTexts = GetValue(sColumns, "&coltext" & i.ToString & "=", "&")
            sWidths = GetValue(sColumns, "&colwidth" & i.ToString & "=", "&")
            bVisible = CBool(GetValue(sColumns, "&colvisible" & i.ToString & "=", "&"))
            grdMain.Columns.Add(sNames, sTexts)
            ' Item(i) is the column just added, because the grid was cleared and columns are added
            ' in key order. Each column starts hidden and is shown only when its saved flag is
            ' True.
            grdMain.Columns.Item(i).Visible = False
            grdMain.Columns.Item(sNames).Width = Val(sWidths)
            If bVisible Then
                grdMain.Columns.Item(sNames).Visible = True
                ' The matching View menu entry is found by name, for example
                ' "CurrentBidToolStripMenuItem", and is checked only when it exists. Entries for
                ' hidden columns are not unchecked here.
                tscbm = ColumnsToolStripMenuItem.DropDownItems(sNames & "ToolStripMenuItem")
                If Not (IsNothing(tscbm)) Then
                    tscbm.Checked = True
                End If
            End If
        Next
        ' The Item column is always shown, whatever its saved flag says.
        grdMain.Columns.Item("Item").Visible = True
        ' The rightmost visible column takes up any width left over in the grid.
        LastDisplayedColumn().AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        srSettings.Close()

    End Sub

    Private Sub RefreshItemsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshItemsToolStripMenuItem.Click
        ' Reloading runs the tree selection handler with Nothing arguments, so that handler must
        ' not rely on sender or e.
        tvMain_AfterSelect(Nothing, Nothing)
    End Sub

    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Windows.Forms.Keys.F5 Then
            tvMain_AfterSelect(Nothing, Nothing)
        ElseIf e.KeyCode = Windows.Forms.Keys.Delete Then
            ' Delete on the form goes through the same path as the toolbar delete button.
            tsbDel_Click(sender, e)
        End If
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        frmHelp.ShowDialog(Me)
    End Sub

    Private Sub ViewHistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewHistoryToolStripMenuItem.Click
        frmHistory.Show(Me)
    End Sub
    Private Sub RegisterationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub PurchaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseToolStripMenuItem.Click
        frmRegister.ShowDialog(Me)
    End Sub

    Private Sub ReloginToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloginToolStripMenuItem.Click
        Dim i As Integer
        Dim sSiteIDBefore As String
        Dim sItemDetailsUri As String

        Try
            ' The site code is saved before login so that a change made in the login dialog can be
            ' detected after it closes.
            sSiteIDBefore = _sSiteIDCode
            ' Closing the shared instance first means the login dialog opens fresh. Its exit
            ' button is relabelled "&Close", with C as the keyboard shortcut.
            frmGenLogin.Close()
            frmGenLogin.btnExit.Text = "&Close"
            frmGenLogin.ShowDialog(Me)

            ' Items are downloaded again only when the site code changed during login. A client
            ' still busy with a download finishes it; its next refresh uses the new address.
            If sSiteIDBefore <> _sSiteIDCode Then
                For i = 1 To c_MyObjs.Count
                    Me.o_MyObj = CType(c_MyObjs.Item(i), MyObjectsClass)
                    ' The item's details address is rebuilt with the new site code and the same
                    ' item number.
                    sItemDetailsUri = "http://open.api.ebay.com/shopping?callname=GetSingleItem&siteid=" & _sSiteIDCode & _
                            "&appid=YOUR-EBAY-APP-ID&responseencoding=XML&version=" & EBAY_API_VER & "&" & _
                            "IncludeSelector=Details,ShippingCosts&ItemID=" & o_MyObj.sItemNo

                    o_MyObj.uriItemDetails = New Uri(sItemDetailsUri)
                    If Not o_MyObj.wc.IsBusy Then o_MyObj.wc.DownloadStringAsync(o_MyObj.uriItemDetails)
                    ' The completed flag is cleared for every item, whether or not a download was
                    ' started for it.
                    o_MyObj.bDocumentCompleted = False
                Next i
            End If

        Catch ex As Exception
            ' A failure during login or rebuilding the addresses is only written to the console,
            ' and the items not yet reached keep their old address.
            Console.WriteLine(ex.Message)
        End Try

    End Sub

    Private Sub txtItemNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemNo.KeyPress
        If e.KeyChar = vbCr Then
            ' Marking Enter as handled stops the text box from processing the key press itself.
            ' The item is added on key up instead.
            e.Handled = True
        End If
    End Sub

    Private Sub txtItemNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemNo.KeyUp
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tsbAdd_Click(sender, e)
        End If
    End Sub

    Private Sub SettingsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem1.Click
        frmGenSettings.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Item, CurrentBid, History and TimeLeft get custom ordering. For other columns e.Handled
    ''' stays False, so the grid's own comparison is used.
    ''' </summary>
    Private Sub grdMain_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles grdMain.SortCompare
        Dim sColToCompare As String
        Dim decPrice1 As Decimal
        Dim decPrice2 As Decimal
        Dim lngTime1 As Long
        Dim lngTime2 As Long

        'compare the item description
        sColToCompare = e.Column.Name

        If sColToCompare = "Item" Then

            ' Item descriptions are compared as text. Only a tie falls through to compare by time
            ' left.
            e.SortResult = String.Compare(grdMain.Rows.Item(e.RowIndex1).Cells("Item").Value, grdMain.Rows.Item(e.RowIndex2).Cells("Item").Value)
            If e.SortResult <> 0 Then
                e.Handled = True
                Exit Sub
            End If

            'equal descriptions are ordered by time left
            sColToCompare = "TimeLeft"
        End If

        If sColToCompare = "CurrentBid" Then
            ' Current bid is compared by the number stored in the cell's Tag, not by the displayed
            ' text.
            decPrice1 = Val(grdMain.Rows.Item(e.RowIndex1).Cells("CurrentBid").Tag)
            decPrice2 = Val(grdMain.Rows.Item(e.RowIndex2).Cells("CurrentBid").Tag)
            e.SortResult = decPrice1.CompareTo(decPrice2)
            e.Handled = True

        ElseIf sColToCompare = "History" Then
            e.SortResult = Decimal.Compare(Val(grdMain.Rows.Item(e.RowIndex1).Cells("History").Value), Val(grdMain.Rows.Item(e.RowIndex2).Cells("History").Value))
            e.Handled = True

        ElseIf sColToCompare = "TimeLeft" Then
            ' If either Tag starts with "999", both tags are compared as strings. Otherwise they
            ' are compared as numbers, so tags 45 and 120 sort as 45 before 120, while as strings
            ' "120" would come first.
            If Mid(grdMain.Rows.Item(e.RowIndex1).Cells("TimeLeft").Tag, 1, 3) = "999" _
                    Or Mid(grdMain.Rows.Item(e.RowIndex2).Cells("TimeLeft").Tag, 1, 3) = "999" Then
                e.SortResult = String.Compare(grdMain.Rows.Item(e.RowIndex1).Cells("TimeLeft").Tag, grdMain.Rows.Item(e.RowIndex2).Cells("TimeLeft").Tag)
            Else
                lngTime1 = Val(grdMain.Rows.Item(e.RowIndex1).Cells("TimeLeft").Tag)
                lngTime2 = Val(grdMain.Rows.Item(e.RowIndex2).Cells("TimeLeft").Tag)

                e.SortResult = lngTime1.CompareTo(lngTime2)
            End If
            ' Equal times left are ordered by the item description, so ties still get a fixed
            ' order.
            If e.SortResult = 0 Then
                e.SortResult = String.Compare(grdMain.Rows.Item(e.RowIndex1).Cells("Item").Value.ToString() _
                                              , grdMain.Rows.Item(e.RowIndex2).Cells("Item").Value.ToString())
            End If
            e.Handled = True

        End If


    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' If the item collection was never created, closing saves nothing.
        If IsNothing(c_MyObjs) Then
            Return
        End If
        ' The closing flag is set before saving so other code can see that the form is shutting
        ' down.
        gbFormClosing = True
        SaveSettings()

    End Sub

    ''' <summary>
    ''' Opens the bid-group menu with a check mark only on the current row item's group. The lookup
    ''' is by menu item Name, so each group's menu item must be named after its group. A group with
    ''' no matching item leaves every entry unchecked.
    ''' </summary>
    Private Sub ContextMenuStrip2_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        Dim i As Integer
        Dim tsmi As ToolStripMenuItem


        If grdMain.RowCount = 0 Then
            Exit Sub
        End If


        Dim obj As MyObjectsClass = CType(c_MyObjs.Item(GetObjectIndex(grdMain.CurrentRow.Index)), MyObjectsClass)

        For i = 0 To ContextMenuStrip2.Items.Count - 1
            tsmi = CType(ContextMenuStrip2.Items.Item(i), ToolStripMenuItem)
            tsmi.Checked = False
        Next

        tsmi = CType(ContextMenuStrip2.Items.Item(obj.sBidGroup), ToolStripMenuItem)
        If Not (IsNothing(tsmi)) Then
            tsmi.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Clicking the item's current group removes the item from it. Clicking another group moves the
    ''' item there, and the list reloads when the item was in the group shown in the tree. This
    ''' comparison uses the menu text, not the Name used when opening.
    ''' </summary>
    Private Sub ContextMenuStrip2_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip2.ItemClicked
        If grdMain.RowCount = 0 Then
            Exit Sub
        End If
        Dim i As Integer

        Dim obj As MyObjectsClass = CType(c_MyObjs.Item(GetObjectIndex(grdMain.CurrentRow.Index)), MyObjectsClass)

        If e.ClickedItem.Text = obj.sBidGroup Then
            obj.sBidGroup = ""
            ' When a bid group is being viewed in the tree, the list reloads so the item that left
            ' the group disappears.
            If Not IsNothing(tvMain.SelectedNode.Parent) AndAlso tvMain.SelectedNode.Parent.Text = "Bid Groups" Then
                RefreshItemsToolStripMenuItem_Click(Nothing, Nothing)
            End If
        Else

            For i = 0 To ContextMenuStrip2.Items.Count - 1
                Dim tsmi As ToolStripMenuItem = CType(ContextMenuStrip2.Items.Item(i), ToolStripMenuItem)
                tsmi.Checked = False
            Next

            Dim sBidGroup As String = obj.sBidGroup

            obj.sBidGroup = e.ClickedItem.Text

            If sBidGroup <> e.ClickedItem.Text And sBidGroup = tvMain.SelectedNode.Text Then
                RefreshItemsToolStripMenuItem_Click(Nothing, Nothing)
            End If
        End If

        ' The row is redrawn so the change of group shows in the grid.
        UpdateGridRow(obj, obj.nActualGridRow, False)
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        If grdMain.RowCount = 0 Then
            Exit Sub
        End If

        ' Menu actions are chosen by caption text, so renaming a menu item stops its case from
        ' matching.
        Dim obj As MyObjectsClass = CType(c_MyObjs.Item(GetObjectIndex(grdMain.CurrentRow.Index)), MyObjectsClass)

        Select Case e.ClickedItem.Text
            Case "Place Bid"
                ContextMenuStrip1.Close()
                ' Closing the shared form before setting obj and showing it again makes it open
                ' for the newly chosen item.
                frmBid.Close()
                frmBid.obj = obj
                frmBid.Show(Me)
            Case "Remove Item"
                ContextMenuStrip1.Close()
                tsbDel_Click(sender, e)

            Case "Item Settings"
                ' The settings dialog is closed, given the row's item, and then arranged for that
                ' item's status before it opens as a modal dialog.
                frmItemSettings.Close()
                ContextMenuStrip1.Close()
                frmItemSettings.obj = obj
                ' BUY_IT_NOW shows only the first group box, in a smaller window. ENDED or WON
                ' disables both boxes.
                If frmItemSettings.obj.nStatus = BUY_IT_NOW Then
                    frmItemSettings.GroupBox1.Enabled = True
                    frmItemSettings.GroupBox2.Visible = False
                    frmItemSettings.GroupBox2.Visible = False
                    frmItemSettings.Size = New Size(455, 217)
                ElseIf frmItemSettings.obj.nStatus = ENDED Or frmItemSettings.obj.nStatus = WON Then
                    frmItemSettings.GroupBox1.Enabled = False
                    frmItemSettings.GroupBox2.Enabled = False
                Else
                    frmItemSettings.GroupBox1.Enabled = True
                    frmItemSettings.GroupBox2.Visible = True
                    frmItemSettings.GroupBox2.Enabled = True
                End If
                frmItemSettings.ShowDialog(Me)
        End Select

    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' The title set here is the only difference from Edit set in this handler. Add starts with
        ' a white colour, and Edit takes the colour of the selected tree node.
        frmGroupBid.Text = "Add Group"
        frmGroupBid.btnColor.BackColor = Color.FromName("White")
        frmGroupBid.ShowDialog(Me)

    End Sub

    Private Sub EditGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditGroupToolStripMenuItem.Click
        frmGroupBid.Text = "Edit Group"
        frmGroupBid.btnColor.BackColor = tvMain.SelectedNode.BackColor
        frmGroupBid.ShowDialog(Me)

    End Sub

    Private Sub tvMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvMain.MouseDown
        ' Right-clicking selects the node under the pointer, so menu actions apply to it. Clicking
        ' blank space keeps the selected node.
        If Not IsNothing(tvMain.GetNodeAt(e.X, e.Y)) Then tvMain.SelectedNode = tvMain.GetNodeAt(e.X, e.Y)
    End Sub

End Class
