<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenSettings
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
        Me.lblMyEbay = New System.Windows.Forms.Label
        Me.txtMyEbay = New System.Windows.Forms.TextBox
        Me.chkCheckforUpdates = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMyEbay
        '
        Me.lblMyEbay.AutoSize = True
        Me.lblMyEbay.Location = New System.Drawing.Point(12, 15)
        Me.lblMyEbay.Name = "lblMyEbay"
        Me.lblMyEbay.Size = New System.Drawing.Size(110, 13)
        Me.lblMyEbay.TabIndex = 0
        Me.lblMyEbay.Text = "My eBay &home page"
        '
        'txtMyEbay
        '
        Me.txtMyEbay.Location = New System.Drawing.Point(128, 12)
        Me.txtMyEbay.Name = "txtMyEbay"
        Me.txtMyEbay.Size = New System.Drawing.Size(220, 20)
        Me.txtMyEbay.TabIndex = 1
        '
        'chkCheckforUpdates
        '
        Me.chkCheckforUpdates.AutoSize = True
        Me.chkCheckforUpdates.Location = New System.Drawing.Point(15, 42)
        Me.chkCheckforUpdates.Name = "chkCheckforUpdates"
        Me.chkCheckforUpdates.Size = New System.Drawing.Size(170, 17)
        Me.chkCheckforUpdates.TabIndex = 2
        Me.chkCheckforUpdates.Text = "&Check for updates at start"
        Me.chkCheckforUpdates.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(192, 72)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(273, 72)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmGenSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(360, 107)
        Me.Controls.Add(Me.lblMyEbay)
        Me.Controls.Add(Me.txtMyEbay)
        Me.Controls.Add(Me.chkCheckforUpdates)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGenSettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMyEbay As System.Windows.Forms.Label
    Friend WithEvents txtMyEbay As System.Windows.Forms.TextBox
    Friend WithEvents chkCheckforUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
