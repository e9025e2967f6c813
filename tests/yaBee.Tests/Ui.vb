Imports System.Threading
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as a user does: each run on a thread of its own, whose default forms
''' (frmMain, frmGenLogin, ...) are new as at a fresh start, in a data folder of its own.
''' </summary>
Public Module Ui
    ''' <summary>Every message box shown, as "caption: text"; each is answered YesNoAnswer or OK.</summary>
    Public Messages As New List(Of String)
    ''' <summary>The answer a Yes/No message box gets.</summary>
    Public YesNoAnswer As DialogResult

    Public Function NewFolder() As String
        Dim sFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "yaBeeTest" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    Public Sub Run(ByVal body As Action, Optional ByVal sFolder As String = Nothing)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim t As New Thread(Sub()
                                Dim tmrBoxes As New Windows.Forms.Timer With {.Interval = 100}
                                AddHandler tmrBoxes.Tick, AddressOf AnswerMessageBoxes
                                tmrBoxes.Start()
                                Try
                                    body()
                                Catch ex As Exception
                                    failure = ExceptionDispatchInfo.Capture(ex)
                                End Try
                                tmrBoxes.Stop()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    f.Dispose()
                                Next
                            End Sub)
        Messages.Clear()
        YesNoAnswer = DialogResult.No
        Environment.CurrentDirectory = If(sFolder, NewFolder())
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(90)) Then Throw New TimeoutException("the program did not finish")
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
                Messages.Add(f.Text & ": " & f.GetType.GetField("msgbox_text", flags).GetValue(f))
                f.DialogResult = If(f.GetType.GetField("msgbox_buttons", flags).GetValue(f) = MessageBoxButtons.YesNo, YesNoAnswer, DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>Runs action on the first shown form of type T, once, from within its modal loop.</summary>
    Public Sub Answer(Of T As Form)(ByVal action As Action(Of T))
        Dim tmr As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                 If f Is Nothing Then Exit Sub
                                 tmr.Stop()
                                 action(f)
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>Pumps messages until cond holds; False after the time is up.</summary>
    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal nSeconds As Integer = 20) As Boolean
        Dim dtEnd As Date = Date.Now.AddSeconds(nSeconds)
        Do Until cond()
            If Date.Now > dtEnd Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Starts the program and logs in through its login dialog.</summary>
    Public Function Start(Optional ByVal sLogin As String = "tester", Optional ByVal sSite As String = "US") As yaBee.frmMain
        Dim frm As yaBee.frmMain = yaBee.My.MyProject.Forms.frmMain
        Answer(Of yaBee.frmGenLogin)(Sub(f)
                                         f.cboSite.SelectedItem = sSite
                                         If sLogin = "Trial" Then
                                             f.btnTrial.PerformClick()
                                         Else
                                             f.txtUserID.Text = sLogin
                                             f.txtPassword.Text = "secret"
                                             f.btnLogin.PerformClick()
                                         End If
                                     End Sub)
        frm.Show()
        ' The window settles (and checks for updates) before the user goes on.
        WaitFor(Function() False, 2)
        Return frm
    End Function

    ''' <summary>Adds an item as the user does, through the item box and the Add button, and waits for it.</summary>
    Public Function AddItem(ByVal frm As yaBee.frmMain, ByVal sItemNo As String) As yaBee.frmMain.MyObjectsClass
        frm.txtItemNo.Text = sItemNo
        frm.tsbAdd.PerformClick()
        WaitFor(Function() frm.tsslMain.Text <> "Adding new item...")
        Return frm.c_MyObjs.Cast(Of yaBee.frmMain.MyObjectsClass).FirstOrDefault(Function(o) o.sItemNo = sItemNo AndAlso o.bObjAdded)
    End Function

    ''' <summary>Sets an autobid on the current row's item through the row menu's Item Settings, as the user does.</summary>
    Public Sub SetAutobid(ByVal frm As yaBee.frmMain, ByVal nSecs As Integer, ByVal sMaxPrice As String)
        Answer(Of yaBee.frmItemSettings)(Sub(f)
                                             f.chkAutoBid.Checked = True
                                             f.numAutoBid.Value = nSecs
                                             f.txtMaxPrice.Text = sMaxPrice
                                             f.btnOK.PerformClick()
                                         End Sub)
        Menus.ClickMenu(frm.ContextMenuStrip1, "Item Settings")
    End Sub

    ''' <summary>The item's grid row.</summary>
    Public Function RowOf(ByVal frm As yaBee.frmMain, ByVal obj As yaBee.frmMain.MyObjectsClass) As DataGridViewRow
        Return frm.grdMain.Rows(obj.nActualGridRow)
    End Function
End Module

''' <summary>
''' A stand-in eBay server of the tests' own, started now so that the listings of sDataFile
''' happen while the test watches; the program is pointed at it as the http_proxy setting does.
''' </summary>
Public Class StandIn
    Implements IDisposable
    Private p As Process
    Private ReadOnly sOldProxy As String = Environment.GetEnvironmentVariable("http_proxy")
    Private ReadOnly oOldProxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy

    Public Sub New(ByVal sDataFile As String)
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim nPort As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim sDir As String = AppDomain.CurrentDomain.BaseDirectory
        p = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", IO.Path.Combine(sDir, "EbayStandIn.exe"), nPort, IO.Path.Combine(sDir, sDataFile))) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        p.StandardOutput.ReadLine()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & nPort)
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & nPort)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        p.Kill()
        Environment.SetEnvironmentVariable("http_proxy", sOldProxy)
        Net.WebRequest.DefaultWebProxy = oOldProxy
    End Sub
End Class

Public Module Menus
    ''' <summary>Clicks an item of a context menu as a user does: its strip raises ItemClicked.</summary>
    Public Sub ClickMenu(ByVal cms As ContextMenuStrip, ByVal sText As String)
        Dim item = cms.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = sText)
        cms.GetType.GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cms, {New ToolStripItemClickedEventArgs(item)})
    End Sub
End Module
