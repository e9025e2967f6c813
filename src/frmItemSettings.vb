Public Class frmItemSettings
    Public obj As frmMain.MyObjectsClass
    ' The size after InitializeComponent has scaled the dialog to the system font.
    Private szFull As Size

    Public Sub New()
        InitializeComponent()
        szFull = Me.Size
    End Sub

    Private Sub frmItemSettings_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        ' frmMain shrinks the window for store items and only hides GroupBox2 for them, so it
        ' grows back here when GroupBox2 is shown again.
        If GroupBox2.Visible Then Me.Size = szFull

        ' The fields are filled from the item's settings each time the dialog opens.
        With obj.settings
            numRefresh.Value = Math.Max(1, .nRefreshInterval \ 1000)
            chkFastestRefresh.Checked = .bFastestRefreshAfterNSecs
            numFastestRefresh.Value = .nFastestRefreshAfterNSecs
            chkOutbidAlarm.Checked = .bSetOutbidAlarm
            chkPriceChangeAlarm.Checked = .bSetPriceChangeAlarm
            chkAlarm.Checked = .bSetAlarmAfterNSecs
            numAlarm.Value = .nSetAlarmAfterNSecs
            chkAutoBid.Checked = .bAutoBidAtNSecs
            numAutoBid.Value = .nAutoBidAtNSecs
            txtMaxPrice.Text = .dAutoBidMaxPrice.ToString("0.00", Globalization.CultureInfo.InvariantCulture)
            numQty.Value = Math.Max(1, .nAutoBidQty)
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim dMaxPrice As Decimal = Val(txtMaxPrice.Text)
        Dim dMinToBid As Decimal

        If chkAutoBid.Checked Then
            dMinToBid = GetMinimumToBid(obj)
            If dMaxPrice < dMinToBid Then
                MsgBox("The maximum price must be at least " & obj.sCurrencyCode & " " & dMinToBid.ToString("0.00"), MsgBoxStyle.Exclamation, "Autobid")
                Exit Sub
            End If
        End If

        With obj.settings
            .nRefreshInterval = numRefresh.Value * 1000
            obj.tmr.Interval = .nRefreshInterval
            .bFastestRefreshAfterNSecs = chkFastestRefresh.Checked
            .nFastestRefreshAfterNSecs = numFastestRefresh.Value
            .bSetOutbidAlarm = chkOutbidAlarm.Checked
            .bSetPriceChangeAlarm = chkPriceChangeAlarm.Checked
            .bSetAlarmAfterNSecs = chkAlarm.Checked
            .nSetAlarmAfterNSecs = numAlarm.Value
            .nAutoBidAtNSecs = numAutoBid.Value
            .dAutoBidMaxPrice = dMaxPrice
            .nAutoBidQty = numQty.Value

            ' UpdateAutoBidTime starts the countdown, or refuses a lead longer than the time left.
            .bAutoBidAtNSecs = chkAutoBid.Checked AndAlso UpdateAutoBidTime(obj)
            If .bAutoBidAtNSecs Then
                ' The login is verified once now, and again 30 s before the bid.
                If _sEbayLogin <> "Trial" Then
                    frmMain.tmrVerifyLogin.Tag = "&1=" & obj.sItemNo & "&2=" & dMaxPrice
                    frmMain.tmrVerifyLogin.Start()
                End If
            Else
                .tmrAutoBidAtNSecs.Stop()
            End If
        End With

        If obj.nActualGridRow <> -1 Then
            frmMain.grdMain.Rows(obj.nActualGridRow).HeaderCell.Style.BackColor = IIf(obj.settings.bAutoBidAtNSecs, Color.LightGreen, SystemColors.Control)
            frmMain.UpdateGridRow(obj, obj.nActualGridRow, False)
        End If

        ' A refused autobid time keeps the dialog open.
        If chkAutoBid.Checked And Not obj.settings.bAutoBidAtNSecs Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
