''' <summary>The row menu's dialogs.</summary>
Public Class ItemDialogTests
    <Fact>
    Public Sub RemoveAsksYesOrNo()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Dim obj = Ui.AddItem(frm, "110004")
                   Ui.AddItem(frm, "110006")
                   ' Row 0 holds 110004, so both the autobid and the removal act on that item.
                   frm.grdMain.CurrentCell = frm.grdMain.Rows(0).Cells("Item")
                   ' The 60 s autobid starts the item's countdown timer, whose stopping is checked
                   ' at the end of this test.
                   Ui.SetAutobid(frm, 60, "100")
                   Dim sAsked As String = ""
                   ' The question is captured before No is pressed. No must leave both items in
                   ' place.
                   Ui.Answer(Of yaBee.frmDelRow)(Sub(f)
                                                     sAsked = f.lblMessage.Text
                                                     f.btnNo.PerformClick()
                                                 End Sub)
                   frm.tsbDel.PerformClick()
                   Assert.Equal("Remove item 110004?" & vbCrLf & "Nintendo Game Boy Color Teal", sAsked)
                   Assert.Equal(2, frm.c_MyObjs.Count)

                   ' The second removal goes through the row menu and is answered Yes.
                   Ui.Answer(Of yaBee.frmDelRow)(Sub(f) f.btnYes.PerformClick())
                   Menus.ClickMenu(frm.ContextMenuStrip1, "Remove Item")
                   Assert.Equal(1, frm.c_MyObjs.Count)
                   ' The collection is indexed from 1, so after the removal the remaining item,
                   ' 110006, sits at index 1.
                   Assert.Equal("110006", frm.c_MyObjs(1).sItemNo)
                   Assert.Equal("110006", frm.grdMain.Rows(0).Cells("ItemNo").Value)
                   Assert.Equal(1, frm.grdMain.RowCount)
                   ' The removed item's autobid countdown stops with it.
                   Assert.False(obj.settings.tmrAutoBidAtNSecs.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub ItemSettingsApplyToTheItem()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Dim obj = Ui.AddItem(frm, "110004")
                   Dim sOpened As String = ""
                   Ui.Answer(Of yaBee.frmItemSettings)(Sub(f)
                                                           sOpened = f.numRefresh.Value & " " & f.numFastestRefresh.Value & " " & f.chkOutbidAlarm.Checked & " " & f.GroupBox2.Visible
                                                           ' OK lies whole below GroupBox2, inside the window.
                                                           sOpened &= " " & (f.btnOK.Top >= f.GroupBox2.Bottom And f.btnOK.Bottom <= f.ClientSize.Height)
                                                           f.numRefresh.Value = 45
                                                           f.chkPriceChangeAlarm.Checked = False
                                                           f.chkAlarm.Checked = True
                                                           f.numAlarm.Value = 120
                                                           f.txtMaxPrice.Text = "150.50"
                                                           f.btnOK.PerformClick()
                                                       End Sub)
                   Menus.ClickMenu(frm.ContextMenuStrip1, "Item Settings")
                   Assert.Equal("30 15 True True True", sOpened)
                   ' The refresh value is entered in seconds but stored in milliseconds, 45 →
                   ' 45000, and is applied to the item's timer as well.
                   Assert.Equal(45000, obj.settings.nRefreshInterval)
                   Assert.Equal(45000, obj.tmr.Interval)
                   Assert.False(obj.settings.bSetPriceChangeAlarm)
                   Assert.True(obj.settings.bSetAlarmAfterNSecs)
                   Assert.Equal(120, obj.settings.nSetAlarmAfterNSecs)
                   ' Opened again under a comma culture and closed with OK, the maximum price stays.
                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                   ' The dialog is reopened and closed with OK without editing anything. Under
                   ' de-DE the price is shown with a comma, and it must still parse back as 150.5.
                   Ui.Answer(Of yaBee.frmItemSettings)(Sub(f) f.btnOK.PerformClick())
                   Menus.ClickMenu(frm.ContextMenuStrip1, "Item Settings")
                   Assert.Equal(150.5D, obj.settings.dAutoBidMaxPrice)

                   ' A store item shows the first group only, in the small window.
                   Dim oStore = Ui.AddItem(frm, "110007")
                   frm.grdMain.CurrentCell = Ui.RowOf(frm, oStore).Cells("Item")
                   Dim sStore As String = ""
                   Ui.Answer(Of yaBee.frmItemSettings)(Sub(f)
                                                           ' This records which groups are visible and the
                                                           ' window size. Only GroupBox1 and a 455×217 window
                                                           ' are expected for 110007.
                                                           sStore = f.GroupBox1.Visible & " " & f.GroupBox2.Visible & " " & f.Size.ToString
                                                           f.btnCancel.PerformClick()
                                                       End Sub)
                   Menus.ClickMenu(frm.ContextMenuStrip1, "Item Settings")
                   Assert.Equal("True False {Width=455, Height=217}", sStore)
               End Sub)
    End Sub

    <Fact>
    Public Sub AlarmBeforeTheEnd()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Dim obj = Ui.AddItem(frm, "110004")
                   obj.settings.bSetAlarmAfterNSecs = True
                   ' 24 * 3600 = 86400 s, far more than the hours the item has left, so the alarm
                   ' point has already passed and frmAlarm should appear within 5 s.
                   obj.settings.nSetAlarmAfterNSecs = 24 * 3600
                   Assert.True(Ui.WaitFor(Function() yaBee.My.MyProject.Forms.frmAlarm.Visible, 5))
                   Dim f = yaBee.My.MyProject.Forms.frmAlarm
                   Assert.Same(obj, f.obj)
                   Assert.Contains("110004", f.lblItem.Text)
                   ' The alarm fires once: its flag is cleared when the window shows. Close then
                   ' disposes the window.
                   Assert.False(obj.settings.bSetAlarmAfterNSecs)
                   f.btnClose.PerformClick()
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub AutobidCountsDownAndBidsOnce()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Dim obj = Ui.AddItem(frm, "110004")
                   ' Place Bid, opened and closed first, leaves the login check able to run.
                   Menus.ClickMenu(frm.ContextMenuStrip1, "Place Bid")
                   yaBee.My.MyProject.Forms.frmBid.btnClose.PerformClick()
                   ' Val reads the leading number of the time-left text. A lead 4 s under the time
                   ' left makes the autobid due after about 4 s, and the AutobidAt cell then shows
                   ' a single digit such as "04s".
                   Ui.SetAutobid(frm, Val(obj.sPrevTimeLeft) - 4, "150")
                   Assert.True(obj.settings.bAutoBidAtNSecs)
                   ' tmrVerifyLogin.Tag carries the pending bid as a query fragment holding the
                   ' item number and the amount.
                   Assert.Equal("&1=110004&2=150", frm.tmrVerifyLogin.Tag)
                   Assert.Equal(Color.LightGreen, Ui.RowOf(frm, obj).HeaderCell.Style.BackColor)
                   Assert.Equal("USD 150.00", Ui.RowOf(frm, obj).Cells("AutobidAmt").Value)
                   Assert.Matches("^0\ds$", Ui.RowOf(frm, obj).Cells("AutobidAt").Value)

                   ' At 0 the bid is sent once and the autobid is off.
                   Assert.True(Ui.WaitFor(Function() Not obj.settings.bAutoBidAtNSecs, 15))
                   ' Two more seconds of message pumping give a second send time to appear, and
                   ' the history must still hold exactly one "Autobid sent" row.
                   Ui.WaitFor(Function() False, 2)
                   Dim sent = yaBee.My.MyProject.Forms.frmHistory.grdHistory.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("Message").Value).StartsWith("Autobid sent"))
                   Assert.Equal({"Autobid sent: USD 150.00"}, sent.Select(Function(r) CStr(r.Cells("Message").Value)))
               End Sub)
    End Sub

    <Fact>
    Public Sub AutobidFiresWhenARefreshBringsTheTimeLeftPastItsLead()
        Ui.Run(Sub()
                   Dim frm = Ui.Start("Trial")
                   Dim obj = Ui.AddItem(frm, "110004")
                   Ui.Answer(Of yaBee.frmItemSettings)(Sub(f)
                                                           ' The item refreshes every second. The lead is 6 s
                                                           ' under the time left T, so after the 8 s block the
                                                           ' time left is T - 8, which is below the lead T - 6.
                                                           ' For example, T = 30 gives a lead of 24 and 22 s
                                                           ' left.
                                                           f.numRefresh.Value = 1
                                                           f.chkAutoBid.Checked = True
                                                           f.numAutoBid.Value = Val(obj.sPrevTimeLeft) - 6
                                                           f.txtMaxPrice.Text = "100"
                                                           f.btnOK.PerformClick()
                                                       End Sub)
                   Menus.ClickMenu(frm.ContextMenuStrip1, "Item Settings")
                   ' The UI thread is busy for 8 s, as in a slow update check; the refresh after it
                   ' brings the time left below the autobid's lead before the count reaches 0.
                   Threading.Thread.Sleep(8000)
                   ' The autobid must turn off within 10 s once the thread runs again.
                   Assert.True(Ui.WaitFor(Function() Not obj.settings.bAutoBidAtNSecs, 10))
               End Sub)
    End Sub

    <Fact>
    Public Sub AutobidBelowTheMinimumIsRefused()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Dim obj = Ui.AddItem(frm, "110004")
                   Ui.Answer(Of yaBee.frmItemSettings)(Sub(f)
                                                           f.chkAutoBid.Checked = True
                                                           f.numAutoBid.Value = 60
                                                           f.txtMaxPrice.Text = "20"
                                                           f.btnOK.PerformClick()
                                                           f.btnCancel.PerformClick()
                                                       End Sub)
                   Menus.ClickMenu(frm.ContextMenuStrip1, "Item Settings")
                   Assert.False(obj.settings.bAutoBidAtNSecs)
                   Assert.Contains("Autobid: The maximum price must be at least USD 62.00", Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Public Sub ManualBidShowsPricesAndRefusesLowAmounts()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Ui.AddItem(frm, "110004")
                   ' Place Bid opens frmBid without blocking, so it is inspected directly rather
                   ' than through Ui.Answer. The quantity box is hidden for this single-quantity
                   ' item.
                   Menus.ClickMenu(frm.ContextMenuStrip1, "Place Bid")
                   Dim f = yaBee.My.MyProject.Forms.frmBid
                   Assert.True(f.Visible)
                   Assert.Equal("USD 61.00|USD 62.00|False", f.lblCurrentPrice.Text & "|" & f.lblMinimumBid.Text & "|" & f.numQty.Visible)
                   f.txtMaxBid.Text = "61.50"
                   ' 61.50 is under the 62.00 minimum and is refused. 70 is accepted and the
                   ' status bar reports the bid being placed.
                   f.btnBid.PerformClick()
                   Assert.Contains("Place Bid: Your maximum bid must be at least USD 62.00", Ui.Messages)
                   f.txtMaxBid.Text = "70"
                   f.btnBid.PerformClick()
                   Assert.Equal("Placing bid on item #110004...", frm.tsslMain.Text)
               End Sub)
    End Sub
End Class
