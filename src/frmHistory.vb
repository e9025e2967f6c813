''' <summary>
''' Keeps a timestamped log of messages about items in a grid, in a window centered on its owner
''' that hides instead of closing, so the rows stay between showings.
''' </summary>
Public Class frmHistory

    Private Sub frmHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centers on the owner, which must be set; e.g. owner X 100, width 800, own width 400
        ' gives X 300.
        Me.Location = New Point(Me.Owner.Location.X + (Me.Owner.Width \ 2) - (Me.Width \ 2), _
                                Me.Owner.Location.Y + (Me.Owner.Height \ 2) - (Me.Height \ 2))
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Hide()
    End Sub

    Public Sub AddHistory(ByVal obj As frmMain.MyObjectsClass, ByVal sMsg As String)
        Dim rowIndex As Integer
        Dim dtmTime As DateTime = DateTime.Now

        ' The single value fills the first column; the returned index addresses the new row.
        rowIndex = grdHistory.Rows.Add(dtmTime.ToShortDateString & ", " & dtmTime.ToLongTimeString)
        grdHistory.Rows(rowIndex).Cells("ItemNo").Value = obj.sItemNo
        grdHistory.Rows(rowIndex).Cells("Description").Value = obj.sItemTitle
        grdHistory.Rows(rowIndex).Cells("Message").Value = sMsg
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        grdHistory.Rows.Clear()
    End Sub
End Class
