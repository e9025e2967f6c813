''' <summary>
''' Holds app-wide helpers. They format countdown seconds as text, compare the running VERSION with
''' a version page online, and set up the default proxy while recording in _bNetworkAvailable
''' whether a network is up; VerifyEbayLogin reads that flag before navigating.
''' </summary>
Module modGeneral
Public Const VERSION As String = "2.1.0"
Public Const VERSION_TYPE As String = "Basic"
Public _bNetworkAvailable As Boolean
Public _bCheckforUpdates As Boolean

Public _sExpiryDates(20) As String
    ''' <summary>
    ''' Splits seconds into days, hours, minutes and seconds and drops leading zero units. 93784
    ''' gives "1d 2h 03m 04s", 3600 gives "1h 00m 00s" and 59 gives "59s"; only minutes and seconds
    ''' are padded to two digits.
    ''' </summary>
    Function ConvertToHourMinSec(ByVal text As String) As String
        Dim nSecs As Long = Val(text)
        Dim nMin As Long
        Dim nHr As Long
        Dim nDay As Long

        Dim nRem As Long
        nRem = nSecs Mod 60
        nMin = nSecs \ 60
        nMin = nMin Mod 60
        nHr = nSecs \ 60
        nHr = nHr \ 60
        nHr = nHr Mod 24
        nDay = nSecs \ 60
        nDay = nDay \ 60
        nDay = nDay \ 24
        Dim sTmp As String
        If nDay > 0 Then
            sTmp = nDay.ToString & "d " & nHr.ToString & "h " & nMin.ToString("00") & "m " & nRem.ToString("00") & "s"
        ElseIf nHr > 0 Then
            sTmp = nHr.ToString & "h " & nMin.ToString("00") & "m " & nRem.ToString("00") & "s"
        ElseIf nMin > 0 Then
            sTmp = nMin.ToString("00") & "m " & nRem.ToString("00") & "s"
        Else
            sTmp = nRem.ToString("00") & "s"
        End If

        Return sTmp
    End Function

    ''' <summary>
    ''' Any difference between the page text and VERSION, even in whitespace, counts as an update.
    ''' It returns the Yes or No answer, or Ok when the versions match. Choosing Yes starts the
    ''' installer download through a WebBrowser.
    ''' </summary>
    Function CheckForUpdate() As Integer
        Dim request As New System.Net.WebClient
        Dim br As New Windows.Forms.WebBrowser
        Dim rsp As String
        rsp = request.DownloadString("http://www.updates.example/files/version.htm")
        If rsp <> VERSION Then
            Dim nRes As Integer
            nRes = MsgBox("Version " & rsp & " is available. Would you like to update now?", vbYesNo + MsgBoxStyle.Information, "New Update Available")
            If nRes = vbYes Then
                br.Navigate("http://www.updates.example/files/yaBee.exe")
            End If
            Return nRes
        End If
        Return MsgBoxResult.Ok
    End Function
    ''' <summary>
    ''' Sets _bNetworkAvailable only to True and never clears it; it returns False when no network
    ''' interface is up.
    ''' </summary>
    Function SetUpProxy() As Boolean
        System.Net.WebRequest.DefaultWebProxy = System.Net.WebProxy.GetDefaultProxy()
        System.Net.WebRequest.DefaultWebProxy.Credentials = System.Net.CredentialCache.DefaultCredentials
        If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() Then
            _bNetworkAvailable = True
            Return True
        End If
        Return False
    End Function

End Module
