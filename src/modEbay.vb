''' <summary>
''' Supports the auto-bid feature by talking to eBay in three ways. It checks that the stored login
''' still matches the signed-in account by driving a hidden WebBrowser to the bid review page. It
''' reads item prices from the eBay Shopping API with WebClient. It turns ISO 8601 durations such as
''' P1DT2H3M4S into seconds or short display text. VerifyEbayLogin only starts a navigation, and the
''' rest of the check runs in VerifyEbayLogin_DocumentCompleted, which shares gsUri and bReSigningIn
''' with it and reports through frmMain's status strip. The timing helpers set an item's
''' tmrAutoBidAtNSecs Tag to the seconds left before bidding, or to "-1" when too little time
''' remains.
''' </summary>
Module modEbay

    Public Const ALL As Integer = 0
    Public Const ENDED As Integer = 1
    Public Const BIDDING As Integer = 2
    Public Const BUY_IT_NOW As Integer = 3
    Public Const WON As Integer = 4
    ''' <summary>
    ''' Sent as the version parameter of every Shopping API request built here.
    ''' </summary>
    Public Const EBAY_API_VER As String = "541"
    ''' <summary>
    ''' The sign-in handler types these into the login form, and _sEbayLogin is also compared with
    ''' the name greeted on the bid review page.
    ''' </summary>
    Public _sEbayLogin As String
    Public _sEbayPwd As String
    ''' <summary>
    ''' Each row holds a display name, the site ID as text and that site's sign-in host.
    ''' </summary>
    Public Sites(,) As String = { _
        {"Australia", "15", "signin.ebay.com.au"}, _
        {"Austria", "16", "signin.ebay.at"}, _
        {"Belgium(Dutch)", "123", "signin.benl.ebay.be"}, _
        {"Belgium(French)", "23", "signin.befr.ebay.be"}, _
        {"Canada", "2", "signin.ebay.ca"}, _
        {"Canada(French)", "210", "signin.cafr.ebay.ca"}, _
        {"France", "71", "signin.ebay.fr"}, _
        {"Germany", "77", "signin.ebay.de"}, _
         {"Hong Kong", "201", "signin.ebay.com.hk"}, _
        {"Ireland", "205", "signin.ebay.ie"}, _
        {"India", "203", "signin.ebay.in"}, _
        {"Italy", "101", "signin.ebay.it"}, _
        {"Malaysia", "207", "signin.ebay.com.my"}, _
        {"Netherlands", "146", "signin.ebay.nl"}, _
        {"Philippines", "211", "signin.ebay.ph"}, _
        {"Poland", "212", "signin.ebay.pl"}, _
        {"Singapore", "216", "signin.ebay.com.sg"}, _
        {"Spain", "186", "signin.ebay.es"}, _
        {"Sweden", "218", "signin.ebay.se"}, _
         {"Switzerland", "193", "signin.ebay.ch"}, _
        {"UK", "3", "signin.ebay.com.uk"}, _
        {"US", "0", "signin.ebay.com"}}
    Public _sSiteIDName As String
    Public _sSiteIDCode As String
    Public _sMyEbaySite As String

    Private wbVerifyEbayLogin As Windows.Forms.WebBrowser
    ''' <summary>
    ''' Bid page URL without its time suffix, kept so the handler can request the same page again
    ''' after re-signing in.
    ''' </summary>
    Private gsUri As String
    ''' <summary>
    ''' Set when the greeted name differs and the browser is sent to sign in; the next page that is
    ''' neither sign-in nor bid review clears it and reloads gsUri once.
    ''' </summary>
    Private bReSigningIn As Boolean

    Sub InitializeEbaySDKSettings()
    End Sub

    Private Function AddRowUsingEbaySDK(ByVal index As Integer, ByVal sXMLItemDetails As String) As Boolean

    End Function

    ''' <summary>
    ''' True means only that the navigation was started; the verdict arrives later on the status
    ''' strip. False is returned only when _bNetworkAvailable, which SetUpProxy sets, is False.
    ''' </summary>
    Function VerifyEbayLogin(ByVal sItemID As String, ByVal dMaxBid As Double) As Boolean
        If _bNetworkAvailable = False Then
            frmMain.tsslMain.Text = "Network down. Unable to verify user"
            Return False
        End If

        ' Made at the first check, not at start: under Mono, disposing any WebBrowser (closing
        ' frmBid) leaves one that has not navigated yet unable to navigate. Its handler is added
        ' once, with it.
        If wbVerifyEbayLogin Is Nothing Then
            wbVerifyEbayLogin = New Windows.Forms.WebBrowser
            AddHandler wbVerifyEbayLogin.DocumentCompleted, AddressOf VerifyEbayLogin_DocumentCompleted
        End If
        gsUri = "http://offer.ebay.com/ws/eBayISAPI.dll?MakeBid&maxbid=" & dMaxBid.ToString & "&item=" & sItemID
        ' The appended time makes the URL differ from one second to the next, so a repeated check
        ' is not served from the browser cache.
        wbVerifyEbayLogin.Navigate(gsUri & "&time=" & Date.Now.ToLongTimeString)
        Return True

    End Function
    ''' <summary>
    ''' Runs after every page load in wbVerifyEbayLogin and chooses by page text: a sign-in page is
    ''' filled and submitted, a bid review page has its greeting checked, and any other page either
    ''' triggers the single reload after re-signing in or counts as verified.
    ''' </summary>
    Private Sub VerifyEbayLogin_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Dim sTmp As String


        ' sender is typed Object, so these members are resolved late-bound at run time; the text
        ' search ignores case.
        If InStr(sender.DocumentText, "Sign In", CompareMethod.Text) > 0 Then
            frmMain.tsslMain.Text = "Signing in..."
            sender.Document.GetElementById("userid").InnerText = _sEbayLogin
            sender.Document.GetElementById("pass").InnerText = _sEbayPwd
            sender.Document.GetElementById("keepMeSignInOption").SetAttribute("checked", "true")
            ' The sign-in form is taken to be the page's second form, at index 1.
            sender.Document.GetElementsByTagName("form").Item(1).InvokeMember("submit")
        Else
            If InStr(sender.DocumentText, "PageReviewBid", CompareMethod.Text) > 0 Then
                sTmp = frmMain.GetValue(sender.DocumentText, "Hello", "!")
                sTmp = Trim(sTmp)
                ' A result of "-1" from GetValue is treated as no greeting found, and the handler
                ' leaves the status strip unchanged.
                If sTmp = "-1" Then
                    Exit Sub
                End If
                If _sEbayLogin <> sTmp Then
                    frmMain.tsslMain.Text = "Login info was changed. Re-signing in..."
                    ' The sign-in page is filled in and sent above when it has loaded; the page
                    ' after it asks for the bid page again.
                    bReSigningIn = True
                    wbVerifyEbayLogin.Navigate("https://signin.ebay.com/ws/eBayISAPI.dll?SignIn")
                Else
                    frmMain.tsslMain.Text = "Login verified. Ready to perform auto-bidding"
                End If
            ElseIf bReSigningIn Then
                bReSigningIn = False
                wbVerifyEbayLogin.Navigate(gsUri & "&time=" & Date.Now.ToLongTimeString)
            Else
                frmMain.tsslMain.Text = "Login verified. Ready to perform auto-bidding"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns total seconds. Digits build up in sTmp until a unit letter stores them. For example,
    ''' "P1DT2H3M4S" gives 86400 + 7200 + 180 + 4 = 93784.
    ''' </summary>
    Function ConvertEbayDuration(ByVal timeleft As String) As Long
        Dim c As Char
        Dim sTmp As String = ""
        Dim nDay, nHr, nMin, nSec As Integer
        Dim nTot As Long = 0
        Dim nYr, nMon As Integer
        Dim bTime As Boolean

        For Each c In timeleft
            Select Case c
                Case "P"
                Case "Y"
                    nYr = Val(sTmp)
                    sTmp = ""
                Case "D"
                    nDay = Val(sTmp)
                    sTmp = ""
                Case "T"
                    bTime = True
                Case "H"
                    nHr = Val(sTmp)
                    sTmp = ""
                Case "M"
                    ' Before the T an M counts months, after it minutes.
                    If bTime Then nMin = Val(sTmp) Else nMon = Val(sTmp)
                    sTmp = ""
                Case "S"
                    nSec = Val(sTmp)
                    sTmp = ""
                Case Else
                    sTmp &= c
            End Select
        Next
        ' Any year or month sets the total to 999999 rather than adding to it, and days and
        ' smaller units are then added on top, so "P1M2D" gives 999999 + 172800 = 1172799.
        If nYr > 0 Then nTot = 999999
        If nMon > 0 Then nTot = 999999
        If nDay > 0 Then nTot += (nDay * 24 * 60 * 60)
        If nHr > 0 Then nTot += (nHr * 60 * 60)
        If nMin > 0 Then nTot += nMin * 60
        If nSec > 0 Then nTot += nSec
        Return nTot
    End Function


    ''' <summary>
    ''' Returns the largest nonzero unit together with the next smaller one, so "P1DT2H3M4S" gives
    ''' "1d 2h" and "PT5M30S" gives "5min 30s". An input with no nonzero unit gives an empty string.
    ''' </summary>
    Function ConvertEbayDuration(ByVal obj As frmMain.MyObjectsClass, ByVal timeleft As String) As String
        Dim c As Char
        Dim sTmp As String = ""
        Dim nDay, nHr, nMin, nSec As Integer
        Dim nTot As Integer
        Dim nYr, nMon As Integer
        Dim bTime As Boolean
        nTot = 0
        For Each c In timeleft
            Select Case c
                Case "P"
                Case "Y"
                    nYr = Val(sTmp)
                    sTmp = ""
                Case "D"
                    nDay = Val(sTmp)
                    sTmp = ""
                Case "T"
                    bTime = True
                Case "H"
                    nHr = Val(sTmp)
                    sTmp = ""
                Case "M"
                    ' Before the T an M counts months, after it minutes.
                    If bTime Then nMin = Val(sTmp) Else nMon = Val(sTmp)
                    sTmp = ""
                Case "S"
                    nSec = Val(sTmp)
                    sTmp = ""
                Case Else
                    sTmp &= c
            End Select
        Next
        sTmp = ""
        If nYr > 0 Then
            sTmp = String.Format("{0}yr {1}mth", nYr, nMon)
            nTot = 999999
        ElseIf nMon > 0 Then
            sTmp = String.Format("{0}mth {1}d", nMon, nDay)
            nTot = 999999
        ElseIf nDay > 0 Then
            sTmp = String.Format("{0}d {1}h", nDay, nHr)
            nTot = nDay * 24 * 60 * 60 + nHr * 60 * 60
        ElseIf nHr > 0 Then
            sTmp = String.Format("{0}h {1}min", nHr, nMin)
            nTot = nHr * 60 * 60 + nMin * 60
        ElseIf nMin > 0 Then
            sTmp = String.Format("{0}min {1}s", nMin, nSec)
            nTot = nMin * 60 + nSec
        ElseIf nSec > 0 Then
            sTmp = String.Format("{0}s", nSec)
            nTot = nSec
        End If
        Return sTmp
    End Function
    ''' <summary>
    ''' Each alarm fires at most once, because its flag is cleared as soon as the remaining seconds
    ''' fall to or below its threshold.
    ''' </summary>
    Sub CheckAlarms(ByVal obj As frmMain.MyObjectsClass, ByVal nSecsRemaining As Integer)
        If obj.settings.bFastestRefreshAfterNSecs Then
            If obj.settings.nFastestRefreshAfterNSecs >= nSecsRemaining Then
                ' From here the item's refresh timer ticks every second.
                obj.tmr.Interval = 1000
                obj.settings.bFastestRefreshAfterNSecs = False
            End If
        End If
        If obj.settings.bSetAlarmAfterNSecs Then
            If obj.settings.nSetAlarmAfterNSecs >= nSecsRemaining Then
                obj.settings.bSetAlarmAfterNSecs = False
                ' Loops the alarm sound from the sounds folder under the startup path until
                ' something stops it.
                My.Computer.Audio.Play(Application.StartupPath & "\sounds\alarm.wav", AudioPlayMode.BackgroundLoop)
                ' Closing first removes any alarm window still open for an earlier item, so the
                ' default instance that is shown next belongs to this obj.
                frmAlarm.Close()
                frmAlarm.obj = obj
                frmAlarm.Show(frmMain)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Val reads the leading number of sPrevTimeLeft as seconds left. With 300 seconds left and
    ''' nAutoBidAtNSecs at 10, Tag becomes "290" and the timer starts with a one-second interval.
    ''' When the bid time is not below the time left, Tag is set to "-1", a message is shown and
    ''' False is returned.
    ''' </summary>
    Function UpdateAutoBidTime(ByVal obj As frmMain.MyObjectsClass) As Boolean
        Dim nSecs As Long
        nSecs = Val(obj.sPrevTimeLeft)
        If nSecs - obj.settings.nAutoBidAtNSecs > 0 Then
            obj.settings.tmrAutoBidAtNSecs.Tag = (nSecs - obj.settings.nAutoBidAtNSecs).ToString
            obj.settings.tmrAutoBidAtNSecs.Interval = 1000
            obj.settings.tmrAutoBidAtNSecs.Start()
            Return True
        Else
            obj.settings.tmrAutoBidAtNSecs.Tag = "-1"
            MsgBox("Time set exceeds the actual time remaining", MsgBoxStyle.Exclamation, "Error")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Handles a finished item XML download. It finds the item by ItemID in frmMain.c_MyObjs and,
    ''' if the listing is Active, recomputes the auto-bid Tag from TimeLeft the same way
    ''' UpdateAutoBidTime does. Any exception, including a missing element or a failed download
    ''' surfacing through e.Result, ends up on the status strip.
    ''' </summary>
    Private Sub UpdateAutoBidTimeCallBack(ByVal sender As Object, ByVal e As System.Net.DownloadStringCompletedEventArgs)
        Dim xmlNodes As Xml.XmlNodeList
        Dim obj As frmMain.MyObjectsClass
        Dim sItemNo As String
        Try
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.LoadXml(e.Result)


            xmlNodes = xmlDoc.GetElementsByTagName("ItemID")
            sItemNo = xmlNodes.Item(0).InnerText
            obj = Nothing
            For i As Integer = 1 To frmMain.c_MyObjs.Count
                obj = frmMain.c_MyObjs(i)
                If obj.sItemNo = sItemNo Then Exit For
            Next
            ' If nothing matched, the loop leaves obj on the last item, so ItemID is checked
            ' again. obj is Nothing only when the collection is empty.
            If IsNothing(obj) OrElse obj.sItemNo <> sItemNo Then Exit Sub
            xmlNodes = xmlDoc.GetElementsByTagName("ListingStatus")
            ' A listing that is not Active leaves the timer and its Tag untouched.
            If xmlNodes.Item(0).InnerText = "Active" Then
                Dim timeleft As Long
                xmlNodes = xmlDoc.GetElementsByTagName("TimeLeft")
                timeleft = ConvertEbayDuration(xmlNodes.Item(0).InnerText)
                If timeleft - obj.settings.nAutoBidAtNSecs > 0 Then
                    obj.settings.tmrAutoBidAtNSecs.Tag = (timeleft - obj.settings.nAutoBidAtNSecs).ToString
                    obj.settings.tmrAutoBidAtNSecs.Interval = 1000
                    obj.settings.tmrAutoBidAtNSecs.Start()
                Else
                    obj.settings.tmrAutoBidAtNSecs.Tag = "-1"
                End If
            End If
        Catch ex As Exception
            frmMain.tsslMain.Text = "Internal Error: UpdateAutoBidTimeCallBack: " & ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Blocks until the GetSingleItem response arrives. MinimumToBid is scaled by CurrentPrice /
    ''' ConvertedCurrentPrice, so 12 with prices 10 and 8 gives 15. A missing element throws a
    ''' NullReferenceException to the caller.
    ''' </summary>
    Function GetMinimumToBid(ByVal obj As frmMain.MyObjectsClass) As Decimal
        Dim sRequestUrl As String
        Dim sResponseBody As String
        Dim xmlResult As Xml.XmlDocument
        Dim xmlNodes As Xml.XmlNodeList

        Dim dCurrPrice, dConvCurrPrice, dMinToBid As Decimal
        sRequestUrl = "http://open.api.ebay.com/shopping?callname=GetSingleItem" & _
       "&siteid=" & _sSiteIDCode & _
       "&appid=YOUR_EBAY_APP_ID" & _
       "&responseencoding=XML" & _
       "&version=" & EBAY_API_VER & _
       "&IncludeSelector=Details" & _
       "&ItemID=" & obj.sItemNo
        Dim wcRequest As New System.Net.WebClient
        sResponseBody = wcRequest.DownloadString(sRequestUrl)
        xmlResult = New Xml.XmlDocument
        xmlResult.LoadXml(sResponseBody)

        xmlNodes = xmlResult.GetElementsByTagName("CurrentPrice")
        dCurrPrice = Val(xmlNodes.Item(0).InnerText)
        xmlNodes = xmlResult.GetElementsByTagName("ConvertedCurrentPrice")
        dConvCurrPrice = Val(xmlNodes.Item(0).InnerText)

        xmlNodes = xmlResult.GetElementsByTagName("MinimumToBid")
        dMinToBid = Val(xmlNodes.Item(0).InnerText)
        ' A zero or missing converted price makes the ratio 1, but if CurrentPrice is also 0 the
        ' Decimal division throws DivideByZeroException.
        If dConvCurrPrice = 0 Then dConvCurrPrice = dCurrPrice
        dMinToBid = dMinToBid * (dCurrPrice / dConvCurrPrice)

        Return dMinToBid
    End Function
    ''' <summary>
    ''' Makes the same blocking request as GetMinimumToBid but returns only CurrentPrice, read by
    ''' Val from the element text.
    ''' </summary>
    Function GetCurrentPrice(ByVal obj As frmMain.MyObjectsClass) As Decimal
        Dim sRequestUrl As String
        Dim sResponseBody As String
        Dim xmlResult As Xml.XmlDocument
        Dim xmlNodes As Xml.XmlNodeList

        Dim dCurrPrice As Decimal
        sRequestUrl = "http://open.api.ebay.com/shopping?callname=GetSingleItem" & _
       "&siteid=" & _sSiteIDCode & _
       "&appid=YOUR_EBAY_APP_ID" & _
       "&responseencoding=XML" & _
       "&version=" & EBAY_API_VER & _
       "&IncludeSelector=Details" & _
       "&ItemID=" & obj.sItemNo
        Dim wcRequest As New System.Net.WebClient
        sResponseBody = wcRequest.DownloadString(sRequestUrl)
        xmlResult = New Xml.XmlDocument
        xmlResult.LoadXml(sResponseBody)

        xmlNodes = xmlResult.GetElementsByTagName("CurrentPrice")
        dCurrPrice = Val(xmlNodes.Item(0).InnerText)
        Return dCurrPrice
    End Function
End Module
