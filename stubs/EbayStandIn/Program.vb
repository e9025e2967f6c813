' EbayStandIn: a stand-in for eBay's Shopping API GetSingleItem and the program's update page,
' for local runs and tests. A plain HTTP/1.1 server on 127.0.0.1 (reached directly or as an
' http_proxy); every answer is computed at request time from listings.txt and the current time.
' Usage: mono EbayStandIn.exe PORT [DATAFILE]   (DATAFILE defaults to listings.txt beside the exe)

Public Class Bid
    Public At As Integer
    Public Bidder As String
    Public MaxBid As Decimal
End Class

Public Class Listing
    Public ItemID As String
    Public Title As String
    Public ListingType As String
    Public EndsAt As Integer
    Public StartPrice As Decimal
    Public Currency As String
    Public Site As String
    Public Seller As String
    Public Quantity As Integer
    Public QuantitySold As Integer
    Public ShippingCost As Decimal?
    Public ShippingType As String
    Public Bids As New List(Of Bid)
End Class

Public Module Program

    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private StartTime As DateTime
    Private Listings As New Dictionary(Of String, Listing)
    Private NewestVersion As String = ""

    Public Function Main(args As String()) As Integer
        Dim port As Integer
        If args.Length < 1 OrElse Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine("usage: EbayStandIn.exe PORT [DATAFILE]")
            Return 2
        End If
        LoadData(If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "listings.txt")))
        Dim t0 = DateTime.UtcNow
        StartTime = New DateTime(t0.Ticks - t0.Ticks Mod TimeSpan.TicksPerSecond, DateTimeKind.Utc) ' whole seconds, so EndTime is exact
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("EbayStandIn listening on 127.0.0.1:" & port.ToString(Inv))
        Console.Out.Flush()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Serve(client))
            t.IsBackground = True
            t.Start()
        Loop
    End Function

    Private Sub LoadData(file As String)
        For Each raw In System.IO.File.ReadAllLines(file)
            Dim line = raw.Trim()
            If line = "" OrElse line.StartsWith("#") Then Continue For
            If line.StartsWith("version=") Then
                NewestVersion = line.Substring("version=".Length).Trim()
                Continue For
            End If
            Dim f = line.Split("|"c)
            If f(0) = "item" Then
                Dim l As New Listing With {
                    .ItemID = f(1), .Title = f(2), .ListingType = f(3),
                    .EndsAt = Integer.Parse(f(4), Inv), .StartPrice = Decimal.Parse(f(5), Inv),
                    .Currency = f(6), .Site = f(7), .Seller = f(8),
                    .Quantity = Integer.Parse(f(9), Inv), .QuantitySold = Integer.Parse(f(10), Inv)}
                Dim cost As Decimal
                If Decimal.TryParse(f(11), NumberStyles.Number, Inv, cost) Then
                    l.ShippingCost = cost
                    l.ShippingType = "Flat"
                Else
                    l.ShippingType = f(11)
                End If
                Listings(l.ItemID) = l
            ElseIf f(0) = "bid" Then
                Listings(f(1)).Bids.Add(New Bid With {
                    .At = Integer.Parse(f(2), Inv), .Bidder = f(3), .MaxBid = Decimal.Parse(f(4), Inv)})
            End If
        Next
    End Sub

    ' One connection: read the request head, answer, close.
    Private Sub Serve(client As TcpClient)
        Try
            Using client
                Dim stream = client.GetStream()
                stream.ReadTimeout = 10000
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine = reader.ReadLine()
                If requestLine Is Nothing Then Return
                Dim host As String = ""
                Do
                    Dim header = reader.ReadLine()
                    If header Is Nothing OrElse header = "" Then Exit Do
                    Dim colon = header.IndexOf(":"c)
                    If colon > 0 AndAlso header.Substring(0, colon).Trim().ToLowerInvariant() = "host" Then
                        host = header.Substring(colon + 1).Trim()
                    End If
                Loop
                Dim status As String = "404 Not Found"
                Dim contentType As String = "text/plain; charset=utf-8"
                Dim body As String = "Not Found"
                Route(requestLine, host, status, contentType, body)
                Dim bodyBytes = Encoding.UTF8.GetBytes(body)
                Dim head = "HTTP/1.1 " & status & vbCrLf &
                           "Content-Type: " & contentType & vbCrLf &
                           "Content-Length: " & bodyBytes.Length.ToString(Inv) & vbCrLf &
                           "Connection: close" & vbCrLf & vbCrLf
                Dim headBytes = Encoding.ASCII.GetBytes(head)
                stream.Write(headBytes, 0, headBytes.Length)
                stream.Write(bodyBytes, 0, bodyBytes.Length)
                stream.Flush()
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("connection error: " & ex.Message)
        End Try
    End Sub

    Private Sub Route(requestLine As String, hostHeader As String,
                      ByRef status As String, ByRef contentType As String, ByRef body As String)
        Dim parts = requestLine.Split(" "c)
        If parts.Length < 2 Then Return
        Dim target = parts(1)
        Dim uri As Uri = Nothing
        If target.StartsWith("/") Then
            If Not Uri.TryCreate("http://" & hostHeader & target, UriKind.Absolute, uri) Then Return
        ElseIf Not Uri.TryCreate(target, UriKind.Absolute, uri) Then
            Return
        End If
        Dim host = uri.Host.ToLowerInvariant()
        Dim pathPart = uri.AbsolutePath
        If host = "open.api.ebay.com" AndAlso pathPart = "/shopping" Then
            Dim query = ParseQuery(uri.Query)
            Dim callName As String = Nothing
            query.TryGetValue("callname", callName)
            ' Only GetSingleItem is answered here, and any other call name falls through to the
            ' plain-text 404, whereas eBay's Shopping API serves other calls and reports unknown
            ' ones in an XML error response.
            If callName Is Nothing OrElse Not callName.Equals("GetSingleItem", StringComparison.OrdinalIgnoreCase) Then Return
            Dim itemId As String = ""
            ' Only itemid is read and every other parameter, including appid and siteid, is
            ' ignored, whereas eBay's Shopping API rejects a request that lacks a valid
            ' application ID and shapes its answer by the site ID.
            query.TryGetValue("itemid", itemId)
            status = "200 OK"
            contentType = "text/xml; charset=utf-8"
            body = GetSingleItem(If(itemId, "").Trim())
        ElseIf host = "www.updates.example" AndAlso pathPart = "/files/version.htm" Then
            status = "200 OK"
            contentType = "text/html; charset=utf-8"
            body = NewestVersion
        End If
    End Sub

    Private Function ParseQuery(query As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each pair In query.TrimStart("?"c).Split("&"c)
            If pair = "" Then Continue For
            Dim eq = pair.IndexOf("="c)
            Dim name = If(eq < 0, pair, pair.Substring(0, eq))
            Dim value = If(eq < 0, "", pair.Substring(eq + 1))
            result(Uri.UnescapeDataString(name.Replace("+", " "))) = Uri.UnescapeDataString(value.Replace("+", " "))
        Next
        Return result
    End Function

    ' The usual eBay US bid increment for a price.
    Public Function Increment(price As Decimal) As Decimal
        If price < 1D Then Return 0.05D
        If price < 5D Then Return 0.25D
        If price < 25D Then Return 0.5D
        If price < 100D Then Return 1D
        If price < 250D Then Return 2.5D
        If price < 500D Then Return 5D
        If price < 1000D Then Return 10D
        If price < 2500D Then Return 25D
        If price < 5000D Then Return 50D
        Return 100D
    End Function

    Private Function Esc(s As String) As String
        Return System.Security.SecurityElement.Escape(s)
    End Function

    Private Function Money(tag As String, currency As String, value As Decimal) As String
        Return "<" & tag & " currencyID=""" & Esc(currency) & """>" & value.ToString("0.00", Inv) & "</" & tag & ">"
    End Function

    Private Function ViewItemUrl(l As Listing) As String
        Dim slug As New StringBuilder()
        For Each c In l.Title
            If Char.IsLetterOrDigit(c) AndAlso c < ChrW(128) Then
                slug.Append(c)
            ElseIf slug.Length > 0 AndAlso slug(slug.Length - 1) <> "-"c Then
                slug.Append("-"c)
            End If
        Next
        Return "http://cgi.ebay.com/" & slug.ToString().TrimEnd("-"c) & "_W0QQitemZ" & l.ItemID & "QQcmdZViewItem"
    End Function

    Private Function GetSingleItem(itemId As String) As String
        Dim now = DateTime.UtcNow
        Dim sb As New StringBuilder()
        sb.Append("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf)
        sb.Append("<GetSingleItemResponse xmlns=""urn:ebay:apis:eBLBaseComponents"">" & vbLf)
        sb.Append(" <Timestamp>" & now.ToString("yyyy-MM-dd'T'HH:mm:ss.fff'Z'", Inv) & "</Timestamp>" & vbLf)
        Dim l As Listing = Nothing
        If Not Listings.TryGetValue(itemId, l) Then
            sb.Append(" <Ack>Failure</Ack>" & vbLf)
            sb.Append(" <Errors><ShortMessage>Invalid item ID.</ShortMessage><LongMessage>Item """ & Esc(itemId) &
                      """ is invalid, not activated, or no longer in our database.</LongMessage><ErrorCode>10.12</ErrorCode><SeverityCode>Error</SeverityCode></Errors>" & vbLf)
            sb.Append(" <Version>541</Version>" & vbLf)
            sb.Append("</GetSingleItemResponse>" & vbLf)
            Return sb.ToString()
        End If

        Dim elapsed = (now - StartTime).TotalSeconds
        Dim endTime = StartTime.AddSeconds(l.EndsAt)
        Dim auction = l.ListingType = "Chinese"

        ' Proxy bidding over the bids whose time has come (and not after the end).
        Dim price = l.StartPrice
        Dim highBidder As String = Nothing
        Dim bidCount = 0
        If auction Then
            Dim counted = l.Bids.Where(Function(b) b.At <= elapsed AndAlso b.At <= l.EndsAt).OrderBy(Function(b) b.At).ToList()
            bidCount = counted.Count
            ' Each bidder's best: highest maximum, earliest bid among equals; then rank by maximum, earlier wins ties.
            Dim best = counted.GroupBy(Function(b) b.Bidder).
                Select(Function(g) g.OrderByDescending(Function(b) b.MaxBid).ThenBy(Function(b) b.At).First()).
                OrderByDescending(Function(b) b.MaxBid).ThenBy(Function(b) b.At).ToList()
            If best.Count > 0 Then highBidder = best(0).Bidder
            If best.Count > 1 Then
                Dim second = best(1).MaxBid
                price = Math.Max(l.StartPrice, Math.Min(best(0).MaxBid, second + Increment(second)))
            End If
        End If
        Dim minimumToBid = If(auction AndAlso bidCount > 0, price + Increment(price), price)

        Dim left = endTime - now
        If left < TimeSpan.Zero Then left = TimeSpan.Zero
        Dim timeLeft = String.Format(Inv, "P{0}DT{1}H{2}M{3}S", left.Days, left.Hours, left.Minutes, left.Seconds)

        sb.Append(" <Ack>Success</Ack>" & vbLf)
        sb.Append(" <Version>541</Version>" & vbLf)
        sb.Append(" <Item>" & vbLf)
        sb.Append("  <ItemID>" & Esc(l.ItemID) & "</ItemID>" & vbLf)
        sb.Append("  <EndTime>" & endTime.ToString("yyyy-MM-dd'T'HH:mm:ss'.000Z'", Inv) & "</EndTime>" & vbLf)
        sb.Append("  <ViewItemURLForNaturalSearch>" & Esc(ViewItemUrl(l)) & "</ViewItemURLForNaturalSearch>" & vbLf)
        sb.Append("  <ListingType>" & Esc(l.ListingType) & "</ListingType>" & vbLf)
        sb.Append("  <PictureURL>http://i.ebayimg.com/images/" & Esc(l.ItemID) & ".jpg</PictureURL>" & vbLf)
        sb.Append("  <Seller><UserID>" & Esc(l.Seller) & "</UserID></Seller>" & vbLf)
        If highBidder IsNot Nothing Then
            sb.Append("  <HighBidder><UserID>" & Esc(highBidder) & "</UserID></HighBidder>" & vbLf)
        End If
        sb.Append("  <BidCount>" & bidCount.ToString(Inv) & "</BidCount>" & vbLf)
        ' ConvertedCurrentPrice repeats the listing's own currency and amount, unlike eBay, which
        ' converts it into the currency of the site the request names.
        sb.Append("  " & Money("ConvertedCurrentPrice", l.Currency, price) & vbLf)
        sb.Append("  " & Money("CurrentPrice", l.Currency, price) & vbLf)
        sb.Append("  " & Money("MinimumToBid", l.Currency, minimumToBid) & vbLf)
        sb.Append("  <ListingStatus>" & If(now < endTime, "Active", "Completed") & "</ListingStatus>" & vbLf)
        sb.Append("  <Quantity>" & l.Quantity.ToString(Inv) & "</Quantity>" & vbLf)
        sb.Append("  <QuantitySold>" & l.QuantitySold.ToString(Inv) & "</QuantitySold>" & vbLf)
        sb.Append("  <Site>" & Esc(l.Site) & "</Site>" & vbLf)
        sb.Append("  <TimeLeft>" & timeLeft & "</TimeLeft>" & vbLf)
        sb.Append("  <Title>" & Esc(l.Title) & "</Title>" & vbLf)
        sb.Append("  <ShippingCostSummary>")
        If l.ShippingCost.HasValue Then sb.Append(Money("ShippingServiceCost", l.Currency, l.ShippingCost.Value))
        sb.Append("<ShippingType>" & Esc(l.ShippingType) & "</ShippingType></ShippingCostSummary>" & vbLf)
        sb.Append(" </Item>" & vbLf)
        sb.Append("</GetSingleItemResponse>" & vbLf)
        Return sb.ToString()
    End Function

End Module
