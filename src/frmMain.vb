' Partial main form holding the grid columns, the column context menu, a connection status label,
' and the collections and flags the form shares across its code. Disposal releases the designer's
' component container and then the base form. The constructor runs InitializeComponent before the
' instance is returned.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' When disposing is False, managed components are not touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses on these fields receive their control events.
    ''' </summary>
    Friend WithEvents ItemNo As DataGridViewTextBoxColumn
    Friend WithEvents Item As DataGridViewTextBoxColumn
    Friend WithEvents CurrentBid As DataGridViewTextBoxColumn
    Friend WithEvents TimeLeft As DataGridViewTextBoxColumn
    Friend WithEvents History As DataGridViewTextBoxColumn
    Friend WithEvents HighBidder As DataGridViewTextBoxColumn
    Friend WithEvents Seller As DataGridViewTextBoxColumn
    Friend WithEvents AutobidAt As DataGridViewTextBoxColumn
    Friend WithEvents AutobidAmt As DataGridViewTextBoxColumn
    Friend WithEvents Shipping As DataGridViewTextBoxColumn
    Friend WithEvents cmsColumns As ContextMenuStrip
    Friend WithEvents BidGroupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ItemNoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CurrentBidToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TimeLeftToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HistoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HighBidderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AutobidAmtToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AutobidAtToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SellerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ShippingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents QtyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckForUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsslConnection As System.Windows.Forms.ToolStripStatusLabel

    Const HIGHLIGHT_TIME As Integer = 4
    Const TRIAL_ITEM_LIMIT = 3  '# of bid groups allowed in trial mode
    Public o_MyObj As MyObjectsClass
    ''' <summary>
    ''' c_MyObjs has no initializer, so it stays Nothing until assigned.
    ''' </summary>
    Public c_MyObjs As Collection
    Dim o_CellInfo As HighlightPropClass
    ''' <summary>
    ''' Unlike c_MyObjs, this collection exists from construction and starts empty; Visual Basic
    ''' Collection indexes start at 1.
    ''' </summary>
    Dim c_CellInfo As New Collection

    Dim gbFormClosing As Boolean = False
    ''' <summary>
    ''' tmrVerifyLogin is not created here, so it is Nothing until assigned.
    ''' </summary>
    Public tmrVerifyLogin As Timer

    ''' <summary>
    ''' Being Shared, this event belongs to the class rather than to any one form instance.
    ''' </summary>
    Public Shared Event NetworkAvailabilityChanged As System.Net.NetworkInformation.NetworkAvailabilityChangedEventHandler

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
