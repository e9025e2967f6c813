<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblRefresh = New System.Windows.Forms.Label
        Me.numRefresh = New System.Windows.Forms.NumericUpDown
        Me.lblRefreshSecs = New System.Windows.Forms.Label
        Me.chkFastestRefresh = New System.Windows.Forms.CheckBox
        Me.numFastestRefresh = New System.Windows.Forms.NumericUpDown
        Me.lblFastestRefreshSecs = New System.Windows.Forms.Label
        Me.chkOutbidAlarm = New System.Windows.Forms.CheckBox
        Me.chkPriceChangeAlarm = New System.Windows.Forms.CheckBox
        Me.chkAlarm = New System.Windows.Forms.CheckBox
        Me.numAlarm = New System.Windows.Forms.NumericUpDown
        Me.lblAlarmSecs = New System.Windows.Forms.Label
        Me.chkAutoBid = New System.Windows.Forms.CheckBox
        Me.numAutoBid = New System.Windows.Forms.NumericUpDown
        Me.lblAutoBidSecs = New System.Windows.Forms.Label
        Me.lblMaxPrice = New System.Windows.Forms.Label
        Me.txtMaxPrice = New System.Windows.Forms.TextBox
        Me.lblQty = New System.Windows.Forms.Label
        Me.numQty = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.numRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFastestRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAlarm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAutoBid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblRefresh)
        Me.GroupBox1.Controls.Add(Me.numRefresh)
        Me.GroupBox1.Controls.Add(Me.lblRefreshSecs)
        Me.GroupBox1.Controls.Add(Me.chkFastestRefresh)
        Me.GroupBox1.Controls.Add(Me.numFastestRefresh)
        Me.GroupBox1.Controls.Add(Me.lblFastestRefreshSecs)
        Me.GroupBox1.Controls.Add(Me.chkOutbidAlarm)
        Me.GroupBox1.Controls.Add(Me.chkPriceChangeAlarm)
        Me.GroupBox1.Controls.Add(Me.chkAlarm)
        Me.GroupBox1.Controls.Add(Me.numAlarm)
        Me.GroupBox1.Controls.Add(Me.lblAlarmSecs)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(425, 127)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Refresh and alarms"
        '
        'lblRefresh
        '
        Me.lblRefresh.AutoSize = True
        Me.lblRefresh.Location = New System.Drawing.Point(10, 22)
        Me.lblRefresh.Name = "lblRefresh"
        Me.lblRefresh.Size = New System.Drawing.Size(130, 13)
        Me.lblRefresh.TabIndex = 0
        Me.lblRefresh.Text = "&Refresh every"
        '
        'numRefresh
        '
        Me.numRefresh.Location = New System.Drawing.Point(215, 20)
        Me.numRefresh.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.numRefresh.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numRefresh.Name = "numRefresh"
        Me.numRefresh.Size = New System.Drawing.Size(60, 20)
        Me.numRefresh.TabIndex = 1
        Me.numRefresh.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblRefreshSecs
        '
        Me.lblRefreshSecs.AutoSize = True
        Me.lblRefreshSecs.Location = New System.Drawing.Point(281, 22)
        Me.lblRefreshSecs.Name = "lblRefreshSecs"
        Me.lblRefreshSecs.Size = New System.Drawing.Size(47, 13)
        Me.lblRefreshSecs.TabIndex = 2
        Me.lblRefreshSecs.Text = "seconds"
        '
        'chkFastestRefresh
        '
        Me.chkFastestRefresh.AutoSize = True
        Me.chkFastestRefresh.Location = New System.Drawing.Point(10, 47)
        Me.chkFastestRefresh.Name = "chkFastestRefresh"
        Me.chkFastestRefresh.Size = New System.Drawing.Size(200, 17)
        Me.chkFastestRefresh.TabIndex = 3
        Me.chkFastestRefresh.Text = "Refresh every second in the &last"
        Me.chkFastestRefresh.UseVisualStyleBackColor = True
        '
        'numFastestRefresh
        '
        Me.numFastestRefresh.Location = New System.Drawing.Point(215, 45)
        Me.numFastestRefresh.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.numFastestRefresh.Name = "numFastestRefresh"
        Me.numFastestRefresh.Size = New System.Drawing.Size(60, 20)
        Me.numFastestRefresh.TabIndex = 4
        '
        'lblFastestRefreshSecs
        '
        Me.lblFastestRefreshSecs.AutoSize = True
        Me.lblFastestRefreshSecs.Location = New System.Drawing.Point(281, 47)
        Me.lblFastestRefreshSecs.Name = "lblFastestRefreshSecs"
        Me.lblFastestRefreshSecs.Size = New System.Drawing.Size(47, 13)
        Me.lblFastestRefreshSecs.TabIndex = 5
        Me.lblFastestRefreshSecs.Text = "seconds"
        '
        'chkOutbidAlarm
        '
        Me.chkOutbidAlarm.AutoSize = True
        Me.chkOutbidAlarm.Location = New System.Drawing.Point(10, 72)
        Me.chkOutbidAlarm.Name = "chkOutbidAlarm"
        Me.chkOutbidAlarm.Size = New System.Drawing.Size(140, 17)
        Me.chkOutbidAlarm.TabIndex = 6
        Me.chkOutbidAlarm.Text = "Alarm when &outbid"
        Me.chkOutbidAlarm.UseVisualStyleBackColor = True
        '
        'chkPriceChangeAlarm
        '
        Me.chkPriceChangeAlarm.AutoSize = True
        Me.chkPriceChangeAlarm.Location = New System.Drawing.Point(215, 72)
        Me.chkPriceChangeAlarm.Name = "chkPriceChangeAlarm"
        Me.chkPriceChangeAlarm.Size = New System.Drawing.Size(180, 17)
        Me.chkPriceChangeAlarm.TabIndex = 7
        Me.chkPriceChangeAlarm.Text = "Alarm when the &price changes"
        Me.chkPriceChangeAlarm.UseVisualStyleBackColor = True
        '
        'chkAlarm
        '
        Me.chkAlarm.AutoSize = True
        Me.chkAlarm.Location = New System.Drawing.Point(10, 97)
        Me.chkAlarm.Name = "chkAlarm"
        Me.chkAlarm.Size = New System.Drawing.Size(60, 17)
        Me.chkAlarm.TabIndex = 8
        Me.chkAlarm.Text = "&Alarm"
        Me.chkAlarm.UseVisualStyleBackColor = True
        '
        'numAlarm
        '
        Me.numAlarm.Location = New System.Drawing.Point(215, 95)
        Me.numAlarm.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.numAlarm.Name = "numAlarm"
        Me.numAlarm.Size = New System.Drawing.Size(60, 20)
        Me.numAlarm.TabIndex = 9
        '
        'lblAlarmSecs
        '
        Me.lblAlarmSecs.AutoSize = True
        Me.lblAlarmSecs.Location = New System.Drawing.Point(281, 97)
        Me.lblAlarmSecs.Name = "lblAlarmSecs"
        Me.lblAlarmSecs.Size = New System.Drawing.Size(120, 13)
        Me.lblAlarmSecs.TabIndex = 10
        Me.lblAlarmSecs.Text = "seconds before the end"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAutoBid)
        Me.GroupBox2.Controls.Add(Me.numAutoBid)
        Me.GroupBox2.Controls.Add(Me.lblAutoBidSecs)
        Me.GroupBox2.Controls.Add(Me.lblMaxPrice)
        Me.GroupBox2.Controls.Add(Me.txtMaxPrice)
        Me.GroupBox2.Controls.Add(Me.lblQty)
        Me.GroupBox2.Controls.Add(Me.numQty)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 141)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(425, 104)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Autobid"
        '
        'chkAutoBid
        '
        Me.chkAutoBid.AutoSize = True
        Me.chkAutoBid.Location = New System.Drawing.Point(10, 22)
        Me.chkAutoBid.Name = "chkAutoBid"
        Me.chkAutoBid.Size = New System.Drawing.Size(70, 17)
        Me.chkAutoBid.TabIndex = 0
        Me.chkAutoBid.Text = "Auto&bid"
        Me.chkAutoBid.UseVisualStyleBackColor = True
        '
        'numAutoBid
        '
        Me.numAutoBid.Location = New System.Drawing.Point(215, 20)
        Me.numAutoBid.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.numAutoBid.Name = "numAutoBid"
        Me.numAutoBid.Size = New System.Drawing.Size(60, 20)
        Me.numAutoBid.TabIndex = 1
        '
        'lblAutoBidSecs
        '
        Me.lblAutoBidSecs.AutoSize = True
        Me.lblAutoBidSecs.Location = New System.Drawing.Point(281, 22)
        Me.lblAutoBidSecs.Name = "lblAutoBidSecs"
        Me.lblAutoBidSecs.Size = New System.Drawing.Size(120, 13)
        Me.lblAutoBidSecs.TabIndex = 2
        Me.lblAutoBidSecs.Text = "seconds before the end"
        '
        'lblMaxPrice
        '
        Me.lblMaxPrice.AutoSize = True
        Me.lblMaxPrice.Location = New System.Drawing.Point(10, 48)
        Me.lblMaxPrice.Name = "lblMaxPrice"
        Me.lblMaxPrice.Size = New System.Drawing.Size(80, 13)
        Me.lblMaxPrice.TabIndex = 3
        Me.lblMaxPrice.Text = "&Maximum price"
        '
        'txtMaxPrice
        '
        Me.txtMaxPrice.Location = New System.Drawing.Point(215, 45)
        Me.txtMaxPrice.Name = "txtMaxPrice"
        Me.txtMaxPrice.Size = New System.Drawing.Size(80, 20)
        Me.txtMaxPrice.TabIndex = 4
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Location = New System.Drawing.Point(10, 74)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(50, 13)
        Me.lblQty.TabIndex = 5
        Me.lblQty.Text = "&Quantity"
        '
        'numQty
        '
        Me.numQty.Location = New System.Drawing.Point(215, 71)
        Me.numQty.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numQty.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numQty.Name = "numQty"
        Me.numQty.Size = New System.Drawing.Size(60, 20)
        Me.numQty.TabIndex = 6
        Me.numQty.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(281, 252)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(362, 252)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmItemSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(449, 287)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmItemSettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Item Settings"
        CType(Me.numRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFastestRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAlarm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAutoBid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblRefresh As System.Windows.Forms.Label
    Friend WithEvents numRefresh As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRefreshSecs As System.Windows.Forms.Label
    Friend WithEvents chkFastestRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents numFastestRefresh As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFastestRefreshSecs As System.Windows.Forms.Label
    Friend WithEvents chkOutbidAlarm As System.Windows.Forms.CheckBox
    Friend WithEvents chkPriceChangeAlarm As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarm As System.Windows.Forms.CheckBox
    Friend WithEvents numAlarm As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAlarmSecs As System.Windows.Forms.Label
    Friend WithEvents chkAutoBid As System.Windows.Forms.CheckBox
    Friend WithEvents numAutoBid As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAutoBidSecs As System.Windows.Forms.Label
    Friend WithEvents lblMaxPrice As System.Windows.Forms.Label
    Friend WithEvents txtMaxPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents numQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
