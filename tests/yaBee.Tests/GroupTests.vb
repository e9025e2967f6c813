''' <summary>Bid groups and what a new start brings back.</summary>
Public Class GroupTests
    ''' <summary>
    ''' Puts up the group dialog the way a user does. Ui.Answer is queued before the Add click
    ''' because PerformClick shows frmGroupBid modally and returns only after it closes. The new
    ''' node is then looked up by its key, the group name, under the third child of the top node,
    ''' which these tests use as the Bid Groups branch.
    ''' </summary>
    Private Function AddGroup(ByVal frm As yaBee.frmMain, ByVal sName As String, ByVal oColor As Color) As TreeNode
        Ui.Answer(Of yaBee.frmGroupBid)(Sub(f)
                                            f.txtName.Text = sName
                                            f.btnColor.BackColor = oColor
                                            f.btnOK.PerformClick()
                                        End Sub)
        frm.AddToolStripMenuItem.PerformClick()
        Return frm.tvMain.Nodes(0).Nodes(2).Nodes(sName)
    End Function

    <Fact>
    Public Sub BidGroups()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Dim oCamera = Ui.AddItem(frm, "110004")
                   Dim oOther = Ui.AddItem(frm, "110005")
                   Dim oNode = AddGroup(frm, "Consoles", Color.Orange)
                   Assert.Same(frm.ContextMenuStrip4, oNode.ContextMenuStrip)
                   Assert.Equal(Color.Orange, oNode.BackColor)
                   Assert.True(frm.ContextMenuStrip1.Items.ContainsKey("BidGrpsToolStripMenuItem"))
                   ' An empty name, or a name already taken, is refused.
                   For Each sName In {"", "consoles"}
                       ' OK is pressed first to bring up the refusal box, which Ui's timer records
                       ' and answers OK. Cancel then closes the dialog so that the Add click
                       ' returns. "consoles" differs from "Consoles" only in case, so the
                       ' duplicate check must ignore case.
                       Ui.Answer(Of yaBee.frmGroupBid)(Sub(f)
                                                           f.txtName.Text = sName
                                                           f.btnOK.PerformClick()
                                                           f.btnCancel.PerformClick()
                                                       End Sub)
                       frm.AddToolStripMenuItem.PerformClick()
                   Next
                   ' Skip(Count - 2) keeps just the last two recorded boxes, one for each refused
                   ' name, in the order they were tried.
                   Assert.Equal({"Add Group: Please enter a group name", "Add Group: Group [consoles] already exists"}, Ui.Messages.Skip(Ui.Messages.Count - 2))
                   Assert.Equal(1, frm.tvMain.Nodes(0).Nodes(2).Nodes.Count)

                   ' The row menu puts the current row's item in the group.
                   frm.grdMain.CurrentCell = Ui.RowOf(frm, oCamera).Cells("Item")
                   Menus.ClickMenu(frm.ContextMenuStrip2, "Consoles")
                   Assert.Equal("Consoles", oCamera.sBidGroup)
                   ' Its group clicked again, with the top node All selected, takes it out.
                   Menus.ClickMenu(frm.ContextMenuStrip2, "Consoles")
                   Assert.Equal("", oCamera.sBidGroup)
                   ' A third click puts the camera back in the group, so that selecting the group
                   ' node below filters the grid down to that one member.
                   Menus.ClickMenu(frm.ContextMenuStrip2, "Consoles")
                   frm.tvMain.SelectedNode = oNode
                   Assert.Equal(1, frm.grdMain.RowCount)
                   Assert.Equal("110004", frm.grdMain.Rows(0).Cells("ItemNo").Value)
                   ' The member's BidGroup cell is painted in the group's colour.
                   Assert.Equal(Color.Orange, frm.grdMain.Rows(0).Cells("BidGroup").Style.BackColor)

                   ' Winning one member turns off the autobids of the others.
                   oOther.sBidGroup = "Consoles"
                   oOther.settings.bAutoBidAtNSecs = True
                   ' DisableBidGroup returns True for a named group and clears oOther's autobid
                   ' flag. For an empty name it returns False and touches nothing.
                   Assert.True(yaBee.My.MyProject.Forms.frmGroupBid.DisableBidGroup("Consoles"))
                   Assert.False(oOther.settings.bAutoBidAtNSecs)
                   Assert.False(yaBee.My.MyProject.Forms.frmGroupBid.DisableBidGroup(""))

                   ' Deleting the group: its members leave it and the row menu loses its Bid Group item.
                   Ui.YesNoAnswer = DialogResult.Yes
                   frm.DeleteGroupToolStripMenuItem.PerformClick()
                   Assert.Equal(0, frm.tvMain.Nodes(0).Nodes(2).Nodes.Count)
                   Assert.Equal("", oCamera.sBidGroup)
                   Assert.False(frm.ContextMenuStrip1.Items.ContainsKey("BidGrpsToolStripMenuItem"))
                   frm.Close()
                   ' Closing the main form writes settings.txt into the current directory, which
                   ' Ui.Run has pointed at this run's own folder.
                   Assert.True(IO.File.Exists("settings.txt"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ANewStartBringsEverythingBack()
        ' The same folder is passed to both runs, so the second start reads what the first one
        ' saved on close.
        Dim sFolder = Ui.NewFolder()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   For Each sItem In {"110004", "110005", "110006", "110008"}
                       Ui.AddItem(frm, sItem).settings.nSetAlarmAfterNSecs = CInt(sItem) Mod 1000
                   Next
                   AddGroup(frm, "Desks", Color.Teal)
                   frm.c_MyObjs(2).sBidGroup = "Desks"
                   frm.SellerToolStripMenuItem.PerformClick()
                   frm.tvMain.SelectedNode = frm.tvMain.Nodes.Find("Bidding", True)(0)
                   ' A click on the tree's blank space keeps the node selected.
                   frm.tvMain.GetType.GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.tvMain, {New MouseEventArgs(MouseButtons.Left, 1, 5, frm.tvMain.ClientSize.Height - 2, 0)})
                   frm.Close()
               End Sub, sFolder)
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Assert.Equal("Bidding", frm.tvMain.SelectedNode.Text)
                   Assert.True(frm.grdMain.Columns("Seller").Visible)
                   Assert.True(frm.SellerToolStripMenuItem.Checked)
                   Dim objs = frm.c_MyObjs.Cast(Of yaBee.frmMain.MyObjectsClass).ToList()
                   Assert.Equal({"110004", "110005", "110006", "110008"}, objs.Select(Function(o) o.sItemNo))
                   Assert.Equal({"Nintendo Game Boy Color Teal", "Antique Oak Writing Desk", "USB Flash Drive 64GB Pack of 2", "Pentax K1000 Camera Lens 50mm"}, objs.Select(Function(o) o.sItemTitle))
                   Assert.Equal({4, 5, 6, 8}, objs.Select(Function(o) o.settings.nSetAlarmAfterNSecs))
                   ' & "" turns a Nothing group into "", so an item without a group compares equal
                   ' to "".
                   Assert.Equal({"", "Desks", "", ""}, objs.Select(Function(o) o.sBidGroup & ""))
                   ' The colours are compared by ARGB value because Color equality also compares
                   ' whether a colour is a named one, and a colour read back from saved settings
                   ' need not be named.
                   Assert.Equal(Color.Teal.ToArgb, frm.tvMain.Nodes(0).Nodes(2).Nodes("Desks").BackColor.ToArgb)
                   ' With Bidding selected, only 110004 and 110005 are listed, so two rows show.
                   Assert.Equal(2, frm.grdMain.RowCount)
               End Sub, sFolder)
    End Sub
End Class
