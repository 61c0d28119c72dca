Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Xunit

''' <summary>
''' Drives the main form as the program starts it: its default instance, run on a UI thread of its
''' own, with the settings folder in a temp directory and a UDP receiver on 127.0.0.1 as target.
''' </summary>
Public Class frmMainTests
    Implements IDisposable

    Private ReadOnly _dataHome As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _receiver As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
    Private ReadOnly _watchedDB As String = Path.Combine(_dataHome, "watched", "Summary.mdb")
    Private _form As frmMain
    Private _ui As Thread

    Public Sub New()
        ' Mono takes LocalApplicationData, the settings folder, from XDG_DATA_HOME.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", _dataHome)
        Directory.CreateDirectory(Path.GetDirectoryName(_watchedDB))
        _receiver.Client.ReceiveTimeout = 15000
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _form IsNot Nothing Then
            _form.Invoke(Sub() _form.Close())
            _ui.Join()
        End If
        _receiver.Close()
        Directory.Delete(_dataHome, True)
    End Sub

    ''' <summary>
    ''' Saves complete settings, so that no prompt blocks the start, then runs the main form.
    ''' </summary>
    Private Sub StartProgram()
        Dim shown As New ManualResetEventSlim
        _ui = New Thread(Sub()
                             _form = DakStatsToLaunchPad.My.MyProject.Forms.frmMain
                             _form._mySettings.DatabasePath = _watchedDB
                             _form._mySettings.TargetIPAddress = "127.0.0.1"
                             _form._mySettings.TargetPort = CType(_receiver.Client.LocalEndPoint, IPEndPoint).Port
                             _form.SaveGlobProgramSettings()
                             AddHandler _form.Shown, Sub() shown.Set()
                             Application.Run(_form)
                         End Sub)
        _ui.SetApartmentState(ApartmentState.STA)
        _ui.Start()
        Assert.True(shown.Wait(15000))
    End Sub

    Private Function OnUI(Of T)(ByVal f As Func(Of T)) As T
        Return CType(_form.Invoke(f), T)
    End Function

    ''' <summary>
    ''' Waits for the condition on the UI thread.
    ''' </summary>
    Private Sub WaitOnUI(ByVal condition As Func(Of Boolean))
        Dim deadline As DateTime = Now.AddSeconds(15)
        While Not OnUI(condition)
            Assert.True(Now < deadline)
            Thread.Sleep(200)
        End While
    End Sub

    <Fact>
    Public Sub SettingsDialogSavesSettingsAndStartsPolling()
        StartProgram()
        ' Stopped first, so that it is the dialog's OK that starts polling again.
        _form.Invoke(Sub() _form.btnTimerCntrl.PerformClick())
        Dim sShownPath As String = ""
        _form.Invoke(Sub()
                         _form.BeginInvoke(Sub()
                                               Dim dia As diaSettings = Application.OpenForms.OfType(Of diaSettings).Single
                                               sShownPath = dia.txtDBPath.Text
                                               dia.txtDBPath.Text = " /data/game.mdb "
                                               dia.txtTargetIP.Text = " 127.0.0.1"
                                               dia.txtTargetPort.Text = "6100"
                                               dia.OK_Button.PerformClick()
                                           End Sub)
                         _form.msDatabaseSettings.PerformClick()
                     End Sub)
        Assert.Equal(_watchedDB, sShownPath)

        Dim saved As clsSettings
        Using reader As New StreamReader(Path.Combine(_dataHome, "ObraVia", "DaktoUDP", "ProgramSettings.pgm"))
            saved = CType(New XmlSerializer(GetType(clsSettings)).Deserialize(reader), clsSettings)
        End Using
        Assert.Equal({"/data/game.mdb", "127.0.0.1", "6100"}, {saved.DatabasePath, saved.TargetIPAddress, saved.TargetPort.ToString})
        Assert.True(OnUI(Function() _form.tmrFileWatcher.Enabled))
        WaitOnUI(Function() _form.lblTimerState.Text = "Running")
    End Sub

    <Fact>
    Public Sub StartStopButtonStopsAndRestartsPolling()
        StartProgram()
        _form.Invoke(Sub() _form.btnTimerCntrl.PerformClick())
        Assert.Equal("Stopped False", OnUI(Function() _form.lblTimerState.Text & " " & _form.tmrFileWatcher.Enabled))
        _form.Invoke(Sub() _form.btnTimerCntrl.PerformClick())
        Assert.Equal("Running True", OnUI(Function() _form.lblTimerState.Text & " " & _form.tmrFileWatcher.Enabled))
    End Sub
End Class
