''' <summary>Items as the stand-in eBay server serves them.</summary>
Public Class ItemTests
    ''' <summary>
    ''' Joins the named cells of the item's row with "|". The row is found through RowOf, that is
    ''' through the item's own nActualGridRow, so a wrong row index shows up as wrong values.
    ''' </summary>
    Private Function Cells(ByVal frm As yaBee.frmMain, ByVal obj As yaBee.frmMain.MyObjectsClass, ParamArray sColumns() As String) As String
        Return String.Join("|", sColumns.Select(Function(c) CStr(Ui.RowOf(frm, obj).Cells(c).Value)))
    End Function

    <Fact>
    Public Sub AddAnItem()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   ' The item box is as wide as the designer made it, so it can be typed into.
                   Assert.InRange(frm.txtItemNo.Control.Width, frm.txtItemNo.Size.Width, Integer.MaxValue)
                   Dim obj = Ui.AddItem(frm, "110004")
                   Assert.Equal("New item added.", frm.tsslMain.Text)
                   Assert.Equal("Nintendo Game Boy Color Teal|USD 61.00|3|bob_c|retro_games_4u|5.00|1",
                                Cells(frm, obj, "Item", "CurrentBid", "History", "HighBidder", "Seller", "Shipping", "Qty"))
                   Assert.Matches("^4h \d\dm \d\ds$", Cells(frm, obj, "TimeLeft"))
                   Assert.Equal("Freight", Cells(frm, Ui.AddItem(frm, "110005"), "Shipping"))

                   ' An empty box does nothing; an unknown number and a second add are refused.
                   frm.txtItemNo.Text = " "
                   frm.tsbAdd.PerformClick()
                   Assert.Equal(2, frm.c_MyObjs.Count)
                   ' AddItem returns Nothing because no added object carries that number.
                   Assert.Null(Ui.AddItem(frm, "999999"))
                   Assert.Equal("Error adding item: Item 999999 is not valid", frm.tsslMain.Text)
                   Assert.Equal(2, frm.c_MyObjs.Count)
                   Ui.AddItem(frm, "110004")
                   Assert.Equal("Error adding item: Item 110004 already added", frm.tsslMain.Text)
                   Assert.Equal(2, frm.grdMain.RowCount)

                   ' Prices come with a dot whatever the user's locale.
                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                   obj = Ui.AddItem(frm, "110006")
                   ' The price is read with a dot as 24.99 whatever the culture. The grid cell,
                   ' though, is formatted in the current culture, with a comma.
                   Assert.Equal(24.99, obj.dCurrentPrice)
                   Assert.Equal("USD 24,99", Cells(frm, obj, "CurrentBid"))
               End Sub)
    End Sub

    <Fact>
    Public Sub LiveRefreshShowsNewBidsEndsAndWins()
        ' Using kills the StandIn process after the run and restores http_proxy and the default
        ' web proxy.
        Using New StandIn("timeline.txt")
            Ui.Run(Sub()
                       Dim frm = Ui.Start()
                       Dim oOutbid = Ui.AddItem(frm, "120001")
                       Dim oWon = Ui.AddItem(frm, "120002")
                       ' The first time-left text is kept to show later that refreshes update it.
                       Dim sTimeLeft As String = Cells(frm, oOutbid, "TimeLeft")
                       Assert.Equal("tester", Cells(frm, oOutbid, "HighBidder"))

                       ' Under 15 s left the items refresh every second; rival's bid lands at 8 s.
                       Assert.True(Ui.WaitFor(Function() Cells(frm, oOutbid, "HighBidder") = "rival"))
                       Assert.Equal("USD 20.50", Cells(frm, oOutbid, "CurrentBid"))
                       ' A changed price is highlighted LightGreen, and within 8 s it goes back to
                       ' White.
                       Assert.Equal(Color.LightGreen, Ui.RowOf(frm, oOutbid).Cells("CurrentBid").Style.BackColor)
                       Assert.NotEqual(sTimeLeft, Cells(frm, oOutbid, "TimeLeft"))
                       Assert.True(Ui.WaitFor(Function() Ui.RowOf(frm, oOutbid).Cells("CurrentBid").Style.BackColor = Color.White, 8))

                       Assert.True(Ui.WaitFor(Function() oOutbid.nStatus = ENDED And oWon.nStatus = WON))
                       Assert.Equal(Color.Crimson, Ui.RowOf(frm, oOutbid).DefaultCellStyle.ForeColor)
                       Assert.True(Ui.RowOf(frm, oOutbid).DefaultCellStyle.Font.Italic)
                       ' Once an item has ended, its TimeLeft cell shows a date and time instead
                       ' of a countdown.
                       Assert.Matches("^\d{4}-\d\d-\d\d, \d\d:\d\d:\d\d$", Cells(frm, oOutbid, "TimeLeft"))
                       Assert.Equal(Color.DarkGreen, Ui.RowOf(frm, oWon).DefaultCellStyle.ForeColor)
                       Assert.True(Ui.RowOf(frm, oWon).DefaultCellStyle.Font.Bold)

                       ' The history rows are flattened to "ItemNo Message" lines so that each
                       ' event can be looked for as a substring.
                       Dim sHistory = String.Join(vbLf, yaBee.My.MyProject.Forms.frmHistory.grdHistory.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ItemNo").Value & " " & r.Cells("Message").Value))
                       Assert.Contains("120001 Price changed from USD 10.00 to USD 20.50", sHistory)
                       Assert.Contains("120001 You have been outbid by rival", sHistory)
                       Assert.Contains("120001 Item ended", sHistory)
                       Assert.Contains("120002 You have won the bid", sHistory)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub TreeFiltersAndSorting()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   ' 110005 is added last, so All, which lists items in the order they were added,
                   ' shows it at the end.
                   For Each sItem In {"110004", "110006", "110008", "110009", "110005"}
                       Ui.AddItem(frm, sItem)
                   Next
                   Dim Shown = Function(sNode As String) As String
                                   ' Find with True searches the whole tree by node key, so each
                                   ' node's key must match the text used here.
                                   frm.tvMain.SelectedNode = frm.tvMain.Nodes.Find(sNode, True)(0)
                                   Return String.Join(",", frm.grdMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ItemNo").Value))
                               End Function
                   Assert.Equal("110004,110005,110006", Shown("Active"))
                   Assert.Equal("110004,110005", Shown("Bidding"))
                   Assert.Equal("110006", Shown("Buy It Now"))
                   Assert.Equal("110008,110009", Shown("Inactive"))
                   Assert.Equal("110008", Shown("Won"))
                   Assert.Equal("110009", Shown("Ended"))
                   Assert.Equal("", Shown("Bid Groups"))
                   Assert.Equal("110004,110006,110008,110009,110005", Shown("All"))

                   ' Sorting as a header click does follows grdMain_SortCompare's rules: Time Left by
                   ' seconds with ended items after running ones, Current Bid by amount. The current row
                   ' stays on its item.
                   frm.grdMain.CurrentCell = frm.grdMain.Rows(1).Cells("Item")
                   Dim Sorted = Function(sColumn As String, direction As ComponentModel.ListSortDirection) As String
                                    frm.grdMain.Sort(frm.grdMain.Columns(sColumn), direction)
                                    Assert.Equal("110006", frm.grdMain.CurrentRow.Cells("ItemNo").Value)
                                    Return String.Join(",", frm.grdMain.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ItemNo").Value))
                                End Function
                   ' Ascending by time left puts running items first and ended items after them.
                   Assert.Equal("110004,110005,110006,110008,110009", Sorted("TimeLeft", ComponentModel.ListSortDirection.Ascending))
                   Assert.Equal("110009,110006,110008,110004,110005", Sorted("CurrentBid", ComponentModel.ListSortDirection.Ascending))
                   Assert.Equal("110005,110004,110008,110006,110009", Sorted("CurrentBid", ComponentModel.ListSortDirection.Descending))
                   ' After a sort, the filtered and full views keep the sorted order.
                   Assert.Equal("110005,110004,110006", Shown("Active"))
                   Assert.Equal("110005,110004,110008,110006,110009", Shown("All"))

                   ' A sort moves rows; View > Refresh rebuilds them, each row still showing its own item.
                   frm.grdMain.Sort(frm.grdMain.Columns("Item"), ComponentModel.ListSortDirection.Descending)
                   ' After sorting by Item, Refresh rebuilds the rows. Each item's nActualGridRow
                   ' must then point at the row showing its own number.
                   frm.RefreshItemsToolStripMenuItem.PerformClick()
                   Assert.Equal(5, frm.grdMain.RowCount)
                   For Each obj As yaBee.frmMain.MyObjectsClass In frm.c_MyObjs
                       Assert.Equal(obj.sItemNo, Cells(frm, obj, "ItemNo"))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ColumnsAndHistory()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Dim obj = Ui.AddItem(frm, "110004")
                   frm.SellerToolStripMenuItem.PerformClick()
                   Assert.True(frm.grdMain.Columns("Seller").Visible)
                   frm.TimeLeftToolStripMenuItem.PerformClick()
                   Assert.False(frm.grdMain.Columns("TimeLeft").Visible)
                   ' shown is a lazy query, so it is evaluated again at each use and reflects the
                   ' later visibility change.
                   Dim shown = frm.grdMain.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex)
                   ' The last visible column by display order takes the Fill mode, and when
                   ' TimeLeft is shown again it becomes last and takes Fill.
                   Assert.Equal(DataGridViewAutoSizeColumnMode.Fill, shown.Last.AutoSizeMode)
                   frm.TimeLeftToolStripMenuItem.PerformClick()
                   Assert.True(frm.grdMain.Columns("TimeLeft").Visible)
                   Assert.Equal("TimeLeft", shown.Last.Name)
                   Assert.Equal(DataGridViewAutoSizeColumnMode.Fill, shown.Last.AutoSizeMode)

                   yaBee.My.MyProject.Forms.frmHistory.AddHistory(obj, "Price changed")
                   frm.ViewHistoryToolStripMenuItem.PerformClick()
                   Dim f = yaBee.My.MyProject.Forms.frmHistory
                   Assert.True(f.Visible)
                   Assert.Equal("110004", f.grdHistory.Rows(0).Cells("ItemNo").Value)
                   ' Clear empties the history grid. Close then only hides the form, so Visible is
                   ' False.
                   f.btnClear.PerformClick()
                   Assert.Equal(0, f.grdHistory.RowCount)
                   f.btnClose.PerformClick()
                   Assert.False(f.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub CheckForUpdate()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   ' Boxes raised during Start's settling time are dropped, so only the two update
                   ' checks are counted.
                   Ui.Messages.Clear()
                   frm.CheckForUpdateToolStripMenuItem.PerformClick()
                   Using New StandIn("timeline.txt")
                       ' The first check runs without StandIn and the second runs through it. Any
                       ' Yes/No box is answered with YesNoAnswer, which Run sets to No.
                       frm.CheckForUpdateToolStripMenuItem.PerformClick()
                   End Using
               End Sub)
        ' Messages is a module field, so it still holds both boxes after Run's thread has ended.
        Assert.Equal({"New Update Available: Version 2.2.0 is available. Would you like to update now?",
                      "Check for Update: Your software is up-to-date."}, Ui.Messages)
    End Sub
End Class
