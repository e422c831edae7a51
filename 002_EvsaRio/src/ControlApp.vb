' Starts the Windows Forms application. Main checks the license, creates the one ControlApp
' instance exposed through This, and runs it; the application base then builds frmMain as the main
' form. The application runs as a single instance, saves settings on exit and shuts down when the
' main form closes. Shared helpers let forms close the splash screen and apply a borderless,
' maximised layout.
Imports System.ComponentModel

<System.ComponentModel.LicenseProvider(GetType(RenleTro.Licensing.DeviceLicenseProvider))> Friend Class ControlApp
    Inherits Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase

    Private Shared mThis As ControlApp

    Public Shared ReadOnly Property This As ControlApp
        Get
            Return mThis
        End Get
    End Property

    Shared Sub New()
        ' LicenseManager.Validate throws a LicenseException when no valid license is granted,
        ' which stops the type from initialising.
        LicenseManager.Validate(GetType(ControlApp))
    End Sub

    <STAThread()> _
    Public Shared Sub Main(ByVal args As String())

        LicenseManager.Validate(GetType(ControlApp))

        mThis = New ControlApp
        mThis.Run(args)
    End Sub


    Public Sub New()
        MyBase.New(Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
        Me.EnableVisualStyles = True
        Me.IsSingleInstance = True
        Me.SaveMySettingsOnExit = True
        Me.ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
    End Sub

    ''' <summary>
    ''' Can be called from any thread: if the splash screen belongs to another thread, the method
    ''' re-invokes itself there to close it. A message box warns first if the main form has no
    ''' handle yet, but closing still proceeds.
    ''' </summary>
    Public Shared Sub CloseSplash()
        Try
            If mThis.MainForm Is Nothing OrElse Not mThis.MainForm.IsHandleCreated Then
                MessageBox.Show("The mainform isn't created yet")
            End If
            If mThis.SplashScreen IsNot Nothing Then
                If mThis.SplashScreen.InvokeRequired Then
                    mThis.SplashScreen.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf CloseSplash))
                Else
                    mThis.SplashScreen.Close()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Failed to close splash screen: " & ex.Message)
        End Try
    End Sub

    Public Shared Function Is64BitProcess() As Boolean
        Return (IntPtr.Size = 8)
    End Function

    ''' <summary>
    ''' Makes the form borderless and maximised at startup, with no control box, no minimise or
    ''' maximise buttons and no automatic scaling.
    ''' </summary>
    Public Shared Sub ConfigureForm(ByVal form As System.Windows.Forms.Form)
        form.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        form.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        form.ControlBox = False
        form.MaximizeBox = False
        form.MinimizeBox = False
        form.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        form.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub

    Protected Overrides Sub OnCreateMainForm()
        MainForm = New frmMain()
    End Sub

    ''' <summary>
    ''' Creates no splash screen here, so SplashScreen stays Nothing unless it is set elsewhere, and
    ''' CloseSplash then does nothing more than its main-form check.
    ''' </summary>
    Protected Overrides Sub OnCreateSplashScreen()
    End Sub

    Protected Overrides Function OnInitialize(commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
        System.Threading.Thread.CurrentThread().Name = "Main()"
        '1 = 00000000000000000000000000000001
        Process.GetCurrentProcess.ProcessorAffinity = New IntPtr(1)
        Return MyBase.OnInitialize(commandLineArgs)
    End Function

    Protected Overrides Function OnStartup(ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) As Boolean
        Return MyBase.OnStartup(e)
    End Function


    ''' <summary>
    ''' Shows the error to the user, then leaves the outcome to the base implementation.
    ''' </summary>
    Protected Overrides Function OnUnhandledException(ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) As Boolean
        MessageBox.Show("Unhandled Exception caught: " & e.Exception.Message, "Error - Must Shutdown!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return MyBase.OnUnhandledException(e)
    End Function

End Class
