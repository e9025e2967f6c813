' Turns each tracked listing's stored item-detail XML into its main grid row or into its object
' fields, and runs the per-second timers for the autobid countdown and cell highlighting.
' UpdateGridRow and UpdateObjectOnly parse obj.sXMLItemDetails the same way and set obj.nStatus.
' Both compare new values with the obj.sPrev* fields to decide on history entries, sounds and
' highlights, and both update those fields, so a later refresh through either path sees no
' repeated change. The autobid tick lowers the timer Tag that UpdateGridRow shows in the AutobidAt
' column, and tmrHighlight_Tick sets highlighted cells listed in c_CellInfo back to white when
' their count runs out. GetValue is the shared substring helper for currency codes, end times and
' login parameters.
Option Strict Off
Option Explicit On
Imports System.Xml
Imports System.Threading
Imports System.Xml.XPath
Imports System.IO
Imports System.Collections.ObjectModel


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True unless the XML has no ConvertedCurrentPrice. In that case it returns False
    ''' after only the row colors, item URL and picture path have been set, and the other cells keep
    ''' their previous contents.
    ''' </summary>
    Public Function UpdateGridRow(ByVal obj As MyObjectsClass, ByVal nRow As Integer, ByVal bHighlight As Boolean) As Boolean
        'This sub update 1 row only in the grid
        'When more than 1 row is updated, use UpdateAllGridRows sub as that sub extracts
        'xml data info only obe time
        'When bHighlight = True, then the async listing detail window calls
        '			this procedure to updates the the colors
        'when bHighlight = False, then the async bid just completed with new data rows
        '			and now we no longer need to update the colors

        If gbFormClosing Then Exit Function
        UpdateGridRow = True
        ' From here any runtime error just moves on to the next statement. Reading Item(0) of an
        ' absent tag therefore leaves that cell or field with its old value instead of stopping
        ' the refresh, and the caller still gets True.
        On Error Resume Next
        Dim grd As DataGridView
        grd = Me.grdMain

        ' Stays Color.Empty when the listing is neither fixed price nor Active; the ended branch
        ' below then replaces it with crimson.
        Dim ColorSelected As System.Drawing.Color
        'Generational variables for attribute and node
        Dim SubNodeList As System.Xml.XmlNodeList
        'Node list to use

        Dim bSetPriceChangeAlarm As Boolean

        Dim xml1 As New XmlDocument
        xml1.XmlResolver = Nothing
        ' If the XML cannot be loaded, the document stays empty, every lookup finds no nodes, and
        ' the function returns False at the ConvertedCurrentPrice check.
        xml1.LoadXml(obj.sXMLItemDetails)

        'Set row properties
        SubNodeList = xml1.GetElementsByTagName("ListingType")
        ' Fixed-price listing types become BUY_IT_NOW whatever their status. Other listings become
        ' BIDDING only while Active; otherwise nStatus keeps its earlier value until the ended
        ' branch below sets it.
        Select Case SubNodeList.Item(0).InnerText
            Case "StoresFixedPrice", "FixedPriceItem"
                ColorSelected = Color.DarkMagenta
                obj.nStatus = BUY_IT_NOW
            Case Else
                SubNodeList = xml1.GetElementsByTagName("ListingStatus")
                Select Case SubNodeList.Item(0).InnerText
                    Case "Active"
                        ColorSelected = Color.SteelBlue
                        obj.nStatus = BIDDING
                End Select
        End Select

        grd.Rows(nRow).DefaultCellStyle.ForeColor = ColorSelected
        ' The same color is used for selected rows so that selecting a row does not hide its
        ' status color.
        grd.Rows(nRow).DefaultCellStyle.SelectionForeColor = ColorSelected
        ' WON can only come from an earlier call, because the win check below runs later.
        ' For an auction that is no longer Active, the Select above leaves nStatus untouched, so a
        ' won item keeps the bold italic font on the next refresh.
        If obj.nStatus = WON Then
            grd.Rows(nRow).DefaultCellStyle.Font = New Font(grdMain.Font, FontStyle.Bold Or FontStyle.Italic)
        End If

        SubNodeList = xml1.GetElementsByTagName("ViewItemURLForNaturalSearch")
        obj.uriItemPage = New Uri(SubNodeList.Item(0).InnerText)

        SubNodeList = xml1.GetElementsByTagName("PictureURL")
        If Not IsNothing(SubNodeList.Item(0).InnerText) Then obj.sGalleryPath = SubNodeList.Item(0).InnerText
        bSetPriceChangeAlarm = False

        'CurrentBid
        SubNodeList = xml1.GetElementsByTagName("ConvertedCurrentPrice")
        If SubNodeList.Count = 0 Then Return False
        Dim dConvertedCurrentPrice As Decimal
        ' The API writes amounts with a dot, whatever the user's culture.
        dConvertedCurrentPrice = Decimal.Parse(SubNodeList.Item(0).InnerText, Globalization.CultureInfo.InvariantCulture)
        Dim sConvertedCurrencyID As Object
        ' Takes the text between currencyID=" and the next quote in the element's markup. For
        ' example, <ConvertedCurrentPrice currencyID="USD">12.5</ConvertedCurrentPrice> gives
        ' "USD"; when the attribute is missing the result is "-1".
        sConvertedCurrencyID = GetValue(SubNodeList.Item(0).OuterXml, "currencyID=" & Chr(34), Chr(34))

        SubNodeList = xml1.GetElementsByTagName("CurrentPrice")
        obj.dCurrentPrice = Decimal.Parse(SubNodeList.Item(0).InnerText, Globalization.CultureInfo.InvariantCulture)
        ' CurrentPrice is in the listing's own currency and is kept on the object for the
        ' AutobidAmt column, while the CurrentBid column shows the converted price.
        obj.sCurrencyCode = GetValue(SubNodeList.Item(0).OuterXml, "currencyID=" & Chr(34), Chr(34))

        grd.Rows(nRow).Cells("CurrentBid").Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Object plus String concatenates, so "USD" and 12.5 formatted as " 0.00" give "USD
        ' 12.50"; the decimal separator here follows the current culture.
        grd.Rows(nRow).Cells("CurrentBid").Value = sConvertedCurrencyID + dConvertedCurrentPrice.ToString(" 0.00")
        ' Tag keeps only the formatted amount, without the currency code, with the dot that the
        ' sort's Val reads.
        grd.Rows(nRow).Cells("CurrentBid").Tag = dConvertedCurrentPrice.ToString("0.00", Globalization.CultureInfo.InvariantCulture)

        ' Display texts are compared, so a change of currency code alone also counts. History,
        ' highlight and alarm happen only for highlight calls, but sPrevBid is updated either way,
        ' so the same change is not reported later.
        If obj.sPrevBid <> grd.Rows(nRow).Cells("CurrentBid").Value Then
            If bHighlight Then
                frmHistory.AddHistory(obj, "Price changed from " + obj.sPrevBid + " to " + grd.Rows(nRow).Cells("CurrentBid").Value)
                grd.Rows(nRow).Cells("CurrentBid").Style.BackColor = Color.LightGreen
                SetCellForHighlight(obj, grd.Rows(nRow).Cells("CurrentBid").ColumnIndex, HIGHLIGHT_TIME)
                If obj.settings.bSetPriceChangeAlarm Then
                    ' Only records that an alarm is due. The sound plays once at the end of the
                    ' method, unless an outbid below cancels it.
                    bSetPriceChangeAlarm = True
                End If
            End If
            obj.sPrevBid = grd.Rows(nRow).Cells("CurrentBid").Value
        End If

        SubNodeList = xml1.GetElementsByTagName("ListingStatus")
        grd.Rows(nRow).Cells("TimeLeft").Style.Alignment = DataGridViewContentAlignment.MiddleRight
        If SubNodeList.Item(0).InnerText = "Active" Then
            'We will not update it if the prev time left string is
            'less or equal to what we already have, unless it's a call from async bid
            SubNodeList = xml1.GetElementsByTagName("TimeLeft")
            Dim sNewTimeLeft As String
            ' A fresh duration is read from the XML only for highlight calls or when nothing is
            ' stored yet. Other calls reuse the stored value, so a bid-completion refresh does not
            ' replace it.
            If bHighlight Or obj.sPrevTimeLeft = "" Then
                sNewTimeLeft = ConvertEbayDuration(SubNodeList.Item(0).InnerText)
            Else
                sNewTimeLeft = obj.sPrevTimeLeft
            End If
            grd.Rows(nRow).Cells("TimeLeft").Value = ConvertToHourMinSec(sNewTimeLeft)
            ' The Tag keeps the unformatted duration string. sPrevTimeLeft stores this same form,
            ' and the autobid tick reads it with Val.
            grd.Rows(nRow).Cells("TimeLeft").Tag = sNewTimeLeft

            If obj.sPrevTimeLeft <> grd.Rows(nRow).Cells("TimeLeft").Value Then
                If bHighlight Then grd.Rows(nRow).Cells("TimeLeft").Style.BackColor = Color.LightPink
                obj.sPrevTimeLeft = grd.Rows(nRow).Cells("TimeLeft").Tag
                If bHighlight Then SetCellForHighlight(obj, grd.Rows(nRow).Cells("TimeLeft").ColumnIndex, HIGHLIGHT_TIME)
            End If
            ' The item's own timer is kept running while the listing is Active.
            obj.tmr.Enabled = True
        Else
            grd.Rows(nRow).Cells("TimeLeft").Style.Alignment = DataGridViewContentAlignment.MiddleRight

            grd.Rows(nRow).DefaultCellStyle.ForeColor = Color.Crimson
            grd.Rows(nRow).DefaultCellStyle.SelectionForeColor = Color.Crimson
            grd.Rows(nRow).DefaultCellStyle.Font = New Font(grdMain.Font, FontStyle.Italic)

            SubNodeList = xml1.GetElementsByTagName("EndTime")
            ' An EndTime shaped like YYYY-MM-DDThh:mm:ss.000Z is shown as "YYYY-MM-DD, hh:mm:ss".
            ' The first GetValue takes everything before the T, and the second takes the text
            ' between the T and ".000Z".
            grd.Rows(nRow).Cells("TimeLeft").Value = GetValue(SubNodeList.Item(0).InnerText, "", "T") & ", " & GetValue(SubNodeList.Item(0).InnerText, "T", ".000Z")
            ' Ended rows get "999" in front of the shown end time, so their Tag differs in form
            ' from the duration strings stored for active rows.
            grd.Rows(nRow).Cells("TimeLeft").Tag = "999" + grd.Rows(nRow).Cells("TimeLeft").Value
            ' An ended listing overrides the BIDDING or BUY_IT_NOW set above.
            obj.nStatus = ENDED
            If bHighlight Then frmHistory.AddHistory(obj, "Item ended")
            ' The item timer stops only when an end time is present. The autobid, fastest-refresh
            ' and alarm timers stop, and autobid is cleared, in every ended case, so no bid can
            ' fire on an ended listing.
            If SubNodeList.Item(0).InnerText <> "" Then obj.tmr.Enabled = False
            obj.settings.tmrAutoBidAtNSecs.Stop()
            obj.settings.tmrFastestRefresh.Stop()
            obj.settings.tmrSetAlarmAfterNSecs.Stop()
            obj.settings.bAutoBidAtNSecs = False
        End If

        'BidCount
        grd.Rows(nRow).Cells("History").Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        SubNodeList = xml1.GetElementsByTagName("BidCount")
        If SubNodeList.Count = 0 Then
            grd.Rows(nRow).Cells("History").Value = "<none>"
        Else
            grd.Rows(nRow).Cells("History").Value = SubNodeList.Item(0).InnerText
            ' A changed bid count is always stored, but the highlight and sound happen only for
            ' highlight calls.
            If obj.sPrevBidHistory <> grd.Rows(nRow).Cells("History").Value Then
                If bHighlight Then grd.Rows(nRow).Cells("History").Style.BackColor = Color.LightGreen
                obj.sPrevBidHistory = grd.Rows(nRow).Cells("History").Value
                If bHighlight Then
                    SetCellForHighlight(obj, grd.Rows(nRow).Cells("History").ColumnIndex, HIGHLIGHT_TIME)
                    My.Computer.Audio.Play(Application.StartupPath & "\sounds\pricechange.wav", AudioPlayMode.Background)
                End If
            End If
        End If

        'HighBidder
        SubNodeList = xml1.GetElementsByTagName("UserID")
        grd.Rows(nRow).Cells("HighBidder").Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        If SubNodeList.Count < 2 Then
            If obj.nStatus = BUY_IT_NOW Then
                'Store
                grd.Rows(nRow).Cells("HighBidder").Value = "<na>"
            Else
                If obj.nStatus = ENDED Then _
                       grd.Rows(nRow).Cells("HighBidder").Style.ForeColor = System.Drawing.Color.Crimson


                grd.Rows(nRow).Cells("HighBidder").Value = "<none>"
            End If
        Else
            grd.Rows(nRow).Cells("HighBidder").Value = SubNodeList.Item(1).InnerText

            If obj.sPrevHighBidder <> grd.Rows(nRow).Cells("HighBidder").Value Then
                If bHighlight Then grd.Rows(nRow).Cells("HighBidder").Style.BackColor = Color.LightGreen
                ' Outbid handling runs only when the previous high bidder was the logged-in user
                ' and the outbid alarm is on. It plays its sound even without bHighlight, cancels
                ' the pending price-change sound, and drops the bold font given to rows the user
                ' was leading.
                If obj.sPrevHighBidder = _sEbayLogin And obj.settings.bSetOutbidAlarm Then
                    If bHighlight Then frmHistory.AddHistory(obj, "You have been outbid by " + grd.Rows(nRow).Cells("HighBidder").Value)
                    My.Computer.Audio.Play(Application.StartupPath & "\sounds\outbid.wav", AudioPlayMode.Background)
                    bSetPriceChangeAlarm = False
                    grd.Rows(nRow).Cells("HighBidder").Style.ForeColor = grd.Rows(nRow).DefaultCellStyle.ForeColor
                    grd.Rows(nRow).DefaultCellStyle.Font = New Font(grd.Font, FontStyle.Regular)
                Else
                    ' Any other change of high bidder sounds only on highlight calls.
                    If bHighlight Then My.Computer.Audio.Play(Application.StartupPath & "\sounds\pricechange.wav", AudioPlayMode.Background)
                End If
                obj.sPrevHighBidder = grd.Rows(nRow).Cells("HighBidder").Value
                If bHighlight Then
                    SetCellForHighlight(obj, grd.Rows(nRow).Cells("HighBidder").ColumnIndex, HIGHLIGHT_TIME)
                End If
            End If

            ' A win needs both the logged-in user as high bidder and ENDED, which the ended
            ' branch above sets in this same call. Setting WON afterwards marks the row as won.
            If SubNodeList.Item(1).InnerText = _sEbayLogin Then
                If obj.nStatus = ENDED Then
                    grd.Rows(nRow).DefaultCellStyle.ForeColor = Color.DarkGreen
                    grd.Rows(nRow).DefaultCellStyle.SelectionForeColor = System.Drawing.Color.DarkGreen
                    If bHighlight Then
                        frmHistory.AddHistory(obj, "You have won the bid")
                        My.Computer.Audio.Play(Application.StartupPath & "\sounds\won.wav", AudioPlayMode.Background)

                        ' When disabling the won item's bid group succeeds, the user is told and
                        ' the whole item list is refreshed through the menu handler.
                        If frmGroupBid.DisableBidGroup(obj.sBidGroup) Then
                            MsgBox("All auto bids in group [" & obj.sBidGroup & "] are now disabled", MsgBoxStyle.Information, "Item #" & obj.sItemNo & " won!")
                            Call RefreshItemsToolStripMenuItem_Click(Nothing, Nothing)
                        End If
                    End If
                    obj.nStatus = WON
                End If
                ' Bold and a green bidder cell mark every row the logged-in user leads, ended or
                ' not.
                grd.Rows(nRow).DefaultCellStyle.Font = New Font(grd.Font, FontStyle.Bold)
                grd.Rows(nRow).Cells("HighBidder").Style.ForeColor = Color.DarkGreen
            Else
                ' Another bidder gets the row's color, which undoes a green set on an earlier
                ' refresh.
                grd.Rows(nRow).Cells("HighBidder").Style.ForeColor = grd.Rows(nRow).DefaultCellStyle.ForeColor
            End If
        End If

        'Item #
        grd.Rows(nRow).Cells("ItemNo").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grd.Rows(nRow).Cells("ItemNo").Value = obj.sItemNo


        'Autobid at
        grd.Rows(nRow).Cells("AutobidAt").Style.Alignment = DataGridViewContentAlignment.MiddleRight
        If obj.settings.bAutoBidAtNSecs Then
            ' The text comes from the autobid timer's Tag, the seconds count that
            ' tmrAutoBidAtNSecs_Tick lowers on each tick.
            grd.Rows(nRow).Cells("AutobidAt").Value = ConvertToHourMinSec(CType(obj.settings.tmrAutoBidAtNSecs.Tag, String))
        Else
            'No bid reminders, or not saved in setting conf file as On
            grd.Rows(nRow).Cells("AutobidAt").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' BIDDING is an active auction, where an autobid could still be set. Store, ended
            ' and won rows show "<na>".
            If obj.nStatus = BIDDING Then
                'Item was loaded after item was listed.
                grd.Rows(nRow).Cells("AutobidAt").Value = "<not set>"
            Else
                grd.Rows(nRow).Cells("AutobidAt").Value = "<na>"
            End If
        End If

        'Autobid Amt
        grd.Rows(nRow).Cells("AutobidAmt").Style.Alignment = DataGridViewContentAlignment.MiddleRight
        If obj.settings.bAutoBidAtNSecs Then
            ' The amount is shown with the listing's own currency code taken from CurrentPrice,
            ' not the converted one, e.g. "EUR 20.00".
            grd.Rows(nRow).Cells("AutobidAmt").Value = obj.sCurrencyCode & " " & obj.settings.dAutoBidMaxPrice.ToString("0.00")
        Else
            'No bid reminders, or not saved in setting conf file as On
            grd.Rows(nRow).Cells("AutobidAmt").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            If obj.nStatus = BIDDING Then
                'Item was loaded after item was listed.
                grd.Rows(nRow).Cells("AutobidAmt").Value = "<not set>"
            Else
                grd.Rows(nRow).Cells("AutobidAmt").Value = "<na>"
            End If
        End If

        SubNodeList = xml1.GetElementsByTagName("ShippingServiceCost")
        ' Without a cost element, the shipping type text is shown instead of an amount.
        If SubNodeList.Count = 0 Then
            SubNodeList = xml1.GetElementsByTagName("ShippingType")
            grd.Rows(nRow).Cells("Shipping").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            grd.Rows(nRow).Cells("Shipping").Value = SubNodeList.Item(0).InnerText
        Else
            ' Val reads the leading number with a dot separator, so "0.00" shows "Free" and "5.5"
            ' shows "5.50".
            If Val(SubNodeList.Item(0).InnerText) = 0 Then
                grd.Rows(nRow).Cells("Shipping").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                grd.Rows(nRow).Cells("Shipping").Value = "Free"
            Else
                grd.Rows(nRow).Cells("Shipping").Style.Alignment = DataGridViewContentAlignment.MiddleRight
                grd.Rows(nRow).Cells("Shipping").Value = Val(SubNodeList.Item(0).InnerText).ToString("0.00")
            End If
        End If

        'Seller
        SubNodeList = xml1.GetElementsByTagName("UserID")
        grd.Rows(nRow).Cells("Seller").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grd.Rows(nRow).Cells("Seller").Value = SubNodeList.Item(0).InnerText
        'Bid Group
        If Len(obj.sBidGroup) Then
            ColorSelected = Me.tvMain.Nodes(0).Nodes(2).Nodes(obj.sBidGroup).BackColor
        Else
            ColorSelected = Color.White
        End If

        grd.Rows(nRow).Cells("BidGroup").Style.BackColor = ColorSelected
        grd.Rows(nRow).Cells("BidGroup").Style.SelectionBackColor = ColorSelected
        Dim nQty, nQtySold As Integer
        SubNodeList = xml1.GetElementsByTagName("Quantity")
        nQty = Val(SubNodeList.Item(0).InnerText)
        SubNodeList = xml1.GetElementsByTagName("QuantitySold")
        nQtySold = Val(SubNodeList.Item(0).InnerText)
        grd.Rows(nRow).Cells("Qty").Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The remaining quantity is shown, e.g. Quantity 5 and QuantitySold 2 give "3".
        grd.Rows(nRow).Cells("Qty").Value = (nQty - nQtySold).ToString

        ' Plays at most one price-change sound from this flag per call, after all the other
        ' sounds.
        If bSetPriceChangeAlarm Then My.Computer.Audio.Play(Application.StartupPath & "\sounds\pricechange.wav", AudioPlayMode.Background)

        grd = Nothing

    End Function

    ''' <summary>
    ''' Applies the same parsing and status rules as UpdateGridRow without touching the grid, and
    ''' returns False only when ConvertedCurrentPrice is missing. There is no On Error Resume Next
    ''' here, so an absent element raises an error to the caller.
    ''' </summary>
    Public Function UpdateObjectOnly(ByVal obj As MyObjectsClass, ByVal bHistory As Boolean) As Boolean
        ' This function updates an obj (MyObjectsClass) only (not the grid)
        ' the param bHistory = true will add an entry in the history form as well
        '               = False will not do anything with history form
        ' this way we will keep the history log consistant between history form and grid form
        '               rather then keep adding new lines every time the async bid is completed.

        If gbFormClosing Then Exit Function
        UpdateObjectOnly = True

        'Generational variables for attribute and node
        Dim SubNodeList As System.Xml.XmlNodeList
        'Node list to use

        Dim bSetPriceChangeAlarm As Boolean

        Dim xml1 As New XmlDocument
        xml1.XmlResolver = Nothing
        xml1.LoadXml(obj.sXMLItemDetails)

        'Store or regular auction
        SubNodeList = xml1.GetElementsByTagName("ListingType")
        Select Case SubNodeList.Item(0).InnerText
            Case "StoresFixedPrice", "FixedPriceItem"
                obj.nStatus = BUY_IT_NOW
            Case Else
                SubNodeList = xml1.GetElementsByTagName("ListingStatus")
                Select Case SubNodeList.Item(0).InnerText
                    Case "Active"
                        obj.nStatus = BIDDING
                End Select
        End Select

        SubNodeList = xml1.GetElementsByTagName("ViewItemURLForNaturalSearch")
        obj.uriItemPage = New Uri(SubNodeList.Item(0).InnerText)
        bSetPriceChangeAlarm = False

        'CurrentBid
        SubNodeList = xml1.GetElementsByTagName("ConvertedCurrentPrice")
        If SubNodeList.Count = 0 Then Return False
        Dim dConvertedCurrentPrice As Decimal
        dConvertedCurrentPrice = Decimal.Parse(SubNodeList.Item(0).InnerText, Globalization.CultureInfo.InvariantCulture)
        Dim sConvertedCurrencyID As Object
        sConvertedCurrencyID = GetValue(SubNodeList.Item(0).OuterXml, "currencyID=" & Chr(34), Chr(34))

        SubNodeList = xml1.GetElementsByTagName("CurrentPrice")
        obj.dCurrentPrice = Decimal.Parse(SubNodeList.Item(0).InnerText, Globalization.CultureInfo.InvariantCulture)
        obj.sCurrencyCode = GetValue(SubNodeList.Item(0).OuterXml, "currencyID=" & Chr(34), Chr(34))

        Dim sCurrentListText As String
        ' Built exactly like the grid's CurrentBid text, so sPrevBid compares equal whichever
        ' method stored it.
        sCurrentListText = sConvertedCurrencyID + dConvertedCurrentPrice.ToString(" 0.00")
        If obj.sPrevBid <> sCurrentListText Then
            If bHistory Then
                frmHistory.AddHistory(obj, "Price changed from " & obj.sPrevBid & " to " & sCurrentListText)
                If obj.settings.bSetPriceChangeAlarm Then
                    bSetPriceChangeAlarm = True
                End If
            End If
        End If
        ' Unlike the grid version, sPrevBid is assigned even when nothing changed.
        obj.sPrevBid = sCurrentListText


        SubNodeList = xml1.GetElementsByTagName("ListingStatus")
        If SubNodeList.Item(0).InnerText = "Active" Then
            'We will not update it if the prev time left string is
            'less or equal to what we already have, unless it's a call from async bid
            SubNodeList = xml1.GetElementsByTagName("TimeLeft")
            ' The time left is always recomputed from the XML here; there is no keep-previous case
            ' as in UpdateGridRow.
            sCurrentListText = ConvertEbayDuration(SubNodeList.Item(0).InnerText)
            obj.sPrevTimeLeft = sCurrentListText
            obj.tmr.Enabled = True
        Else
            SubNodeList = xml1.GetElementsByTagName("EndTime")
            obj.nStatus = ENDED
            If bHistory Then frmHistory.AddHistory(obj, "Item ended")
            If SubNodeList.Item(0).InnerText <> "" Then obj.tmr.Enabled = False
            obj.settings.tmrAutoBidAtNSecs.Stop()
            obj.settings.bAutoBidAtNSecs = False
            obj.settings.tmrFastestRefresh.Stop()
            obj.settings.tmrSetAlarmAfterNSecs.Stop()
        End If

        'BidCount
        SubNodeList = xml1.GetElementsByTagName("BidCount")
        If SubNodeList.Count <> 0 Then
            sCurrentListText = SubNodeList.Item(0).InnerText
            If obj.sPrevBidHistory <> sCurrentListText Then
                obj.sPrevBidHistory = sCurrentListText
                ' Plays only a sound; no history line is written for a changed bid count in this
                ' path.
                If bHistory Then My.Computer.Audio.Play(Application.StartupPath & "\sounds\pricechange.wav", AudioPlayMode.Background)

            End If
        End If

        'HighBidder
        SubNodeList = xml1.GetElementsByTagName("UserID")
        If SubNodeList.Count >= 2 Then
            sCurrentListText = SubNodeList.Item(1).InnerText

            If obj.sPrevHighBidder <> sCurrentListText Then
                ' Every outbid and price-change sound here depends on bHistory, unlike in the grid
                ' version.
                If bHistory Then
                    If obj.sPrevHighBidder = _sEbayLogin And obj.settings.bSetOutbidAlarm Then
                        frmHistory.AddHistory(obj, "You have been outbid by " & sCurrentListText)
                        My.Computer.Audio.Play(Application.StartupPath & "\sounds\outbid.wav", AudioPlayMode.Background)
                        bSetPriceChangeAlarm = False
                    Else
                        My.Computer.Audio.Play(Application.StartupPath & "\sounds\pricechange.wav", AudioPlayMode.Background)
                    End If
                End If
                obj.sPrevHighBidder = sCurrentListText
            End If

            If SubNodeList.Item(1).InnerText = _sEbayLogin Then
                ' ENDED can only come from the branch above in this call, so WON is set only for
                ' an ended listing whose second UserID is the login. No list refresh follows
                ' disabling the group.
                If obj.nStatus = ENDED Then
                    If bHistory Then
                        frmHistory.AddHistory(obj, "You have won the bid")
                        My.Computer.Audio.Play(Application.StartupPath & "\sounds\won.wav", AudioPlayMode.Background)
                        If frmGroupBid.DisableBidGroup(obj.sBidGroup) Then
                            MsgBox("All auto bids in group [" & obj.sBidGroup & "] are now disabled", MsgBoxStyle.Information, "Item #" & obj.sItemNo & " won!")
                        End If
                    End If
                    obj.nStatus = WON
                End If
            End If
        End If

        If bSetPriceChangeAlarm Then
            If bHistory Then My.Computer.Audio.Play(Application.StartupPath & "\sounds\pricechange.wav", AudioPlayMode.Background)
        End If

    End Function

    ''' <summary>
    ''' Returns the text between the first sStartString and the next sEndString, as a string. For
    ''' example, "a&amp;1=xy&amp;b" with "&amp;1=" and "&amp;" finds the start at 2, moves past it
    ''' to 5, finds "&amp;" at 7, and returns the 2 characters "xy".
    ''' </summary>
    Function GetValue(ByVal sText As String, ByVal sStartString As String, ByVal sEndString As String) As String
        '  Returns an element in the string (sText)
        ' Found between sStartString and sEndString. startstring, or endstring can be empty ""
        ' This should not exist. should be using substring.
        ' start pos of value
        Dim EndPosition As Integer
        Dim StartPosition As Integer
        ' An empty start string means the value begins at the first character, and adding its
        ' length of 0 keeps position 1.
        If sStartString = "" Then
            StartPosition = 1
        Else
            StartPosition = InStr(1, sText, sStartString, CompareMethod.Binary)
        End If
        ' InStr gives 0 when the start string is absent, and 0 reads as False. The -1 assigned to
        ' a String result comes back as "-1".
        If StartPosition Then
            StartPosition = StartPosition + Len(sStartString)
        Else
            GetValue = -1
            Exit Function
        End If

        If sEndString = "" Then
            ' With no end string the length runs to the end of the text, e.g. "a&2=15" with "&2="
            ' gives "15".
            EndPosition = Len(sText) - StartPosition + 1
        Else
            ' If the end string is absent, InStr gives 0 and the length turns negative, which
            ' yields "-1". An end string directly after the start gives length 0, which yields an
            ' empty string.
            EndPosition = InStr(StartPosition, sText, sEndString, CompareMethod.Binary) - StartPosition
        End If

        If EndPosition >= 0 Then
            GetValue = Mid(sText, StartPosition, EndPosition)
        Else
            GetValue = -1
        End If
    End Function

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing is ignored while c_MyObjs is Nothing.
        If IsNothing(c_MyObjs) Then
            Exit Sub
        End If
        Me.Close()

    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem.Click
        frmAboutBox.ShowDialog(Me)
    End Sub

    'Auto bid timer
    Private Sub tmrAutoBidAtNSecs_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim nArrayIndex As Integer
            nArrayIndex = GetObjectIndex(0, sender)
            Dim obj As MyObjectsClass
            obj = CType(c_MyObjs.Item(nArrayIndex), MyObjectsClass)
            Dim nTime As Integer
            nTime = Val(sender.tag)

            ' At exactly 30 the tick checks the login instead. Because of the ElseIf, the bid test
            ' is skipped on that tick even if the time-left condition already holds.
            If nTime = 30 Then
                'Every 30 seconds, verify the user hasn't logged off.
                'sEbayLogin.Length dues not work here. could be diff thread
                If Not _sEbayLogin = "Trial" Then _
                    VerifyEbayLogin(GetValue(tmrVerifyLogin.Tag, "&1=", "&"), Val(GetValue(tmrVerifyLogin.Tag, "&2=", "")))
            ElseIf nTime = 0 Or Val(obj.sPrevTimeLeft) <= obj.settings.nAutoBidAtNSecs Then
                ' A refresh can lower the time left past the count's 0; the bid is then due too.
                If obj.settings.bAutoBidAtNSecs = True Then
                    ' Stopping the timer and clearing the flag before bidding keeps later ticks
                    ' from firing a second bid.
                    sender.Stop()
                    obj.settings.bAutoBidAtNSecs = False
                    frmBid.Close()
                    Call frmBid.PerformAutoBid(obj, False)
                    tsslMain.Text = "Ready"
                End If
            Else
                'update the grid with current time left
                UpdateAutoBidTime(obj)
            End If
            ' The count drops on every tick, including login-check and bid ticks; e.g. "31"
            ' becomes "30", and the next tick runs the login check.
            sender.tag = (Val(sender.tag) - 1).ToString
            ' An nActualGridRow of -1 means the item has no grid row. The cell is refreshed only
            ' while autobid is still on, so it stops changing once the bid has fired.
            If Not obj.nActualGridRow = -1 And obj.settings.bAutoBidAtNSecs Then
                Me.grdMain.Rows(obj.nActualGridRow).Cells("AutobidAt").Value = ConvertToHourMinSec(sender.tag)
            End If
        Catch Excp As Exception
            ' Any error is shown in the status strip, and the timer keeps ticking.
            tsslMain.Text = "Internal Error: tmrAutoBidAtNSecs_Tick: " & Excp.Message
        End Try
    End Sub

#Region "Highlight changes"
    ''' <summary>
    ''' Each tick lowers the countdown of every entry in c_CellInfo, a 1-based Collection, and sets
    ''' a cell back to white once its entry reaches 0.
    ''' </summary>
    Private Sub tmrHighlight_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrHighlight.Tick
        Dim CellInfo As HighlightPropClass
        Dim ii As Integer
        Try
            ' The For bound is read once, so after a Remove the guard below exits when ii passes
            ' the new count. The entry that moves into slot ii is not looked at until the next
            ' tick.
            For ii = 1 To c_CellInfo.Count
                If ii > c_CellInfo.Count Then Exit Sub
                CellInfo = CType(c_CellInfo.Item(ii), HighlightPropClass)
                If CellInfo.nTimeLeft = 0 Then

                    ' Expired entries whose item has no grid row stay in the collection. The
                    ' Rows.Count check covers rows that no longer exist in the grid.
                    If CellInfo.o_RowRef.nActualGridRow <> -1 Then
                        If grdMain.Rows.Count > CellInfo.o_RowRef.nActualGridRow Then grdMain.Rows(CellInfo.o_RowRef.nActualGridRow).Cells(CellInfo.nCol).Style.BackColor = Color.White
                        c_CellInfo.Remove(ii)
                    End If
                Else
                    CellInfo.nTimeLeft -= 1
                End If
            Next
        Catch Excp As Exception
            tsslMain.Text = "Internal Error: tmrHighlight_Tick: " & Excp.Message
        End Try
    End Sub

#End Region
End Class
