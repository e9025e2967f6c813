<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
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
        Me.txtHelp = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtHelp
        '
        Me.txtHelp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHelp.Location = New System.Drawing.Point(0, 0)
        Me.txtHelp.Multiline = True
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.ReadOnly = True
        Me.txtHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHelp.Size = New System.Drawing.Size(480, 300)
        Me.txtHelp.TabIndex = 0
        Me.txtHelp.Text = "Log in" & vbCrLf & _
            "  Enter your eBay user ID and password and choose your eBay site. Trial watches up to 3 items." & vbCrLf & vbCrLf & _
            "Add an item" & vbCrLf & _
            "  Type the item number in the Item # box and press Enter or the Add button. Remove it with the Remove button, the Delete key or the row menu." & vbCrLf & vbCrLf & _
            "Views" & vbCrLf & _
            "  The tree on the left shows All items, Active ones (Bidding, Buy It Now), Inactive ones (Won, Ended) and each bid group. Click a column header to sort; F5 refreshes. View > Columns, or a right-click below the rows, shows and hides columns." & vbCrLf & vbCrLf & _
            "Item settings and autobid" & vbCrLf & _
            "  Right-click a row and choose Item Settings to set the refresh interval, the alarms and the autobid: the maximum price is bid the given number of seconds before the end. Place Bid bids at once." & vbCrLf & vbCrLf & _
            "Bid groups" & vbCrLf & _
            "  Right-click Bid Groups to add a group, then put items in it from the row menu. When one item of a group is won, the autobids of the others are turned off." & vbCrLf & vbCrLf & _
            "History" & vbCrLf & _
            "  View > History lists price changes, outbids, ended and won items."
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(398, 306)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(480, 335)
        Me.Controls.Add(Me.txtHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmHelp"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Help"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHelp As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
