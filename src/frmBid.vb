''' <summary>
''' Places a bid on one item by sending the form's browser wbBid to the site's bid URL and then
''' reacting to each page it loads. A manual bid goes through Load, which shows the prices and the
''' minimum, and then btnBid_Click. PerformAutoBid instead bids the item's stored autobid price and
''' quantity. Both paths end in PlaceBid, and obj must be set before either one runs.
''' </summary>
Public Class frmBid
    Public obj As frmMain.MyObjectsClass
    ''' <summary>
    ''' Taken from GetMinimumToBid at load; btnBid_Click rejects any typed maximum below it.
    ''' </summary>
    Dim dMinimumToBid As Decimal

    Private Sub frmBid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xmlItem As New Xml.XmlDocument
        Dim nQtyLeft As Integer

        lblItem.Text = "Item #" & obj.sItemNo & vbCrLf & obj.sItemTitle
        lblCurrentPrice.Text = obj.sCurrencyCode & " " & GetCurrentPrice(obj).ToString("0.00")
        dMinimumToBid = GetMinimumToBid(obj)
        lblMinimumBid.Text = obj.sCurrencyCode & " " & dMinimumToBid.ToString("0.00")
        ' Written with a dot, whatever the culture, because btnBid_Click reads it back with Val,
        ' which only takes a dot as the decimal separator.
        txtMaxBid.Text = dMinimumToBid.ToString("0.00", Globalization.CultureInfo.InvariantCulture)

        ' A quantity is asked only where more than one is left.
        xmlItem.LoadXml(obj.sXMLItemDetails)
        ' For example, Quantity 5 and QuantitySold 2 leave 3, so the quantity control is shown
        ' with a maximum of 3.
        nQtyLeft = Val(xmlItem.GetElementsByTagName("Quantity").Item(0).InnerText) - Val(xmlItem.GetElementsByTagName("QuantitySold").Item(0).InnerText)
        lblQty.Visible = nQtyLeft > 1
        numQty.Visible = nQtyLeft > 1
        If nQtyLeft > 1 Then numQty.Maximum = nQtyLeft
    End Sub

    Private Sub btnBid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBid.Click
        ' Val stops at the first character it cannot read, so "12,50" is read as 12 before the
        ' comparison.
        Dim dMaxBid As Decimal = Val(txtMaxBid.Text)

        If dMaxBid < dMinimumToBid Then
            MsgBox("Your maximum bid must be at least " & lblMinimumBid.Text, MsgBoxStyle.Exclamation, "Place Bid")
            Exit Sub
        End If
        Call PlaceBid(dMaxBid, numQty.Value)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Bids the item's autobid maximum with no question asked. With bShowForm False the bid goes
    ''' through this form's browser without showing the form.
    ''' </summary>
    Public Sub PerformAutoBid(ByVal obj As frmMain.MyObjectsClass, ByVal bShowForm As Boolean)
        Me.obj = obj
        If bShowForm Then Me.Show(frmMain)
        frmHistory.AddHistory(obj, "Autobid sent: " & obj.sCurrencyCode & " " & obj.settings.dAutoBidMaxPrice.ToString("0.00"))
        Call PlaceBid(obj.settings.dAutoBidMaxPrice, obj.settings.nAutoBidQty)
    End Sub

    Private Sub PlaceBid(ByVal dMaxBid As Decimal, ByVal nQty As Integer)
        frmMain.tsslMain.Text = "Placing bid on item #" & obj.sItemNo & "..."
        ' The invariant culture keeps a dot in the URL, so 12.5 is sent as maxbid=12.5.
        wbBid.Navigate("http://offer.ebay.com/ws/eBayISAPI.dll?MakeBid&maxbid=" & dMaxBid.ToString(Globalization.CultureInfo.InvariantCulture) & "&item=" & obj.sItemNo & "&quant=" & nQty.ToString)
    End Sub

    ''' <summary>
    ''' Runs once for each page that loads, so one bid can pass through several calls: sign-in,
    ''' review and then the result.
    ''' </summary>
    Private Sub wbBid_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbBid.DocumentCompleted
        Dim sOutcome As String

        ' The same pages as modEbay.VerifyEbayLogin: sign in when asked, then confirm the bid on
        ' the review page; any other page is the outcome.
        If InStr(wbBid.DocumentText, "Sign In", CompareMethod.Text) > 0 Then
            frmMain.tsslMain.Text = "Signing in..."
            wbBid.Document.GetElementById("userid").InnerText = _sEbayLogin
            wbBid.Document.GetElementById("pass").InnerText = _sEbayPwd
            wbBid.Document.GetElementsByTagName("form").Item(1).InvokeMember("submit")
        ElseIf InStr(wbBid.DocumentText, "PageReviewBid", CompareMethod.Text) > 0 Then
            frmMain.tsslMain.Text = "Confirming bid..."
            wbBid.Document.Forms(0).InvokeMember("submit")
        Else
            ' The page title is taken as the outcome; GetValue gives "-1" when there is no title
            ' tag.
            sOutcome = frmMain.GetValue(wbBid.DocumentText, "<title>", "</title>")
            frmHistory.AddHistory(obj, "Bid: " & sOutcome)
            frmMain.tsslMain.Text = sOutcome
        End If
    End Sub
End Class
