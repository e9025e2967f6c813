''' <summary>
''' Warns that one item is about to end; closing the window by any means stops the application's
''' sound.
''' </summary>
Public Class frmAlarm
    ''' <summary>
    ''' Must be set before the form loads, since Load reads its item number, title and
    ''' sPrevTimeLeft.
    ''' </summary>
    Public obj As frmMain.MyObjectsClass

    Private Sub frmAlarm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblItem.Text = "Item #" & obj.sItemNo & " is about to end:" & vbCrLf & obj.sItemTitle
        lblTimeLeft.Text = "Time left: " & ConvertToHourMinSec(obj.sPrevTimeLeft)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAlarm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' CheckAlarms started alarm.wav looping; it stops with the window.
        My.Computer.Audio.Stop()
    End Sub
End Class
