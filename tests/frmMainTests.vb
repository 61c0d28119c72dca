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
            _form.BeginInvoke(Sub() _form.Close())
            _ui.Join(15000)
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
        _ui.IsBackground = True
        _ui.Start()
        Assert.True(shown.Wait(15000))
    End Sub

    Private Sub PutDatabase(ByVal sFixture As String)
        File.WriteAllBytes(_watchedDB, File.ReadAllBytes(Path.Combine("fixtures", sFixture)))
    End Sub

    Private Function ReceiveMessages(ByVal iCount As Integer) As List(Of Newtonsoft.Json.Linq.JObject)
        Dim messages As New List(Of Newtonsoft.Json.Linq.JObject)
        Dim remote As IPEndPoint = Nothing
        For i As Integer = 1 To iCount
            messages.Add(Newtonsoft.Json.Linq.JObject.Parse(Text.Encoding.ASCII.GetString(_receiver.Receive(remote))))
        Next
        Return messages
    End Function

    ''' <summary>
    ''' Fails, instead of waiting for ever, when the UI thread has stopped.
    ''' </summary>
    Private Function OnUI(Of T)(ByVal f As Func(Of T)) As T
        Dim result As IAsyncResult = _form.BeginInvoke(f)
        Assert.True(result.AsyncWaitHandle.WaitOne(15000))
        Return CType(_form.EndInvoke(result), T)
    End Function

    ''' <summary>
    ''' Waits for the condition on the UI thread; a transmit cycle runs there whole, so every
    ''' datagram of a cycle has gone out once the condition can be read.
    ''' </summary>
    Private Sub WaitOnUI(ByVal condition As Func(Of Boolean))
        Dim deadline As DateTime = Now.AddSeconds(15)
        While Not OnUI(condition)
            Assert.True(Now < deadline)
            Thread.Sleep(200)
        End While
    End Sub

    Private Function LogCount(ByVal sText As String) As Integer
        Return _form.lstLOGs.Items.Cast(Of String).Count(Function(s) s.EndsWith("> " & sText))
    End Function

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

    <Fact>
    Public Sub CycleSendsSixMessagesAndFillsGrids()
        PutDatabase("game1.mdb")
        StartProgram()
        Dim messages As List(Of Newtonsoft.Json.Linq.JObject) = ReceiveMessages(6)
        Assert.Equal({"GIP", "LABELS", "HOME", "HOMELINEUP", "GUEST", "GUESTLINEUP"}, messages.Select(Function(m) m("msgType").ToString))
        Assert.Equal({"3", "T", "Kim Ortega", "0.312", "70"}, {"sumS_INNING", "sumS_TOPORBOTTOM", "noB_NAME", "noB_AVG", "sumP_TOTAL"}.Select(Function(k) messages(0)(k).ToString))
        Assert.Equal({"1", "R", "E"}, {"noSCORELABEL1", "noSCORELABEL10", "noSCORELABEL12"}.Select(Function(k) messages(1)(k).ToString))
        Assert.Equal({"HG", "Otters", "2", "", "3"}, {"noID", "fstNICKNAME", "noSCORE3", "noSCORE4", "noSCORETOTAL"}.Select(Function(k) messages(2)(k).ToString))
        Assert.Equal({"11", "Otters Player1", "CF", "19", "DH"}, {"no_BATTING_LINEUP_NUMBER_1", "no_BATTING_LINEUP_NAME_1", "no_BATTING_LINEUP_POSITION_1", "no_BATTING_LINEUP_NUMBER_9", "no_BATTING_LINEUP_POSITION_9"}.Select(Function(k) messages(3)(k).ToString))
        Assert.Equal({"VG", "Herons"}, {"noID", "fstNICKNAME"}.Select(Function(k) messages(4)(k).ToString))
        Assert.Equal("Herons Player2", messages(5)("no_BATTING_LINEUP_NAME_2").ToString)

        Assert.Equal("Kim Ortega Herons", OnUI(Function() _form.gdvGIP.Rows(0).Cells("noB_NAME").Value.ToString & " " &
                                                         _form.gdvTEAMS.Rows(1).Cells("fstNICKNAME").Value.ToString))

        ' A send that fails, here to a port out of range, ends the cycle in the log, and polling
        ' goes on: the next change of the file goes out once the port is right again.
        _form.Invoke(Sub() _form._mySettings.TargetPort = 70000)
        PutDatabase("game2.mdb")
        WaitOnUI(Function() LogCount("ReadDB_JSON_XmitUDP> Send Failed") > 0)
        _form.Invoke(Sub() _form._mySettings.TargetPort = CType(_receiver.Client.LocalEndPoint, IPEndPoint).Port)
        PutDatabase("game1.mdb")
        Assert.Equal("GIP", ReceiveMessages(6)(0)("msgType").ToString)
    End Sub

    <Fact>
    Public Sub TeamRowsFollowTheirIdAndCyclesStopAtTheFirstGap()
        ' Guest row first: HOME still comes from the "HG" row and GUEST from the "VG" row.
        PutDatabase("game2.mdb")
        StartProgram()
        Dim messages As List(Of Newtonsoft.Json.Linq.JObject) = ReceiveMessages(6)
        Assert.Equal({"HOME HG Otters", "GUEST VG Herons"}, {messages(2), messages(4)}.Select(Function(m) m("msgType").ToString & " " & m("noID").ToString & " " & m("fstNICKNAME").ToString))
        Assert.Equal({"HOMELINEUP Otters Player1", "GUESTLINEUP Herons Player1"}, {messages(3), messages(5)}.Select(Function(m) m("msgType").ToString & " " & m("no_BATTING_LINEUP_NAME_1").ToString))

        ' A new file with no "HG" row: GIP and LABELS go out, then the cycle ends and, like the
        ' full one, closes its connection.
        PutDatabase("noteamid.mdb")
        Assert.Equal({"GIP", "LABELS"}, ReceiveMessages(2).Select(Function(m) m("msgType").ToString))
        Assert.Equal("0 2", OnUI(Function() _receiver.Available & " " & LogCount("DB Connection Closed")))

        ' A file that is not a database: nothing is sent.
        File.WriteAllText(_watchedDB, "not a database")
        WaitOnUI(Function() LogCount("DB Connection Failed") > 0)
        Assert.Equal(0, _receiver.Available)
    End Sub
End Class
