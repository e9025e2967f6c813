' Sets up the main window at startup: after a login dialog, it restores saved items from the files
' in .\Items and url.txt, giving each item its own timer and WebClient. Each item timer's tick
' calls UpdateEbayItemValues, which starts an async request for the item details only when the
' previous one has finished. DownloadStringCompleted then either checks and adds a new item or
' refreshes an existing one, and AddObject does the actual adding. All items live in c_MyObjs,
' while o_MyObj is a shared field that every handler points at the item it is working on.
' _bNetworkAvailable tracks connectivity and holds back refresh requests while offline.
#Region "Imports Statements"
Imports System.Xml
Imports System.Net
#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Class Variables, Properties & Events"

#End Region

#Region "Events"

    ''' <summary>
    ''' The login dialog runs before anything is loaded. Aborting it closes the form; otherwise
    ''' items are restored behind a status window that is closed at the end.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.tvMain.ExpandAll()
        ' Mono 6.8 lays the item box out at its TextBox's preferred width, 0, unless given a minimum.
        Me.txtItemNo.Control.MinimumSize = Me.txtItemNo.Size
        Call GetSettings()
        ' The form is shown and painted first so it can own the modal login dialog that follows.
        Me.Show()
        Me.Refresh()

        If frmGenLogin.ShowDialog(Me) = Windows.Forms.DialogResult.Abort Then
            Me.Close()
        Else
            frmStatus.Show(Me)

            With Me.grdMain
                .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.EnableResizing
                .RowHeadersWidth = 50
                .AllowUserToAddRows = False
            End With

            ' Network monitoring stuff
            AddHandler System.Net.NetworkInformation.NetworkChange.NetworkAvailabilityChanged,
                AddressOf NetworkAvailabilityChangedCallback

            With Me.tsslConnection
                .BackColor = Color.LightGreen
                .Text = "Connected"
            End With

            _bNetworkAvailable = True

            Me.tmrVerifyLogin = New Timer

            AddHandler tmrVerifyLogin.Tick, New System.EventHandler(AddressOf tmrVerifyLogin_Tick)

            Me.c_CellInfo = New Collection

            Me.c_MyObjs = New Collection

            ' url.txt holds two lines per item, a settings line and then a URL line. They are read
            ' in step with the files in .\Items, so the files are taken in name order, the order
            ' SaveSettings wrote them in.
            If IO.File.Exists(".\url.txt") Then
                Dim sReader As New IO.StreamReader(".\url.txt")
                Dim sFiles() As String = IO.Directory.GetFiles(".\Items").OrderBy(Function(s) s).ToArray()
                Dim t As IO.StreamReader
                Dim nCounter As Integer = 0

                For Each s As String In sFiles
                    t = New IO.StreamReader(s)

                    Me.o_MyObj = New MyObjectsClass()
                    Me.o_MyObj.sXMLItemDetails = t.ReadToEnd

                    t.Close()

                    Me.o_MyObj.tmr = New Timer()
                    AddHandler Me.o_MyObj.tmr.Tick, New System.EventHandler(AddressOf UpdateEbayItemValues)

                    Me.o_MyObj.wc = New WebClient
                    AddHandler o_MyObj.wc.DownloadStringCompleted, New DownloadStringCompletedEventHandler(AddressOf DownloadStringCompleted)

                    ' GetItemSettings consumes the settings line and the next read takes the URL
                    ' line, so these two reads must stay in this order to stay aligned with
                    ' url.txt.
                    Call GetItemSettings(Me.o_MyObj, sReader.ReadLine)

                    Me.o_MyObj.uriItemPage = New Uri(sReader.ReadLine)

                    Dim sItemDetailsUri As String

                    ' The request URL is built from the site code, the API version and the item
                    ' number read for this item.
                    sItemDetailsUri = "http://open.api.ebay.com/shopping?callname=GetSingleItem&siteid=" &
                            _sSiteIDCode & "&appid=YOUR_APP_ID&" &
                            "responseencoding=XML&version=" & EBAY_API_VER & "&" &
                            "IncludeSelector=Details,ShippingCosts&ItemID=" & Me.o_MyObj.sItemNo

                    Me.o_MyObj.uriItemDetails = New Uri(sItemDetailsUri)

                    Me.o_MyObj.nActualGridRow = nCounter

                    Me.c_MyObjs.Add(Me.o_MyObj)

                    ' Restored items are added with bAddToGrid False, so AddObject stores their
                    ' details on the object without adding grid rows.
                    If AddObject(Me.o_MyObj, False) Then
                        If Me.o_MyObj.settings.bAutoBidAtNSecs Then
                            Me.o_MyObj.settings.tmrAutoBidAtNSecs.Interval = 1000
                            ' The Tag holds the starting count, the seconds left minus the
                            ' auto-bid lead. For example, 120 seconds left and a 10-second lead
                            ' gives "110", and the timer ticks once a second.
                            Me.o_MyObj.settings.tmrAutoBidAtNSecs.Tag =
                                Val(Me.o_MyObj.sPrevTimeLeft - Me.o_MyObj.settings.nAutoBidAtNSecs).ToString
                            Me.o_MyObj.settings.tmrAutoBidAtNSecs.Start()
                        End If

                        ' Only items whose refresh timer is already enabled get an immediate
                        ' request.
                        If Me.o_MyObj.tmr.Enabled Then
                            Me.o_MyObj.wc.DownloadStringAsync(Me.o_MyObj.uriItemDetails)
                        End If

                        nCounter = nCounter + 1

                        Me.tsbDel.Enabled = True
                        Me.o_MyObj.bObjAdded = True

                        ' With the trial login, loading stops once the grid holds 3 or more rows;
                        ' Exit For leaves the loop and sReader is still closed below.
                        If _sEbayLogin = "Trial" AndAlso
                            Me.grdMain.Rows.Count >= 3 Then _
                                MsgBox("Limit of 3 items reached",
                                    MsgBoxStyle.Information, "Trial Version") : Exit For
                    End If
                Next

                sReader.Close()
            End If

            Call frmGroupBid.LoadBidGroups()

            Me.tvMain.SelectedNode = Me.tvMain.Nodes(0)

            ' Walks the visible nodes, all of them visible after ExpandAll, to reselect the node
            ' whose text matches tvMain.Tag. If none matches, the first node stays selected.
            Dim oNode As TreeNode = Me.tvMain.Nodes(0)

            Do While Not IsNothing(oNode)
                If oNode.Text = Me.tvMain.Tag Then
                    Me.tvMain.SelectedNode = oNode
                    Exit Do
                End If

                oNode = oNode.NextVisibleNode
            Loop

            ' When the "All" node is the selection, its handler is called directly to build that
            ' view.
            If Me.tvMain.SelectedNode.Text = "All" Then Call tvMain_AfterSelect(Nothing, Nothing)

            Me.tmrHighlight.Start()
            Me.tmrUpdatePrice.Start()

            frmStatus.Close()
        End If
    End Sub

    Private Sub NetworkAvailabilityChangedCallback(ByVal sender As Object, ByVal e As System.Net.NetworkInformation.NetworkAvailabilityEventArgs)
        ' This event arrives off the UI thread, so it is handed on to the UI thread for the label.
        If Me.InvokeRequired Then
            ' BeginInvoke re-enters this method on the UI thread with the same arguments, where
            ' InvokeRequired is then False.
            Me.BeginInvoke(New System.Net.NetworkInformation.NetworkAvailabilityChangedEventHandler(AddressOf NetworkAvailabilityChangedCallback), sender, e)
            Exit Sub
        End If

        _bNetworkAvailable = e.IsAvailable

        If _bNetworkAvailable Then
            With Me.tsslConnection
                .BackColor = Color.LightGreen
                .Text = "Connected"
            End With
        Else
            With Me.tsslConnection
                .BackColor = Color.LightSalmon
                .Text = "Not Connected"
            End With
        End If
    End Sub

    ''' <summary>
    ''' Handles completed downloads for both new and existing items, finding the item from the
    ''' WebClient that raised the event. On Error Resume Next skips any failing statement and
    ''' carries on, for example when a response has no Ack element.
    ''' </summary>
    Public Sub DownloadStringCompleted(ByVal sender As Object, ByVal e As DownloadStringCompletedEventArgs)
        On Error Resume Next

        Dim nObjIndex As Integer = GetObjectIndex(1, sender)

        If Not nObjIndex = -1 Then
            Me.o_MyObj = c_MyObjs(nObjIndex)

            ' A failed refresh leaves the item as it was, and the next tick asks again.
            If Not IsNothing(e.Error) And Me.o_MyObj.bObjAdded Then
                Me.tsslMain.Text = "Unable to update item " & Me.o_MyObj.sItemNo & ": " & e.Error.Message
                Me.o_MyObj.bDocumentCompleted = True
                Exit Sub
            End If

            Me.o_MyObj.sXMLItemDetails = e.Result

            Dim bObjectAdded As Boolean = False

            If Not Me.o_MyObj.bObjAdded Then
                Dim oXML As New XmlDocument()

                oXML.LoadXml(Me.o_MyObj.sXMLItemDetails)

                Dim xnList As XmlNodeList = oXML.GetElementsByTagName("Ack")

                ' An Ack of "Failure" marks an invalid item number, and the item is dropped from
                ' c_MyObjs instead of being added.
                If xnList.Item(0).InnerText = "Failure" Then
                    Me.tsslMain.Text = "Error adding item: Item " & Trim(Me.o_MyObj.sItemNo) & " is not valid"
                    Me.txtItemNo.SelectAll()
                    Me.c_MyObjs.Remove(nObjIndex)
                ElseIf Me.tvMain.SelectedNode.Text = "All" Then
                    bObjectAdded = AddObject(Me.o_MyObj, True)
                ElseIf Me.tvMain.SelectedNode.Text = "Bid Groups" Or Me.tvMain.SelectedNode.Parent.Text = "Bid Groups" Then
                    bObjectAdded = AddObject(Me.o_MyObj, False)
                Else
                    bObjectAdded = AddObject(Me.o_MyObj, True)
                End If
            Else
                ' An nActualGridRow of -1 means the item has no grid row, so only its fields are
                ' updated.
                If Me.o_MyObj.nActualGridRow = -1 Then
                    Call UpdateObjectOnly(Me.o_MyObj, True)
                Else
                    Call UpdateGridRow(Me.o_MyObj, Me.o_MyObj.nActualGridRow, True)
                End If

                ' Setting this flag lets the next timer tick send the next request, so each item
                ' has at most one request in flight.
                Me.o_MyObj.bDocumentCompleted = True
            End If

            If bObjectAdded Then
                Me.tsslMain.Text = "New item added."
                Me.tsbDel.Enabled = True
                Me.o_MyObj.bObjAdded = True
                Me.o_MyObj.bDocumentCompleted = True

                ' Scrolls so the row just appended is in view.
                Me.grdMain.FirstDisplayedScrollingRowIndex = Me.grdMain.RowCount - 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tick handler shared by every item timer. It does nothing while the grid is empty or the
    ''' network is down.
    ''' </summary>
    Public Sub UpdateEbayItemValues(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.grdMain.RowCount = 0 Then Exit Sub
        If Not _bNetworkAvailable Then Exit Sub

        Try
            Dim nObjIndex As Integer = GetObjectIndex(0, sender)

            If nObjIndex = -1 Then Exit Sub

            Me.o_MyObj = Me.c_MyObjs(nObjIndex)

            If Me.o_MyObj.bDocumentCompleted Then
                Me.o_MyObj.wc.DownloadStringAsync(Me.o_MyObj.uriItemDetails)
                ' The flag is cleared only after the request has started. If DownloadStringAsync
                ' throws, the flag stays True and the next tick tries again.
                Me.o_MyObj.bDocumentCompleted = False
            End If
        Catch ex As Exception
            Console.WriteLine("UpdateEbayItemValues: " & ex.Message)

            ' The failed client is disposed and replaced with a new one, and the completion
            ' handler is attached again so later results still arrive.
            Me.o_MyObj.wc.Dispose()

            Me.o_MyObj.wc = New WebClient
            AddHandler o_MyObj.wc.DownloadStringCompleted, New DownloadStringCompletedEventHandler(AddressOf DownloadStringCompleted)
        End Try
    End Sub

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Reads Title and Site from the item's stored XML, then either appends a grid row or only
    ''' updates the object. The result comes from UpdateGridRow or UpdateObjectOnly. On Error Resume
    ''' Next means a missing element skips that assignment.
    ''' </summary>
    Private Function AddObject(ByVal obj As MyObjectsClass, ByVal bAddToGrid As Boolean) As Boolean
        Dim xnList As XmlNodeList
        Dim nRow As Integer
        Dim bAdded As Boolean
        Dim oXML As New XmlDocument()

        On Error Resume Next

        oXML.LoadXml(obj.sXMLItemDetails)

        xnList = oXML.GetElementsByTagName("Title")
        obj.sItemTitle = xnList.Item(0).InnerText
        ' An empty title is replaced with a placeholder so the row is never blank.
        If obj.sItemTitle = "" Then obj.sItemTitle = "[eBay Site Error. Unable to retrieve data]"

        xnList = oXML.GetElementsByTagName("Site")
        obj.sItemSite = xnList.Item(0).InnerText

        If bAddToGrid Then
            nRow = Me.grdMain.Rows.Add(1)

            Me.grdMain.Rows(nRow).Cells("Item").Value = obj.sItemTitle

            ' The row header shows the row count, so the third row reads "3".
            Me.grdMain.Rows(Me.grdMain.RowCount - 1).HeaderCell.Value = CStr(Me.grdMain.RowCount)

            If obj.settings.bAutoBidAtNSecs Then
                ' A green header marks items with auto-bid enabled.
                Me.grdMain.Rows(nRow).HeaderCell.Style.BackColor = Color.LightGreen
            Else
                Me.grdMain.Rows(nRow).HeaderCell.Style.BackColor = SystemColors.Control
            End If

            obj.nActualGridRow = Me.grdMain.RowCount - 1
            Me.grdMain.AllowUserToAddRows = False

            bAdded = UpdateGridRow(obj, Me.grdMain.RowCount - 1, False)

            Return bAdded
        Else
            ' -1 records that this item has no grid row, which DownloadStringCompleted checks
            ' before choosing how to refresh it.
            obj.nActualGridRow = -1

            bAdded = UpdateObjectOnly(obj, False)

            Return bAdded
        End If
    End Function

#End Region

End Class
