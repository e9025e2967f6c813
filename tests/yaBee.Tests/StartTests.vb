''' <summary>
''' Checks the program's real start path. MainForm calls My.MyApplication's non-public
''' OnCreateMainForm by reflection and reads back its MainForm, which must be the default frmMain
''' instance. Showing that form raises frmGenLogin first, answered through Ui.Answer from inside its
''' modal loop. The first test logs in and notes that c_MyObjs is still Nothing during the login. It
''' then checks the depth-first list of tree nodes built by AllNodes, the image count, visibility
''' and the login kept in modEbay._sEbayLogin. The second test presses Exit and pumps messages for
''' up to 5 s until frmMain is disposed.
''' </summary>
Public Class StartTests
    ''' <summary>The start: My.MyApplication makes frmMain's default instance the main form.</summary>
    Private Function MainForm() As yaBee.frmMain
        Dim app As New yaBee.My.MyApplication
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        app.GetType.GetMethod("OnCreateMainForm", flags).Invoke(app, Nothing)
        Return app.GetType.GetProperty("MainForm", flags).GetValue(app)
    End Function

    <Fact>
    Public Sub StartAsksForLoginFirstThenShowsTheMainWindow()
        Dim sSeen As String = ""
        Ui.Run(Sub()
                   Dim frm As yaBee.frmMain = MainForm()
                   Assert.Same(yaBee.My.MyProject.Forms.frmMain, frm)
                   Ui.Answer(Of yaBee.frmGenLogin)(Sub(f)
                                                       ' The items are not loaded before the login.
                                                       sSeen = "login, items " & (frm.c_MyObjs IsNot Nothing)
                                                       f.txtUserID.Text = "tester"
                                                       f.btnLogin.PerformClick()
                                                   End Sub)
                   frm.Show()
                   sSeen &= "; main " & String.Join(",", AllNodes(frm.tvMain.Nodes).Select(Function(n) n.Text)) &
                            " images " & frm.ImageList1.Images.Count & " visible " & frm.Visible
               End Sub)
        Assert.Equal("login, items False; main All,Active,Bidding,Buy It Now,Inactive,Won,Ended,Bid Groups images 11 visible True", sSeen)
        Assert.Equal("tester", yaBee.modEbay._sEbayLogin)
    End Sub

    <Fact>
    Public Sub ExitOnTheLoginClosesTheProgram()
        Dim bClosed As Boolean
        Ui.Run(Sub()
                   Dim frm As yaBee.frmMain = MainForm()
                   Ui.Answer(Of yaBee.frmGenLogin)(Sub(f) f.btnExit.PerformClick())
                   frm.Show()
                   Ui.WaitFor(Function() frm.IsDisposed, 5)
                   bClosed = frm.IsDisposed
               End Sub)
        Assert.True(bClosed)
    End Sub

    Private Function AllNodes(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function
End Class
