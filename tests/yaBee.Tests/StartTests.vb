Public Class StartTests
    <Fact>
    Public Sub J1_StartAsksForLoginFirstThenShowsTheMainWindow()
        Dim sSeen As String = ""
        Ui.Run(Sub()
                   Ui.Answer(Of yaBee.frmGenLogin)(Sub(f)
                                                       ' The items are not loaded before the login.
                                                       sSeen = "login, items " & (yaBee.My.MyProject.Forms.frmMain.c_MyObjs IsNot Nothing)
                                                       Console.WriteLine("DBG login answered")
                                                       f.txtUserID.Text = "tester"
                                                       f.btnLogin.PerformClick()
                                                       Ui.Answer(Of yaBee.frmMain)(Sub(frm)
                                                                                       sSeen &= "; main " & String.Join(",", AllNodes(frm.tvMain.Nodes).Select(Function(n) n.Text)) & " images " & frm.ImageList1.Images.Count
                                                                                       Console.WriteLine("DBG " & sSeen)
                                                                                       frm.Close()
                                                                                       Console.WriteLine("DBG closed")
                                                                                   End Sub)
                                                   End Sub)
                   yaBee.My.MyApplication.Main({})
                   Console.WriteLine("DBG main returned")
               End Sub)
        Assert.Equal("login, items False; main All,Active,Bidding,Buy It Now,Inactive,Won,Ended,Bid Groups images 11", sSeen)
        Assert.Equal("tester", yaBee.modEbay._sEbayLogin)
    End Sub

    <Fact>
    Public Sub J1_ExitOnTheLoginClosesTheProgram()
        Dim bClosed As Boolean
        Ui.Run(Sub()
                   Ui.Answer(Of yaBee.frmGenLogin)(Sub(f) f.btnExit.PerformClick())
                   yaBee.My.MyApplication.Main({})
                   bClosed = Application.OpenForms.Count = 0
               End Sub)
        Assert.True(bClosed)
    End Sub

    Private Function AllNodes(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function
End Class
