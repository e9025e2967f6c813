''' <summary>Login, settings and Help menu dialogs.</summary>
Public Class DialogTests
    <Fact>
    Public Sub TrialKeepsThreeItemsAndSkipsLoginVerification()
        Ui.Run(Sub()
                   Dim frm = Ui.Start("Trial")
                   Assert.Equal("Trial", yaBee.modEbay._sEbayLogin)
                   For Each sItem In {"110004", "110005", "110006"}
                       Ui.AddItem(frm, sItem)
                   Next
                   ' Clearing Messages here means the expected list below holds only what the
                   ' refused fourth item produced, not anything left over from the first three
                   ' adds.
                   Ui.Messages.Clear()
                   ' A fourth item must be refused: nothing comes back, the limit message appears
                   ' exactly once, and c_MyObjs stays at three.
                   Assert.Null(Ui.AddItem(frm, "110007"))
                   Assert.Equal({"Trial Version: Limit of 3 items reached"}, Ui.Messages)
                   Assert.Equal(3, frm.c_MyObjs.Count)

                   ' An autobid set on a trial login starts no login verification.
                   Ui.SetAutobid(frm, 60, "500")
                   Assert.True(frm.c_MyObjs(1).settings.bAutoBidAtNSecs)
                   ' A started verification would show on tmrVerifyLogin, so both its Tag and its
                   ' Enabled state are checked to prove none began.
                   Assert.Null(frm.tmrVerifyLogin.Tag)
                   Assert.False(frm.tmrVerifyLogin.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub ReloginToAnotherSiteFetchesEveryItemAgain()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Dim objs = {Ui.AddItem(frm, "110004"), Ui.AddItem(frm, "110006")}
                   Dim sButton As String = ""
                   ' sButton joins btnExit's text and the user field with one space, so the
                   ' expected "&Close tester" means the button reads "&Close" and the field holds
                   ' "tester".
                   Ui.Answer(Of yaBee.frmGenLogin)(Sub(f)
                                                       sButton = f.btnExit.Text & " " & f.txtUserID.Text
                                                       f.cboSite.SelectedItem = "UK"
                                                       f.btnLogin.PerformClick()
                                                   End Sub)
                   frm.ReloginToolStripMenuItem.PerformClick()
                   Assert.Equal("&Close tester", sButton)
                   ' Choosing UK in cboSite must set the site code to "3", which each item's
                   ' details URI must then carry as siteid=3.
                   Assert.Equal("3", yaBee.modEbay._sSiteIDCode)
                   For Each obj In objs
                       Assert.Contains("siteid=3&", obj.uriItemDetails.AbsoluteUri)
                       ' Each item must load its page again after the relogin, not just receive a
                       ' new URI.
                       Assert.True(Ui.WaitFor(Function() obj.bDocumentCompleted))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub GeneralSettingsAreKeptAcrossAStart()
        Dim sFolder = Ui.NewFolder()
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Ui.Answer(Of yaBee.frmGenSettings)(Sub(f)
                                                          f.txtMyEbay.Text = "my.ebay.co.uk"
                                                          f.chkCheckforUpdates.Checked = False
                                                          f.btnOK.PerformClick()
                                                      End Sub)
                   frm.SettingsToolStripMenuItem1.PerformClick()
                   frm.Close()
               End Sub, sFolder)
        ' Both globals are set to the opposite of the saved values, so the assertions below pass
        ' only if the second start, given the same sFolder, restores what the first run stored.
        yaBee.modEbay._sMyEbaySite = ""
        yaBee.modGeneral._bCheckforUpdates = True
        Ui.Run(Sub() Ui.Start(), sFolder)
        Assert.Equal("my.ebay.co.uk", yaBee.modEbay._sMyEbaySite)
        Assert.False(yaBee.modGeneral._bCheckforUpdates)
    End Sub

    <Fact>
    Public Sub HelpAboutAndPurchase()
        ' sSeen gets one entry per dialog in the order the menu items are clicked, so the final
        ' assertion checks About, Purchase and Help in turn.
        Dim sSeen As New List(Of String)
        Ui.Run(Sub()
                   Dim frm = Ui.Start()
                   Ui.Answer(Of yaBee.frmAboutBox)(Sub(f)
                                                       ' The title is compared with the application title
                                                       ' rather than stored, so this entry begins with
                                                       ' "True".
                                                       sSeen.Add((f.lblTitle.Text = My.Application.Info.Title) & "|" & f.lblVersion.Text & "|" & f.lblEdition.Text)
                                                       f.btnOK.PerformClick()
                                                   End Sub)
                   frm.AboutToolStripMenuItem.PerformClick()
                   Ui.Answer(Of yaBee.frmRegister)(Sub(f)
                                                       ' frmRegister_Load puts a caption before each value,
                                                       ' so the expected "Edition: Basic|Version: 2.1.0"
                                                       ' means VERSION_TYPE is "Basic" and VERSION is
                                                       ' "2.1.0".
                                                       sSeen.Add(f.lblEdition.Text & "|" & f.lblVersion.Text)
                                                       f.btnClose.PerformClick()
                                                   End Sub)
                   frm.PurchaseToolStripMenuItem.PerformClick()
                   Ui.Answer(Of yaBee.frmHelp)(Sub(f)
                                                   sSeen.Add(f.txtHelp.Text.Contains("Bid groups").ToString)
                                                   f.btnClose.PerformClick()
                                               End Sub)
                   frm.HelpToolStripMenuItem1.PerformClick()
               End Sub)
        Assert.Equal({"True|Version 2.1.0|Basic Edition", "Edition: Basic|Version: 2.1.0", "True"}, sSeen)
    End Sub
End Class
