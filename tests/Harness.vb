Imports System.Threading
Imports DevExpress.XtraTab
Imports RenleTro.Windows.Forms

''' <summary>
''' Answers the dialogs the program opens modally, from a timer that ticks inside their message
''' loops. Each answer waits for the top dialog to be of its type and returns True when it is done
''' with it. A dialog with no answer waiting is closed after two seconds (a message box at once);
''' each message box is noted in Messages.
''' </summary>
Friend Class Responder
    Implements IDisposable

    Private WithEvents _timer As New System.Windows.Forms.Timer With {.Interval = 50}
    Private ReadOnly _answers As New List(Of KeyValuePair(Of Type, Func(Of Form, Boolean)))
    Private ReadOnly _seen As New Dictionary(Of Form, Date)

    ''' <summary>Each message box shown, as its caption, ": " and its text.</summary>
    Friend ReadOnly Messages As New List(Of String)

    Shared Sub New()
        ' Mono's Windows Forms now and then throws inside its own layout code while a window is
        ' created; unhandled, that would close every open form. The error is shown, not raised.
        AddHandler Application.ThreadException, Sub(sender, e) Console.WriteLine("Windows Forms error: " & e.Exception.Message)
    End Sub

    Friend Sub New()
        _timer.Start()
    End Sub

    Friend Sub Answer(Of T As Form)(action As Func(Of T, Boolean))
        _answers.Add(New KeyValuePair(Of Type, Func(Of Form, Boolean))(GetType(T), Function(f) action(DirectCast(f, T))))
    End Sub

    ''' <summary>Answers the next message box with the button of that result.</summary>
    Friend Sub Reply(result As DialogResult)
        Answer(Of BigMessageBox)(Function(box) Click(box, result.ToString()))
    End Sub

    ''' <summary>Types a PIN on the next manager override and presses Enter.</summary>
    Friend Sub Override(pin As String)
        Answer(Of EvsaRio.frmMgrOverride)(Function(f) PressKeys(f.PinPad1, PinKeys(pin)))
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If top Is Nothing Then Exit Sub
        If Not _seen.ContainsKey(top) Then
            _seen.Add(top, Now)
            If TypeOf top Is BigMessageBox Then Messages.Add(top.Text & ": " & top.Controls.OfType(Of Label)().First().Text)
        End If
        Dim answer = _answers.FirstOrDefault(Function(a) a.Key.IsInstanceOfType(top))
        If answer.Value IsNot Nothing Then
            If answer.Value(top) Then _answers.Remove(answer)
        ElseIf TypeOf top Is BigMessageBox OrElse Now > _seen(top).AddSeconds(2) Then
            top.Close()
        End If
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub

End Class

Friend Module Harness

    ''' <summary>Pumps messages until the condition holds; False when it does not within the time.</summary>
    Friend Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 15) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > deadline Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    Friend Sub Pump(milliseconds As Integer)
        WaitFor(Function() False, milliseconds / 1000)
    End Sub

    ''' <summary>Clicks, in order, the enabled buttons under the control that show these texts.</summary>
    Friend Function PressKeys(parent As Control, keys As IEnumerable(Of String)) As Boolean
        Return keys.All(Function(key) Click(parent, key))
    End Function

    ''' <summary>The keys that type a PIN and press Enter.</summary>
    Friend Function PinKeys(pin As String) As String()
        Return pin.Select(Function(c) CStr(c)).Concat({"Enter"}).ToArray()
    End Function

    Friend Function Click(parent As Control, text As String) As Boolean
        Dim button = Descendants(parent).OfType(Of Button)().FirstOrDefault(Function(b) b.Text = text AndAlso b.Enabled)
        button?.PerformClick()
        Return button IsNot Nothing
    End Function

    Friend Function Descendants(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

End Module

''' <summary>
''' A station: frmMain created as ControlApp.OnCreateMainForm creates it, with the tests' core data
''' (CoreData.xml, registered for this machine unless another machine code is given) and a scan file.
''' </summary>
Friend Class Station
    Inherits Responder

    Friend ReadOnly Form As EvsaRio.frmMain
    Friend ReadOnly DataFile As String = Path.GetTempFileName()
    Private ReadOnly _scanFile As String = Path.GetTempFileName()

    Friend Sub New(Optional machineCode As String = Nothing)
        If machineCode Is Nothing Then machineCode = IntelliLock.Licensing.HardwareID.GetHardwareID(True, False, True, True, False, False)
        File.WriteAllText(DataFile, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CoreData.xml")).Replace("{MachineCode}", machineCode))
        Environment.SetEnvironmentVariable("BARCODE_SCAN_FILE", _scanFile)
        EvsaRio.App.Configuration.CoreEndPointName = DataFile
        Form = New EvsaRio.frmMain()
        Form.Show()
    End Sub

    Friend Function OnPage(page As XtraTabPage) As Boolean
        Return WaitFor(Function() Form.XtraTabControl1.SelectedTabPage Is page)
    End Function

    Friend Sub Scan(code As String)
        File.AppendAllText(_scanFile, code & vbLf)
    End Sub

    ''' <summary>The core link, to act at the core as another station would.</summary>
    Friend ReadOnly Property Core As RenleTro.GalaxyTrack.FenvoVia.Core.CoreClientControl
        Get
            Return GetType(EvsaRio.frmMain).GetField("uoCoreLink", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form)
        End Get
    End Property

    Friend ReadOnly Property Engine As RenleTro.Zebra.BarcodeEngine.BarcodeEngine
        Get
            Return GetType(EvsaRio.frmMain).GetField("_barEngine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Form)
        End Get
    End Property

    ''' <summary>From the pairing page: scans the CONTINUE code, chooses the user and types the PIN.</summary>
    Friend Sub LogIn(user As String, pin As String)
        Assert.True(OnPage(Form.tabBarcode))
        Scan(Form.bcContinue.Text)
        Assert.True(OnPage(Form.tabUserLogin))
        Dim users As ListBox = Form.UserLogin1.lstUsers
        users.SelectedIndex = users.Items.Cast(Of Object)().ToList().FindIndex(Function(u) u.UserName = user)
        PressKeys(Form.UserLogin1.PinPad1, PinKeys(pin))
    End Sub

    ''' <summary>Logs in and opens the order list with the given type and status buttons.</summary>
    Friend Sub OpenOrders(user As String, pin As String, typeButton As Button, statusButton As Button)
        LogIn(user, pin)
        Assert.True(OnPage(Form.tabOrderType))
        typeButton.PerformClick()
        statusButton.PerformClick()
        Assert.True(OnPage(Form.tabSelectSO))
    End Sub

    Friend Function OrderNumbers() As List(Of String)
        Return CType(Form.GridControl1.DataSource, IEnumerable(Of RenleTro.GalaxyTrack.FenvoVia.Core.GalaxySalesOrder)).Select(Function(o) o.TranNo).OrderBy(Function(n) n).ToList()
    End Function

    Public Overrides Sub Dispose()
        If Not Form.IsDisposed Then Form.Close()
        MyBase.Dispose()
        File.Delete(DataFile)
        File.Delete(_scanFile)
    End Sub

End Class
