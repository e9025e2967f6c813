' Manages the grid of tracked auction items kept in c_MyObjs and the browser pane beside it.
' Adding an item builds a record with its own WebClient and four timers, starts an asynchronous
' eBay GetSingleItem request and appends the record. Most methods here also overwrite the
' form-level o_MyObj field as a scratch reference. Each record's nActualGridRow holds its row
' index in the current view, or -1 when the record is hidden. The tree filter, sorting and
' deletion each rewrite the grid and then restore that mapping, and ReorderRows leaves the row
' headers numbered 1 to N so they hold each row's index plus one until the next reorder.
Imports yaBee.modEbay
Imports yaBee.modGeneral
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.Net.Mail
Imports System.Xml
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records a pending highlight for one cell: the item record, the column index and a countdown
    ''' in seconds, appended to c_CellInfo. The form field o_CellInfo is left pointing at the new
    ''' entry.
    ''' </summary>
    Private Sub SetCellForHighlight(ByVal obj As MyObjectsClass, ByVal col As Integer, ByVal seconds As Integer)

        o_CellInfo = New HighlightPropClass
        With o_CellInfo
            .nCol = col
            .o_RowRef = obj
            .nTimeLeft = seconds
        End With

        c_CellInfo.Add(o_CellInfo)

    End Sub

    ''' <summary>
    ''' Finds the position (1 to Count) in c_MyObjs of the record that owns a sender object, so
    ''' shared event handlers can locate their item. Type 0 matches any of the record's four timers,
    ''' 1 its WebClient and 2 its item-details XML string. String Equals compares contents, so two
    ''' records with identical text resolve to the first. Returns -1 when nothing matches or when
    ''' type is outside 0 to 2. As a side effect, o_MyObj is left at the last record examined.
    ''' </summary>
    Private Function GetObjectIndex(ByVal type As Integer, ByVal obj As Object) As Integer

        Dim i As Integer

        For i = 1 To c_MyObjs.Count
            o_MyObj = c_MyObjs(i)
            'enum type
            'if 0, tmr
            'if 1, wc
            'if 2, sXMLitemDetails

            If type = 0 Then
                If o_MyObj.tmr.Equals(obj) Or _
                    o_MyObj.settings.tmrAutoBidAtNSecs.Equals(obj) Or _
                    o_MyObj.settings.tmrFastestRefresh.Equals(obj) Or _
                    o_MyObj.settings.tmrSetAlarmAfterNSecs.Equals(obj) Then
                    Return i
                End If
            ElseIf type = 1 Then
                If o_MyObj.wc.Equals(obj) Then
                    Return i
                End If
            ElseIf type = 2 Then
                If o_MyObj.sXMLItemDetails.Equals(obj) Then
                    Return i
                End If
            End If
        Next

        Return -1
    End Function

    ''' <summary>
    ''' Maps a grid row index in the current view to the record's collection position by comparing
    ''' nActualGridRow. Returns -1 for a row with no record, and hidden records (-1) never match a
    ''' valid row index. Like the other overload, it leaves o_MyObj at the last record checked.
    ''' </summary>
    Private Function GetObjectIndex(ByVal RowIndex As Integer) As Integer
        Dim i As Integer

        For i = 1 To c_MyObjs.Count
            o_MyObj = c_MyObjs(i)

            If RowIndex = o_MyObj.nActualGridRow Then
                Return i
            End If
        Next

        Return -1
    End Function

    Private Sub tsbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAdd.Click

        Dim ItemNo As String = Trim(txtItemNo.Text)
        ' Blank or whitespace-only input does nothing.
        If ItemNo = "" Then Exit Sub

        If Not _bNetworkAvailable Then
            MsgBox("Failed to add item", MsgBoxStyle.Critical, "Network Down")
            Exit Sub
        End If

        ' With the trial login, the limit counts rows in the grid as currently filtered, not all
        ' tracked records.
        If _sEbayLogin = "Trial" Then
            If grdMain.Rows.Count >= 3 Then
                MsgBox("Limit of 3 items reached", MsgBoxStyle.Information, "Trial Version")
                Exit Sub
            End If
        End If

        Dim i As Integer

        'Check if item is already added
        For i = 1 To c_MyObjs.Count
            ' The duplicate check runs against every record, including ones hidden by the current
            ' tree filter.
            If c_MyObjs(i).sitemno = ItemNo Then
                tsslMain.Text = "Error adding item: Item " & ItemNo & " already added"
                Exit Sub
            End If
        Next i

        o_MyObj = New MyObjectsClass
        ' Each record gets its own WebClient so that DownloadStringCompleted can find the record
        ' through GetObjectIndex with type 1. The client uses the system default proxy with the
        ' logged-on user's credentials.
        o_MyObj.wc = New System.Net.WebClient
        o_MyObj.wc.Proxy = WebProxy.GetDefaultProxy
        o_MyObj.wc.Proxy.Credentials = CredentialCache.DefaultCredentials
        AddHandler o_MyObj.wc.DownloadStringCompleted, AddressOf DownloadStringCompleted

        o_MyObj.sItemNo = ItemNo

        Dim sItemDetailsUri As String

        ' Item details request to the eBay Shopping API for this one item number, asking for
        ' details and shipping costs, with the site code and API version taken from modEbay.
        sItemDetailsUri = "http://open.api.ebay.com/shopping?callname=GetSingleItem&siteid=" & modEbay._sSiteIDCode & "&appid=YOUR_APP_ID&responseencoding=XML&version=" & EBAY_API_VER & "&IncludeSelector=Details,ShippingCosts&ItemID=" & o_MyObj.sItemNo

        o_MyObj.uriItemDetails = New System.Uri(sItemDetailsUri)

        ' The request runs asynchronously. Because it starts on the UI thread, its completion
        ' event is raised on that thread after this handler returns, by which time the record has
        ' already been added to c_MyObjs below.
        o_MyObj.wc.DownloadStringAsync(o_MyObj.uriItemDetails)

        ' The main refresh timer gets the 30000 ms (30 s) refresh interval, but it is not started
        ' here.
        o_MyObj.tmr = New System.Windows.Forms.Timer
        AddHandler o_MyObj.tmr.Tick, AddressOf UpdateEbayItemValues

        o_MyObj.settings = New MyObjectsSettings
        With o_MyObj.settings
            .nRefreshInterval = 30000
            o_MyObj.tmr.Interval = .nRefreshInterval
            .bFastestRefreshAfterNSecs = True
            .nFastestRefreshAfterNSecs = 15
            .bSetOutbidAlarm = True
            .bSetPriceChangeAlarm = True
        End With

        ' RowCount is the index the next appended row would receive, e.g. 2 when two rows are
        ' shown.
        o_MyObj.nActualGridRow = grdMain.RowCount


        ' The three auxiliary timers start disabled. Two of them share the UpdateEbayItemValues
        ' handler with the main timer, and GetObjectIndex with type 0 maps any of the four back to
        ' this record.
        o_MyObj.settings.tmrAutoBidAtNSecs = New Timer
        AddHandler o_MyObj.settings.tmrAutoBidAtNSecs.Tick, AddressOf tmrAutoBidAtNSecs_Tick
        o_MyObj.settings.tmrAutoBidAtNSecs.Enabled = False

        o_MyObj.settings.tmrFastestRefresh = New Timer
        AddHandler o_MyObj.settings.tmrFastestRefresh.Tick, AddressOf UpdateEbayItemValues
        o_MyObj.settings.tmrFastestRefresh.Enabled = False

        o_MyObj.settings.tmrSetAlarmAfterNSecs = New Timer
        AddHandler o_MyObj.settings.tmrSetAlarmAfterNSecs.Tick, AddressOf UpdateEbayItemValues
        o_MyObj.settings.tmrSetAlarmAfterNSecs.Enabled = False


        ' The record is appended only after all its members exist, so lookups from any of its
        ' event handlers find a complete record.
        c_MyObjs.Add(o_MyObj)

        tsslMain.Text = "Adding new item..."

    End Sub

    Private Sub tsbDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDel.Click

        ' Any exception ends the handler silently, for example when there is no current row or
        ' when GetObjectIndex returns -1 and the collection is indexed with it.
        Try

            ' The confirmation dialog receives the record of the current row even when several
            ' rows are selected.
            frmDelRow.obj = c_MyObjs(GetObjectIndex(grdMain.CurrentRow.Index))
            frmDelRow.ShowDialog(Me)

            If frmDelRow.DialogResult = DialogResult.Yes Then

                Dim nRowIndex As Integer
                Dim nRealObjectIndex As Integer

                If grdMain.SelectedRows.Count > 0 Then

                    ' The first pass frees each selected record's timers and WebClient and removes
                    ' the record from c_MyObjs. The grid rows stay until the second pass, so the
                    ' row indices used for lookup remain valid.
                    For Each row As DataGridViewRow In grdMain.SelectedRows
                        nRowIndex = row.Index

                        Console.WriteLine(nRowIndex)
                        nRealObjectIndex = GetObjectIndex(nRowIndex)

                        o_MyObj = c_MyObjs(nRealObjectIndex)
                        o_MyObj.tmr.Dispose()
                        o_MyObj.settings.tmrAutoBidAtNSecs.Dispose()
                        o_MyObj.settings.tmrFastestRefresh.Dispose()
                        o_MyObj.settings.tmrSetAlarmAfterNSecs.Dispose()
                        o_MyObj.wc.Dispose()
                        o_MyObj = Nothing
                        ' Removing by position shifts later records down by one, which is why each
                        ' row is looked up again through nActualGridRow rather than by a stored
                        ' position.
                        c_MyObjs.Remove(nRealObjectIndex)
                    Next

                    For Each row As DataGridViewRow In grdMain.SelectedRows
                        nRowIndex = row.Index
                        grdMain.Rows.RemoveAt(nRowIndex)
                    Next

                Else

                    ' In the single-row path the grid row is removed before the lookup. This still
                    ' works because nActualGridRow keeps the old index until ReorderRows runs.
                    nRowIndex = grdMain.CurrentRow.Index

                    grdMain.Rows.RemoveAt(nRowIndex)
                    nRealObjectIndex = GetObjectIndex(nRowIndex)

                    o_MyObj = c_MyObjs(nRealObjectIndex)
                    o_MyObj.tmr.Dispose()
                    o_MyObj.settings.tmrAutoBidAtNSecs.Dispose()
                    o_MyObj.settings.tmrFastestRefresh.Dispose()
                    o_MyObj.settings.tmrSetAlarmAfterNSecs.Dispose()
                    o_MyObj.wc.Dispose()
                    o_MyObj = Nothing
                    c_MyObjs.Remove(nRealObjectIndex)

                End If

                'reassign new rowindexs to c_Myobjs.nActualGridView
                ReorderRows()

                ' With no records left, the delete button is disabled.
                If c_MyObjs.Count = 0 Then
                    tsbDel.Enabled = False
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds nActualGridRow after rows were moved or removed, using each row's header cell,
    ''' which still holds its index plus one from before the change. For each visible record it
    ''' searches for the header equal to nActualGridRow + 1 and takes that row's current index.
    ''' Example: a record at row 2 has header "3"; after a sort moves that row to the top, header
    ''' "3" is found at index 0 and nActualGridRow becomes 0. The final loop renumbers the headers 1
    ''' to RowCount so the next call starts from the new positions.
    ''' </summary>
    Private Sub ReorderRows()

        ' With an empty grid nothing is remapped, so records keep their old nActualGridRow values.
        If grdMain.RowCount = 0 Then
            Exit Sub
        End If

        Dim i As Integer
        Dim j As Integer
        Dim nNewIndex As Integer

        For i = 1 To c_MyObjs.Count
            o_MyObj = c_MyObjs(i)
            ' Hidden records (-1) are skipped and stay hidden.
            If o_MyObj.nActualGridRow <> -1 Then

                For j = 1 To grdMain.RowCount

                    If CInt(grdMain.Rows(j - 1).HeaderCell.Value) = o_MyObj.nActualGridRow + 1 Then
                        Console.WriteLine("Header Cell: {0} Current Row: {1}", CInt(grdMain.Rows(j - 1).HeaderCell.Value), j - 1)
                        nNewIndex = j - 1
                    End If

                Next j

                o_MyObj.nActualGridRow = nNewIndex

            End If
        Next

        For i = 1 To grdMain.RowCount
            grdMain.Rows(i - 1).HeaderCell.Value = CStr(i)
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the selected tree node. It clears the grid, adds matching records in
    ''' collection order with consecutive row indices from nObjectCounter, and sets -1 on records
    ''' left out. The previous sort is then applied again. The resulting Sorted event runs
    ''' grdMain_Sorted, whose ReorderRows call brings nActualGridRow in line with the sorted order.
    ''' Exceptions are swallowed.
    ''' </summary>
    Private Sub tvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMain.AfterSelect

        Try

            ' There is nothing to show before the collection exists.
            If IsNothing(c_MyObjs) Then
                Exit Sub
            End If

            Dim nObjectCounter As Integer = 0

            grdMain.Rows.Clear()

            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim l As Integer
            Dim m As Integer
            Dim n As Integer
            Dim o As Integer

            Select Case tvMain.SelectedNode.Text

                'Status ENDED To WON

                Case "All"
                    ' "All" gives every record a row, so no record is marked -1.
                    For i = 1 To c_MyObjs.Count
                        c_MyObjs(i).nActualGridRow = nObjectCounter
                        AddObject(c_MyObjs(i), True)
                        nObjectCounter += 1
                    Next i

                Case "Active"

                    For j = 1 To c_MyObjs.Count
                        ' Records are reset to -1 in this first loop only; the second loop then
                        ' assigns rows to BUY_IT_NOW records after the BIDDING ones.
                        c_MyObjs(j).nActualGridRow = -1
                        If c_MyObjs(j).nStatus = BIDDING Then
                            c_MyObjs(j).nActualGridRow = nObjectCounter
                            AddObject(c_MyObjs(j), True)
                            nObjectCounter += 1
                        End If

                    Next j

                    ' Active lists BIDDING items first, then BUY_IT_NOW. nObjectCounter keeps the
                    ' row indices contiguous across both loops.
                    For j = 1 To c_MyObjs.Count
                        If c_MyObjs(j).nStatus = BUY_IT_NOW Then
                            c_MyObjs(j).nActualGridRow = nObjectCounter
                            AddObject(c_MyObjs(j), True)
                            nObjectCounter += 1
                        End If
                    Next j

                Case "Bidding"

                    For j = 1 To c_MyObjs.Count
                        c_MyObjs(j).nActualGridRow = -1
                        If c_MyObjs(j).nStatus = BIDDING Then
                            c_MyObjs(j).nActualGridRow = nObjectCounter
                            AddObject(c_MyObjs(j), True)
                            nObjectCounter += 1
                        End If
                    Next j

                Case "Buy It Now"

                    For k = 1 To c_MyObjs.Count
                        c_MyObjs(k).nActualGridRow = -1
                        If c_MyObjs(k).nStatus = BUY_IT_NOW Then
                            c_MyObjs(k).nActualGridRow = nObjectCounter
                            AddObject(c_MyObjs(k), True)
                            nObjectCounter += 1
                        End If
                    Next k

                Case "Inactive"

                    For l = 1 To c_MyObjs.Count
                        ' As in "Active", only the first loop resets to -1; ENDED records get
                        ' their rows in the second loop.
                        c_MyObjs(l).nActualGridRow = -1
                        If c_MyObjs(l).nStatus = WON Then
                            c_MyObjs(l).nActualGridRow = nObjectCounter
                            AddObject(c_MyObjs(l), True)
                            nObjectCounter += 1
                        End If
                    Next l

                    ' Inactive lists WON items first, then ENDED.
                    For l = 1 To c_MyObjs.Count
                        If c_MyObjs(l).nStatus = ENDED Then
                            c_MyObjs(l).nActualGridRow = nObjectCounter
                            AddObject(c_MyObjs(l), True)
                            nObjectCounter += 1
                        End If
                    Next l

                Case "Won"

                    For m = 1 To c_MyObjs.Count
                        c_MyObjs(m).nActualGridRow = -1
                        If c_MyObjs(m).nStatus = WON Then
                            c_MyObjs(m).nActualGridRow = nObjectCounter
                            AddObject(c_MyObjs(m), True)
                            nObjectCounter += 1
                        End If
                    Next m

                Case "Ended"

                    For n = 1 To c_MyObjs.Count
                        c_MyObjs(n).nActualGridRow = -1
                        If c_MyObjs(n).nStatus = ENDED Then
                            c_MyObjs(n).nActualGridRow = nObjectCounter
                            AddObject(c_MyObjs(n), True)
                            nObjectCounter += 1
                        End If
                    Next n

                Case "Bid Groups"

                    ' The "Bid Groups" node itself shows no items, so every record is hidden.
                    For o = 1 To c_MyObjs.Count
                        c_MyObjs(o).nActualGridRow = -1
                    Next o

                Case Else

                    For o = 1 To c_MyObjs.Count
                        c_MyObjs(o).nActualGridRow = -1
                        ' Any other node is treated as a bid group name and compared with each
                        ' record's sBidGroup.
                        If c_MyObjs(o).sBidGroup = tvMain.SelectedNode.Text Then
                            c_MyObjs(o).nActualGridRow = nObjectCounter
                            AddObject(c_MyObjs(o), True)
                            nObjectCounter += 1
                        End If
                    Next o

            End Select

            'reapply sorter (if any)
            If grdMain.SortOrder = SortOrder.Ascending Then
                ' Sort raises the grid's Sorted event, which remaps nActualGridRow for the rebuilt
                ' rows.
                grdMain.Sort(grdMain.SortedColumn, System.ComponentModel.ListSortDirection.Ascending)
            Else
                grdMain.Sort(grdMain.SortedColumn, System.ComponentModel.ListSortDirection.Descending)
            End If

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' After a sort, reorders the rows with an insertion sort driven by grdMain_SortCompare, then
    ''' calls ReorderRows. For each row i, j walks down while the row above compares greater in the
    ''' sort direction (SortResult times nDirection above 0), and row i is then moved to index j.
    ''' Example, ascending with values 1, 3, 2: at i = 2 the row with 3 compares greater, so j drops
    ''' to 1; the row with 1 does not, so the 2 moves to index 1, giving 1, 2, 3. If SortCompare
    ''' leaves Handled false, the pass stops and rows already moved stay.
    ''' </summary>
    Private Sub grdMain_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMain.Sorted

        Console.WriteLine("grdMain_Sorted")

        ' Mono's grid sorts by the cells' text and never raises SortCompare, so the rows are moved
        ' into grdMain_SortCompare's order here. On .NET they are in that order already.
        If Not IsNothing(grdMain.SortedColumn) Then
            ' The current row and column are captured so the current cell can be restored after
            ' rows are removed and reinserted.
            Dim rowCurrent As DataGridViewRow = grdMain.CurrentRow
            Dim nCurrentColumn As Integer
            ' A value of -1 for descending flips each comparison, so the same loop sorts both
            ' ways.
            Dim nDirection As Integer = IIf(grdMain.SortOrder = SortOrder.Descending, -1, 1)
            Dim eCompare As DataGridViewSortCompareEventArgs
            Dim row As DataGridViewRow
            Dim i As Integer
            Dim j As Integer

            If Not IsNothing(rowCurrent) Then
                nCurrentColumn = grdMain.CurrentCell.ColumnIndex
            End If

            For i = 1 To grdMain.RowCount - 1
                j = i
                Do While j > 0
                    ' Compares the row just above position j with row i, which stays at index i
                    ' until the move below.
                    eCompare = New DataGridViewSortCompareEventArgs(grdMain.SortedColumn, grdMain.Rows(j - 1).Cells(grdMain.SortedColumn.Index).Value, _
                                                                    grdMain.Rows(i).Cells(grdMain.SortedColumn.Index).Value, j - 1, i)
                    grdMain_SortCompare(grdMain, eCompare)
                    If Not eCompare.Handled Then
                        Exit For
                    End If
                    If eCompare.SortResult * nDirection <= 0 Then
                        Exit Do
                    End If
                    j -= 1
                Loop
                ' When j equals i, the row is already in place.
                If j < i Then
                    row = grdMain.Rows(i)
                    grdMain.Rows.RemoveAt(i)
                    grdMain.Rows.Insert(j, row)
                End If
            Next i

            If Not IsNothing(rowCurrent) Then
                ' Restoring by the row object keeps the same item current at its new position.
                grdMain.CurrentCell = rowCurrent.Cells(nCurrentColumn)
            End If
        End If

        'reassign new rowindexs to c_Myobjs.nActualGridView
        ReorderRows()

    End Sub

    ''' <summary>
    ''' Acts only on an emptied grid, clearing the item number and blanking the browser. Other
    ''' selection changes do nothing here.
    ''' </summary>
    Private Sub grdMain_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMain.SelectionChanged

        If grdMain.RowCount = 0 Then
            txtItemNo.Text = ""
            wbMain.Navigate("about:blank")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Extracts an item number from the visited URL by trying delimiter pairs in turn with
    ''' GetValue, whose result this code treats as "-1" when a pattern is absent. The pairs are
    ''' "QQitemZ" up to "QQ", "&amp;item=" up to "&amp;", "&amp;Item=" up to "&amp;", "?ItemId="
    ''' with an empty end marker, and finally "&amp;item=" with an empty end marker, retried after
    ''' the "&amp;"-terminated form gave -1. If all fail, the box is cleared. The result fills
    ''' txtItemNo so the visited item can be added with tsbAdd.
    ''' </summary>
    Private Sub wbMain_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles wbMain.Navigated

        txtURL.Text = wbMain.Url.AbsoluteUri

        Dim sItem As String

        sItem = GetValue(txtURL.Text, "QQitemZ", "QQ")

        If sItem = "-1" Then
            sItem = GetValue(txtURL.Text, "&item=", "&")

            If sItem = "-1" Then
                sItem = GetValue(txtURL.Text, "&Item=", "&")

                If sItem = "-1" Then
                    sItem = GetValue(txtURL.Text, "?ItemId=", "")

                    If sItem = "-1" Then
                        sItem = GetValue(txtURL.Text, "&item=", "")

                        If sItem = "-1" Then
                            sItem = ""
                        End If
                    End If
                End If
            End If
        End If

        txtItemNo.Text = sItem
        tsslMain.Text = "Done"

    End Sub

    Private Sub wbMain_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles wbMain.Navigating
        tsslMain.Text = "Connecting to " & e.Url.AbsoluteUri
    End Sub

    Private Sub txtURL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtURL.KeyPress

        ' Marking Enter as handled stops the text box from processing the carriage return.
        ' Navigation happens in KeyUp, which still fires.
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtURL_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtURL.KeyUp

        If e.KeyCode = Keys.Enter Then
            If Len(txtURL.Text) = 0 Then Exit Sub
            wbMain.Navigate(txtURL.Text)
        End If

    End Sub

    ''' <summary>
    ''' Acts once. It reads two parameters from the timer's Tag: "&amp;1=" up to "&amp;", and
    ''' "&amp;2=" to the end, with Val making the second numeric (0 if it is not a number). It calls
    ''' VerifyEbayLogin unless the login is Trial, and stops the timer after the first tick either
    ''' way.
    ''' </summary>
    Private Sub tmrVerifyLogin_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If _sEbayLogin <> "Trial" Then
            VerifyEbayLogin(GetValue(tmrVerifyLogin.Tag, "&1=", "&"), Val(GetValue(tmrVerifyLogin.Tag, "&2=", "")))
        End If

        tmrVerifyLogin.Stop()

    End Sub


    ''' <summary>
    ''' A left click on a data cell selects the row's item; negative indices mean header cells and
    ''' are ignored. The item's number goes into txtItemNo and the browser opens its uriItemPage.
    ''' Rows with no record are ignored.
    ''' </summary>
    Private Sub grdMain_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdMain.CellMouseDown

        If (e.RowIndex >= 0 And e.ColumnIndex >= 0) Then
            If e.Button = MouseButtons.Left Then

                Dim nRealObjectIndex As Integer

                nRealObjectIndex = GetObjectIndex(e.RowIndex)

                If nRealObjectIndex = -1 Then
                    Exit Sub
                End If

                txtItemNo.Text = c_MyObjs(nRealObjectIndex).sItemNo
                wbMain.Navigate(c_MyObjs(nRealObjectIndex).uriItemPage.AbsoluteUri)
            End If
        End If

    End Sub

End Class
