Public Class frmGroupBid

    Private Sub frmGroupBid_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' Edit Group starts with the selected group's name, Add Group with none.
        If Me.Text = "Edit Group" Then
            txtName.Text = frmMain.tvMain.SelectedNode.Text
        Else
            txtName.Text = ""
        End If
    End Sub

    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        ColorDialog1.Color = btnColor.BackColor
        If ColorDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then btnColor.BackColor = ColorDialog1.Color
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sName As String = Trim(txtName.Text)
        Dim oNode As TreeNode = frmMain.tvMain.SelectedNode
        Dim tsmi As ToolStripMenuItem
        Dim i As Integer

        If sName = "" Then
            MsgBox("Please enter a group name", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If frmMain.tvMain.Nodes(0).Nodes(2).Nodes.ContainsKey(sName) And Not (Me.Text = "Edit Group" And sName = oNode.Text) Then
            MsgBox("Group [" & sName & "] already exists", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        If Me.Text = "Edit Group" Then
            ' The row menu item, the node and the members follow the new name and colour; the
            ' members' rows are redrawn once the node holds the new colour.
            Dim sOldName As String = oNode.Text
            tsmi = frmMain.ContextMenuStrip2.Items(sOldName)
            tsmi.Name = sName
            tsmi.Text = sName
            oNode.Name = sName
            oNode.Text = sName
            oNode.BackColor = btnColor.BackColor
            For i = 1 To frmMain.c_MyObjs.Count
                If frmMain.c_MyObjs(i).sBidGroup = sOldName Then
                    frmMain.c_MyObjs(i).sBidGroup = sName
                    If frmMain.c_MyObjs(i).nActualGridRow <> -1 Then frmMain.UpdateGridRow(frmMain.c_MyObjs(i), frmMain.c_MyObjs(i).nActualGridRow, False)
                End If
            Next
        Else
            Call AddBidGroup(sName, btnColor.BackColor)
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' A group is a node under "Bid Groups" and an item of the row menu's Bid Group submenu,
    ''' both named by the group name.
    ''' </summary>
    Private Sub AddBidGroup(ByVal sName As String, ByVal oColor As Color)
        Dim oNode As TreeNode
        Dim tsmi As ToolStripMenuItem

        oNode = frmMain.tvMain.Nodes(0).Nodes(2).Nodes.Add(sName, sName)
        oNode.BackColor = oColor
        oNode.ContextMenuStrip = frmMain.ContextMenuStrip4
        frmMain.tvMain.Nodes(0).Nodes(2).Expand()

        tsmi = CType(frmMain.ContextMenuStrip2.Items.Add(sName), ToolStripMenuItem)
        tsmi.Name = sName
        tsmi.CheckOnClick = True

        ' frmMain removes this item by its key when the last group is deleted.
        If Not frmMain.ContextMenuStrip1.Items.ContainsKey("BidGrpsToolStripMenuItem") Then
            tsmi = New ToolStripMenuItem("Bid Group")
            tsmi.Name = "BidGrpsToolStripMenuItem"
            tsmi.DropDown = frmMain.ContextMenuStrip2
            frmMain.ContextMenuStrip1.Items.Add(tsmi)
        End If
    End Sub

    ''' <summary>
    ''' Reads bidgroups.txt beside settings.txt: one line a group, with its name, colour and
    ''' members, and puts each saved item back in its group.
    ''' </summary>
    Public Sub LoadBidGroups()
        Dim srGroups As IO.StreamReader
        Dim sLine As String
        Dim sName As String
        Dim sMembers As String
        Dim i As Integer

        If Not IO.File.Exists(".\bidgroups.txt") Then Exit Sub
        srGroups = New IO.StreamReader(".\bidgroups.txt")
        Do While Not srGroups.EndOfStream
            sLine = srGroups.ReadLine()
            sName = frmMain.GetValue(sLine, "&groupname=", "&")
            If sName <> "-1" Then
                Call AddBidGroup(sName, Color.FromArgb(Val(frmMain.GetValue(sLine, "&groupcolor=", "&"))))
                sMembers = "," & frmMain.GetValue(sLine, "&groupmembers=", "&")
                For i = 1 To frmMain.c_MyObjs.Count
                    If InStr(sMembers, "," & frmMain.c_MyObjs(i).sItemNo & ",") > 0 Then frmMain.c_MyObjs(i).sBidGroup = sName
                Next
            End If
        Loop
        srGroups.Close()
    End Sub

    Public Sub SaveBidGroups()
        Dim swGroups As IO.StreamWriter = IO.File.CreateText(".\bidgroups.txt")
        Dim sMembers As String
        Dim i As Integer

        For Each oNode As TreeNode In frmMain.tvMain.Nodes(0).Nodes(2).Nodes
            sMembers = ""
            For i = 1 To frmMain.c_MyObjs.Count
                If frmMain.c_MyObjs(i).sBidGroup = oNode.Text Then sMembers = sMembers & frmMain.c_MyObjs(i).sItemNo & ","
            Next
            swGroups.WriteLine(String.Format("&groupname={0}&groupcolor={1}&groupmembers={2}&", oNode.Text, oNode.BackColor.ToArgb, sMembers))
        Next
        swGroups.Close()
    End Sub

    ''' <summary>
    ''' An item of the group was won: the other members' autobids are turned off. Returns True
    ''' when any was.
    ''' </summary>
    Public Function DisableBidGroup(ByVal sBidGroup As String) As Boolean
        Dim obj As frmMain.MyObjectsClass
        Dim i As Integer

        DisableBidGroup = False
        If Len(sBidGroup) = 0 Then Exit Function
        For i = 1 To frmMain.c_MyObjs.Count
            obj = frmMain.c_MyObjs(i)
            If obj.sBidGroup = sBidGroup And obj.settings.bAutoBidAtNSecs Then
                obj.settings.bAutoBidAtNSecs = False
                obj.settings.tmrAutoBidAtNSecs.Stop()
                DisableBidGroup = True
            End If
        Next
    End Function
End Class
