<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBid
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
        Me.lblItem = New System.Windows.Forms.Label
        Me.lblCurrentPriceCaption = New System.Windows.Forms.Label
        Me.lblCurrentPrice = New System.Windows.Forms.Label
        Me.lblMinimumBidCaption = New System.Windows.Forms.Label
        Me.lblMinimumBid = New System.Windows.Forms.Label
        Me.lblMaxBid = New System.Windows.Forms.Label
        Me.txtMaxBid = New System.Windows.Forms.TextBox
        Me.lblQty = New System.Windows.Forms.Label
        Me.numQty = New System.Windows.Forms.NumericUpDown
        Me.btnBid = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.wbBid = New System.Windows.Forms.WebBrowser
        CType(Me.numQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblItem
        '
        Me.lblItem.Location = New System.Drawing.Point(12, 12)
        Me.lblItem.Name = "lblItem"
        Me.lblItem.Size = New System.Drawing.Size(360, 30)
        Me.lblItem.TabIndex = 0
        Me.lblItem.Text = "Item"
        '
        'lblCurrentPriceCaption
        '
        Me.lblCurrentPriceCaption.AutoSize = True
        Me.lblCurrentPriceCaption.Location = New System.Drawing.Point(12, 50)
        Me.lblCurrentPriceCaption.Name = "lblCurrentPriceCaption"
        Me.lblCurrentPriceCaption.Size = New System.Drawing.Size(70, 13)
        Me.lblCurrentPriceCaption.TabIndex = 1
        Me.lblCurrentPriceCaption.Text = "Current price"
        '
        'lblCurrentPrice
        '
        Me.lblCurrentPrice.AutoSize = True
        Me.lblCurrentPrice.Location = New System.Drawing.Point(130, 50)
        Me.lblCurrentPrice.Name = "lblCurrentPrice"
        Me.lblCurrentPrice.Size = New System.Drawing.Size(40, 13)
        Me.lblCurrentPrice.TabIndex = 2
        '
        'lblMinimumBidCaption
        '
        Me.lblMinimumBidCaption.AutoSize = True
        Me.lblMinimumBidCaption.Location = New System.Drawing.Point(12, 72)
        Me.lblMinimumBidCaption.Name = "lblMinimumBidCaption"
        Me.lblMinimumBidCaption.Size = New System.Drawing.Size(66, 13)
        Me.lblMinimumBidCaption.TabIndex = 3
        Me.lblMinimumBidCaption.Text = "Minimum bid"
        '
        'lblMinimumBid
        '
        Me.lblMinimumBid.AutoSize = True
        Me.lblMinimumBid.Location = New System.Drawing.Point(130, 72)
        Me.lblMinimumBid.Name = "lblMinimumBid"
        Me.lblMinimumBid.Size = New System.Drawing.Size(40, 13)
        Me.lblMinimumBid.TabIndex = 4
        '
        'lblMaxBid
        '
        Me.lblMaxBid.AutoSize = True
        Me.lblMaxBid.Location = New System.Drawing.Point(12, 98)
        Me.lblMaxBid.Name = "lblMaxBid"
        Me.lblMaxBid.Size = New System.Drawing.Size(95, 13)
        Me.lblMaxBid.TabIndex = 5
        Me.lblMaxBid.Text = "Your &maximum bid"
        '
        'txtMaxBid
        '
        Me.txtMaxBid.Location = New System.Drawing.Point(130, 95)
        Me.txtMaxBid.Name = "txtMaxBid"
        Me.txtMaxBid.Size = New System.Drawing.Size(100, 20)
        Me.txtMaxBid.TabIndex = 6
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Location = New System.Drawing.Point(12, 124)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(46, 13)
        Me.lblQty.TabIndex = 7
        Me.lblQty.Text = "&Quantity"
        '
        'numQty
        '
        Me.numQty.Location = New System.Drawing.Point(130, 121)
        Me.numQty.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numQty.Name = "numQty"
        Me.numQty.Size = New System.Drawing.Size(60, 20)
        Me.numQty.TabIndex = 8
        Me.numQty.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnBid
        '
        Me.btnBid.Location = New System.Drawing.Point(216, 155)
        Me.btnBid.Name = "btnBid"
        Me.btnBid.Size = New System.Drawing.Size(75, 23)
        Me.btnBid.TabIndex = 9
        Me.btnBid.Text = "&Bid"
        Me.btnBid.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(297, 155)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'wbBid
        '
        Me.wbBid.Location = New System.Drawing.Point(0, 0)
        Me.wbBid.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbBid.Name = "wbBid"
        Me.wbBid.ScriptErrorsSuppressed = True
        Me.wbBid.Size = New System.Drawing.Size(20, 20)
        Me.wbBid.TabIndex = 11
        Me.wbBid.Visible = False
        '
        'frmBid
        '
        Me.AcceptButton = Me.btnBid
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 190)
        Me.Controls.Add(Me.lblItem)
        Me.Controls.Add(Me.lblCurrentPriceCaption)
        Me.Controls.Add(Me.lblCurrentPrice)
        Me.Controls.Add(Me.lblMinimumBidCaption)
        Me.Controls.Add(Me.lblMinimumBid)
        Me.Controls.Add(Me.lblMaxBid)
        Me.Controls.Add(Me.txtMaxBid)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.numQty)
        Me.Controls.Add(Me.btnBid)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.wbBid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBid"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Place Bid"
        CType(Me.numQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblCurrentPriceCaption As System.Windows.Forms.Label
    Friend WithEvents lblCurrentPrice As System.Windows.Forms.Label
    Friend WithEvents lblMinimumBidCaption As System.Windows.Forms.Label
    Friend WithEvents lblMinimumBid As System.Windows.Forms.Label
    Friend WithEvents lblMaxBid As System.Windows.Forms.Label
    Friend WithEvents txtMaxBid As System.Windows.Forms.TextBox
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents numQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnBid As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents wbBid As System.Windows.Forms.WebBrowser
End Class
