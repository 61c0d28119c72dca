' Polls a scoring database file on a timer, copies it to a local folder, reads two tables from the
' copy and sends their contents as a series of JSON messages over UDP to a configured address and
' port. Settings (database path, target IP, port) are kept as XML in the user's local application
' data folder. They are loaded when the form is first shown and rewritten from the settings
' dialog, and valid settings start the timer. Each tick checks the file's last write time and the
' time since the last complete send; either trigger runs copy, connect, fill grids, build and
' send, then close. The grids gdvGIP and gdvTEAMS carry the fetched rows from the fill step to the
' JSON builders, and the shared _conn must be opened by ConnectDB before either fill runs.
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml.Serialization
Imports Newtonsoft.Json

''' <summary>
''' Form that owns every piece of state in the program: settings, the open connection, both trigger
''' timestamps, the two data grids and the on-form log list.
''' </summary>
Public Class frmMain
    'mdb to udp 
    Public _mySettings As New clsSettings
    ''' <summary>
    ''' Connection created by ConnectDB for each send cycle and used by both fill methods. The tick
    ''' closes it after every cycle once it has been set.
    ''' </summary>
    Private _conn As OleDbConnection
    ''' <summary>
    ''' Last write time of the source database recorded at a successful copy. It starts at
    ''' DateTime.MinValue, so the first tick that finds the file always sees a difference and
    ''' triggers a send.
    ''' </summary>
    Dim dtLastWrite As DateTime
    ''' <summary>
    ''' Time of the last cycle in which all six messages were built and sent. It starts at
    ''' DateTime.MinValue, so the 30-second test is also true on the first tick. It is not updated
    ''' when any message fails.
    ''' </summary>
    Dim dtLastTransmit As DateTime

    ''' <summary>
    ''' Moves the window to the notification area on minimize: the form is hidden and the tray icon
    ''' shown, so it stays out of view until the icon is clicked.
    ''' </summary>
    Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()                       '' hides the form in MAIN when minimized
            NotifyIcon1.Visible = True      '' visible the notifyicon
        End If
    End Sub


    ''' <summary>
    ''' Reverses the minimize handler: any click on the tray icon shows and restores the form and
    ''' hides the icon again.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        NotifyIcon1.Visible = False
    End Sub

    ''' <summary>
    ''' Runs after the form is first displayed, so a settings prompt appears over a visible window.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        ReadSettingsAndInitialize()
    End Sub

    ''' <summary>
    ''' Starts the timer only when the path and IP are non-empty and the port is positive. The same
    ''' prompt covers both an unreadable settings file and incomplete settings. Neither case turns
    ''' off a timer that is already running; only the toggle button does that.
    ''' </summary>
    Private Sub ReadSettingsAndInitialize()
        If ReadGlobProgramSettings() Then

            ' VB's And evaluates all three tests. A Nothing string compares equal to "" here, so
            ' an unset path or IP fails the check just as an empty one does.
            If _mySettings.DatabasePath <> "" And _mySettings.TargetIPAddress <> "" And _mySettings.TargetPort > 0 Then
                StartFileWatcherTimer()
            Else
                MsgBox("Please configure settings", vbOKOnly + MsgBoxStyle.Information, "No Settings Saved")
            End If
        Else
            MsgBox("Please configure settings", vbOKOnly + MsgBoxStyle.Information, "No Settings Saved")
        End If



    End Sub

    ''' <summary>
    ''' Returns False only when the settings file exists but cannot be opened or deserialized. A
    ''' missing file returns True and leaves _mySettings as it was, so the caller's field checks
    ''' decide what happens next.
    ''' </summary>
    Public Function ReadGlobProgramSettings() As Boolean
        Dim fs As StreamReader = Nothing
        Dim xmlS As XmlSerializer
        Dim myTmpSettings As New clsSettings
        ' Settings live in a fixed subfolder of the user's local application data folder, created
        ' here if absent. SaveGlobProgramSettings and CopyMDBToTMPDirectory build the same folder
        ' path.
        Dim strSettingsFile As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\ObraVia\DaktoUDP"
        If Not (Directory.Exists(strSettingsFile)) Then  'Check whether directory existing...
            Directory.CreateDirectory(strSettingsFile)
        End If

        strSettingsFile += "\ProgramSettings.pgm"

        Add2Log("Looking for settings file")
        If (File.Exists(strSettingsFile)) Then

            Dim bErrors As Boolean = False
            Try
                xmlS = New XmlSerializer(myTmpSettings.GetType())
                fs = New StreamReader(strSettingsFile)
                ' Deserialize returns Object and is assigned without a cast. A Nothing result
                ' leaves the previous settings in place.
                myTmpSettings = xmlS.Deserialize(fs)             'deserialize the XML
                If Not myTmpSettings Is Nothing Then
                    _mySettings = myTmpSettings
                End If
                fs.Close()               'and close the filestream

            Catch ex As Exception
                ' On any read or parse failure the reader is closed here and _mySettings stays
                ' unchanged.
                If fs IsNot Nothing Then fs.Close()
                bErrors = True
            End Try
            If bErrors Then
                Add2Log("Error reading settings file")
                Return False
            End If
        Else
            Add2Log("Settings file does not exist")
        End If
        fs = Nothing
        xmlS = Nothing
        myTmpSettings = Nothing
        Return True

    End Function


    ''' <summary>
    ''' Serializes the whole settings object to an XML string first, then writes the file in one
    ''' call, so a serialization error leaves the existing file untouched. Errors are shown in a
    ''' message box and are not reported back to the caller.
    ''' </summary>
    Public Sub SaveGlobProgramSettings()

        Dim bErrors As Boolean = False
        Try
            Dim mySerializer As XmlSerializer = New XmlSerializer(_mySettings.GetType)
            Dim myStringWriter As New StringWriter()

            ' Serialize the object
            mySerializer.Serialize(myStringWriter, _mySettings)
            ' Get the XML as a string.
            Dim sXML As String = myStringWriter.ToString()

            Dim strSettingsFile As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\ObraVia\DaktoUDP"
            If Not (Directory.Exists(strSettingsFile)) Then  'Check whether directory existing...
                Directory.CreateDirectory(strSettingsFile)
            End If

            strSettingsFile += "\ProgramSettings.pgm"
            ' WriteAllText creates the file or replaces any existing one.
            IO.File.WriteAllText(strSettingsFile, sXML)
            strSettingsFile = Nothing

            myStringWriter.Close()
            mySerializer = Nothing
            sXML = Nothing
            myStringWriter.Dispose()
            myStringWriter = Nothing
            sXML = Nothing
        Catch ex As Exception
            bErrors = True
        End Try
        If bErrors Then
            MsgBox("Error saving settings file", vbOKOnly + MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    ''' <summary>
    ''' Sends in a fixed order: GIP, LABELS, HOME, HOMELINEUP, GUEST, GUESTLINEUP. Each message goes
    ''' out as soon as it is built, and the first empty result returns False and skips the rest. For
    ''' example, if no guest row is found, four messages are sent and False is returned, so the tick
    ''' leaves dtLastTransmit unchanged. The connection is left open for the caller to close.
    ''' </summary>
    Private Function ReadDB_JSON_XmitUDP(ByVal sTmpDBPath As String) As Boolean
        'Sends the GIP as one UDP message
        'Then labels, home team, home lineup, guest team and guest lineup

        Dim sJSONResult As String = ""
        ' ConnectDB must succeed before either fill, because both fills query through _conn.
        If ConnectDB(sTmpDBPath) Then

            If Populate_GIP() Then
                Build_GIP_JSON(sJSONResult)
                ' A blank or whitespace-only result counts as a build failure and stops the cycle
                ' before anything is sent.
                If sJSONResult.Trim <> "" Then
                    SendUDP(sJSONResult)
                    sJSONResult = ""
                Else
                    Return False
                End If
            Else
                Return False
            End If

            ' All five remaining messages read the TeamGmSn rows fetched once by this single fill.
            If Populate_TEAMS() Then

                sJSONResult = ""
                ' The reset matters because the builders leave the ByRef argument unchanged on
                ' their failure paths. A leftover value would otherwise pass the emptiness check.
                Build_LABEL_JSON(sJSONResult)
                If sJSONResult.Trim <> "" Then
                    SendUDP(sJSONResult)
                    sJSONResult = ""
                Else
                    Return False
                End If

                sJSONResult = ""
                Build_TEAM_JSON("HOME", sJSONResult)
                If sJSONResult.Trim <> "" Then
                    SendUDP(sJSONResult)
                    sJSONResult = ""
                Else
                    Return False
                End If

                sJSONResult = ""
                Build_LINEUP_JSON("HOME", sJSONResult)
                If sJSONResult.Trim <> "" Then
                    SendUDP(sJSONResult)
                    sJSONResult = ""
                Else
                    Return False
                End If

                sJSONResult = ""
                Build_TEAM_JSON("GUEST", sJSONResult)
                If sJSONResult.Trim <> "" Then
                    SendUDP(sJSONResult)
                    sJSONResult = ""
                Else
                    Return False
                End If

                sJSONResult = ""
                Build_LINEUP_JSON("GUEST", sJSONResult)
                If sJSONResult.Trim <> "" Then
                    SendUDP(sJSONResult)
                    sJSONResult = ""
                Else
                    Return False
                End If

                Return True
            Else
                Return False
            End If

        Else
            Add2Log("DB Connection Failed")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Accepts only paths ending in "mdb", and EndsWith here is case-sensitive, so a path ending in
    ''' ".MDB" returns False without any attempt to open. Any open failure also returns False, and
    ''' the result is logged in both cases.
    ''' </summary>
    Private Function ConnectDB(ByVal sTmpDBPath As String) As Boolean
        Dim bRes As Boolean = True
        If sTmpDBPath.EndsWith("mdb") Then

            Try
                ' Opens through the Jet 4.0 OLE DB provider. A new connection object replaces
                ' _conn on every call that reaches this line.
                _conn = New OleDbConnection("Provider=Microsoft.Jet.OleDb.4.0;Data Source=" & sTmpDBPath)
                _conn.Open()
            Catch ex As Exception
                bRes = False
            End Try

        Else
            bRes = False
        End If
        Add2Log("ConnectDB Returned " & bRes)
        Return bRes
    End Function

    ''' <summary>
    ''' Fills a fresh DataTable with every row of GameInProgress and binds it to gdvGIP, which is
    ''' where Build_GIP_JSON reads it. On a fill error the grid keeps its previous data, the message
    ''' is logged, and returning False stops the send cycle.
    ''' </summary>
    Private Function Populate_GIP() As Boolean
        Using dt As New DataTable

            Dim bError As Boolean = False
            Dim sER As String = ""
            Using adapter As New OleDb.OleDbDataAdapter("SELECT * FROM GameInProgress", _conn)

                Try
                    adapter.Fill(dt)   'populates the datatable.
                Catch ex As Exception
                    If Not (ex Is Nothing) Then
                        sER = ex.Message
                    End If
                    bError = True
                End Try
            End Using

            If Not bError Then
                gdvGIP.DataSource = dt
                Add2Log("Populate GIP Complete")
                Return True
            Else
                Add2Log("Populate GIP> Error Filling Adapter")
                Add2Log("ER" & sER)
                Return False
            End If
        End Using
    End Function

    ''' <summary>
    ''' Builds the GIP message from the first grid row only; any further rows are ignored. Each
    ''' value is the cell's FormattedValue as text, so every JSON field is a string. A missing
    ''' column throws and produces an empty result, as does an empty grid, and either makes the
    ''' caller stop.
    ''' </summary>
    Private Sub Build_GIP_JSON(ByRef sJSONResult As String)
        If gdvGIP.Rows.Count > 0 Then
            Dim myGIPJSON As New myGIPJSONClass
            Try
                myGIPJSON.msgType = "GIP"
                myGIPJSON.noHOME_AT_BAT = gdvGIP.Rows(0).Cells("noHOME_AT_BAT").FormattedValue.ToString
                myGIPJSON.noGUEST_AT_BAT = gdvGIP.Rows(0).Cells("noGUEST_AT_BAT").FormattedValue.ToString
                myGIPJSON.sumS_INNING = gdvGIP.Rows(0).Cells("sumS_INNING").FormattedValue.ToString
                myGIPJSON.sumS_TOPORBOTTOM = gdvGIP.Rows(0).Cells("sumS_TOPORBOTTOM").FormattedValue.ToString
                myGIPJSON.sumS_BALLS = gdvGIP.Rows(0).Cells("sumS_BALLS").FormattedValue.ToString
                myGIPJSON.sumS_STRIKES = gdvGIP.Rows(0).Cells("sumS_STRIKES").FormattedValue.ToString
                myGIPJSON.sumS_OUTS = gdvGIP.Rows(0).Cells("sumS_OUTS").FormattedValue.ToString
                myGIPJSON.noB_NUMBER = gdvGIP.Rows(0).Cells("noB_NUMBER").FormattedValue.ToString
                myGIPJSON.noB_NAME = gdvGIP.Rows(0).Cells("noB_NAME").FormattedValue.ToString
                myGIPJSON.noB_FIELD_POSITION = gdvGIP.Rows(0).Cells("noB_FIELD_POSITION").FormattedValue.ToString
                myGIPJSON.noB_AVG = gdvGIP.Rows(0).Cells("noB_AVG").FormattedValue.ToString
                myGIPJSON.noP_NUMBER = gdvGIP.Rows(0).Cells("noP_NUMBER").FormattedValue.ToString
                myGIPJSON.noP_NAME = gdvGIP.Rows(0).Cells("noP_NAME").FormattedValue.ToString
                myGIPJSON.noP_ERA = gdvGIP.Rows(0).Cells("noP_ERA").FormattedValue.ToString
                myGIPJSON.sumB_RBI = gdvGIP.Rows(0).Cells("sumB_RBI").FormattedValue.ToString
                myGIPJSON.sumB_HR = gdvGIP.Rows(0).Cells("sumB_HR").FormattedValue.ToString
                myGIPJSON.sumB_H = gdvGIP.Rows(0).Cells("sumB_H").FormattedValue.ToString
                myGIPJSON.sumB_SB = gdvGIP.Rows(0).Cells("sumB_SB").FormattedValue.ToString
                myGIPJSON.sumB_AB = gdvGIP.Rows(0).Cells("sumB_AB").FormattedValue.ToString
                myGIPJSON.sumB_GAME_H = gdvGIP.Rows(0).Cells("sumB_GAME_H").FormattedValue.ToString
                myGIPJSON.sumB_GAME_AB = gdvGIP.Rows(0).Cells("sumB_GAME_AB").FormattedValue.ToString
                myGIPJSON.sumP_BALLS = gdvGIP.Rows(0).Cells("sumP_BALLS").FormattedValue.ToString
                myGIPJSON.sumP_STRIKES = gdvGIP.Rows(0).Cells("sumP_STRIKES").FormattedValue.ToString
                myGIPJSON.sumP_TOTAL = gdvGIP.Rows(0).Cells("sumP_TOTAL").FormattedValue.ToString
                myGIPJSON.sumB_R = gdvGIP.Rows(0).Cells("sumB_R").FormattedValue.ToString
                myGIPJSON.sumP_SV = gdvGIP.Rows(0).Cells("sumP_SV").FormattedValue.ToString
                myGIPJSON.sumP_IP = gdvGIP.Rows(0).Cells("sumP_IP").FormattedValue.ToString
                myGIPJSON.sumP_SO = gdvGIP.Rows(0).Cells("sumP_SO").FormattedValue.ToString

                ' JsonConvert uses the public field names of myGIPJSONClass as the JSON keys.
                sJSONResult = JsonConvert.SerializeObject(myGIPJSON)

                Add2Log("GIPJSON.LEN = " & sJSONResult.Length)
            Catch ex As Exception
                sJSONResult = ""
            End Try

        Else
            sJSONResult = ""
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as Populate_GIP, filling gdvTEAMS from TeamGmSn. The label, team
    ''' and lineup builders all read from this one fill.
    ''' </summary>
    Private Function Populate_TEAMS() As Boolean
        Using dt As New DataTable

            Dim bError As Boolean = False
            Dim sER As String = ""
            Using adapter As New OleDb.OleDbDataAdapter("SELECT * FROM TeamGmSn", _conn)

                Try
                    adapter.Fill(dt)   'populates the datatable.
                Catch ex As Exception
                    If Not (ex Is Nothing) Then
                        sER = ex.Message
                    End If
                    bError = True
                End Try
            End Using

            If Not bError Then
                gdvTEAMS.DataSource = dt
                Add2Log("Populate_TEAMS Complete")
                Return True
            Else
                Add2Log("Populate_TEAMS> Error Filling Adapter")
                Add2Log("ER" & sER)
                Return False
            End If
        End Using
    End Function

    ''' <summary>
    ''' Labels always come from row 0 whatever its team ID, because the index is fixed at 0 and the
    ''' check below always passes. If a label column is missing, sJSONResult is left as the caller
    ''' set it, which is empty.
    ''' </summary>
    Private Sub Build_LABEL_JSON(ByRef sJSONResult As String)
        Add2Log("Build_LABEL_JSON")
        Dim bError As Boolean = False

        If gdvTEAMS.Rows.Count > 0 Then
            'Home in 1st Column in TeamsTable1.  Will be same for Labels 
            'but let's keep it consistent
            Dim iTeamHomeTeamIndex As Integer = 0

            If iTeamHomeTeamIndex >= 0 Then
                Dim myLabelJSON As New myLabelJSONClass
                ' Logs the class default "LABELS", since msgType is only reassigned inside the Try
                ' below.
                Add2Log("TeamType = " & myLabelJSON.msgType)
                Try
                    myLabelJSON.msgType = "LABELS"
                    myLabelJSON.noSCORELABEL1 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL1").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL2 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL2").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL3 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL3").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL4 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL4").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL5 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL5").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL6 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL6").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL7 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL7").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL8 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL8").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL9 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL9").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL10 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL10").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL11 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL11").FormattedValue.ToString
                    myLabelJSON.noSCORELABEL12 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORELABEL12").FormattedValue.ToString
                Catch ex As Exception
                    bError = True
                End Try
                If Not bError Then
                    sJSONResult = JsonConvert.SerializeObject(myLabelJSON)
                    Add2Log(myLabelJSON.msgType & " JSON.LEN = " & sJSONResult.Length)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps HOME to the ID "HG" and GUEST to "VG", finds the row among the first two whose noID
    ''' matches, and serializes that row's team fields. Any other argument, no matching row, or a
    ''' read error leaves sJSONResult unchanged.
    ''' </summary>
    Private Sub Build_TEAM_JSON(ByVal sHome_or_Guest As String, ByRef sJSONResult As String)
        Add2Log("Build_TEAM_JSON")
        Dim bError As Boolean = False

        If gdvTEAMS.Rows.Count > 0 Then
            Dim sLookIDCriteria As String = ""
            ' The match trims and upper-cases the argument, so " home" selects the same row as
            ' "HOME".
            If sHome_or_Guest.Trim.ToUpper = "HOME" Then
                sLookIDCriteria = "HG"
            ElseIf sHome_or_Guest.Trim.ToUpper = "GUEST" Then
                sLookIDCriteria = "VG"
            End If

            If sLookIDCriteria.Trim = "" Then
                Exit Sub
            End If
            Dim iTeamHomeTeamIndex As Integer = -1

            Dim sTmp As String = ""
            Try
                'I will check the first row and find out what row the team is in
                'Then i will check second row.
                'I will assume it is one or the other and not something else.
                sTmp = gdvTEAMS.Rows(0).Cells("noID").FormattedValue.ToString

                ' Row 0 is checked first, and on a match the GoTo skips the row 1 lookup. A noID
                ' of " hg" still matches "HG" after trimming and upper-casing.
                If sTmp.Trim.ToUpper = sLookIDCriteria Then
                    'The table is jumbled, this must be the team row
                    'So set headers to values in this row 
                    iTeamHomeTeamIndex = 0
                    GoTo JumpSubItIsHomeTeamRow
                Else
                    'Row one was not labeled for this team
                    'So assume row 2 is the team
                    'Double check and read the ID from row 2
                    sTmp = gdvTEAMS.Rows(1).Cells("noID").FormattedValue.ToString
                    ' Reached only when row 0 is not the target. With a single-row grid, reading
                    ' row 1 throws, which sets bError and ends the method with a log entry. If row
                    ' 1 also differs, the index stays -1 and no message is built.
                    If sTmp.Trim.ToUpper = sLookIDCriteria Then
                        'The table is jumbled, this must be the team row
                        'So set headers to values in this row 
                        iTeamHomeTeamIndex = 1
                    End If

                End If
            Catch ex As Exception
                bError = True
            End Try
' Both the direct match on row 0 and the normal fall-through arrive here.
JumpSubItIsHomeTeamRow:

            If bError Then
                Add2Log("Error finding row index")
                Exit Sub
            End If

            If iTeamHomeTeamIndex >= 0 Then
                Dim myTeamJSON As New myTeamJSONClass
                If sLookIDCriteria = "HG" Then
                    myTeamJSON.msgType = "HOME"
                ElseIf sLookIDCriteria = "VG" Then
                    myTeamJSON.msgType = "GUEST"
                End If
                Add2Log("TeamType = " & myTeamJSON.msgType)

                Try
                    ' Any column missing from TeamGmSn throws and discards the whole message.
                    myTeamJSON.noID = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noID").FormattedValue.ToString
                    myTeamJSON.fstLOCATION = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("fstLOCATION").FormattedValue.ToString
                    myTeamJSON.fstNICKNAME = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("fstNICKNAME").FormattedValue.ToString
                    myTeamJSON.fstTEAMSHORT = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("fstTEAMSHORT").FormattedValue.ToString
                    myTeamJSON.fstTEAMCODE = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("fstTEAMCODE").FormattedValue.ToString
                    myTeamJSON.noSCORE1 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE1").FormattedValue.ToString
                    myTeamJSON.noSCORE2 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE2").FormattedValue.ToString
                    myTeamJSON.noSCORE3 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE3").FormattedValue.ToString
                    myTeamJSON.noSCORE4 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE4").FormattedValue.ToString
                    myTeamJSON.noSCORE5 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE5").FormattedValue.ToString
                    myTeamJSON.noSCORE6 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE6").FormattedValue.ToString
                    myTeamJSON.noSCORE7 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE7").FormattedValue.ToString
                    myTeamJSON.noSCORE8 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE8").FormattedValue.ToString
                    myTeamJSON.noSCORE9 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE9").FormattedValue.ToString
                    myTeamJSON.noSCORE10 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE10").FormattedValue.ToString
                    myTeamJSON.noSCORE11 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE11").FormattedValue.ToString
                    myTeamJSON.noSCORE12 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORE12").FormattedValue.ToString
                    myTeamJSON.noSCORETOTAL = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("noSCORETOTAL").FormattedValue.ToString
                    myTeamJSON.sumLOB = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("sumLOB").FormattedValue.ToString
                    myTeamJSON.sumB_R = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("sumB_R").FormattedValue.ToString
                    myTeamJSON.sumF_E = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("sumF_E").FormattedValue.ToString
                    myTeamJSON.sumB_H = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("sumB_H").FormattedValue.ToString
                Catch ex As Exception
                    bError = True
                End Try

                If Not bError Then
                    sJSONResult = JsonConvert.SerializeObject(myTeamJSON)
                    Add2Log(myTeamJSON.msgType & " JSON.LEN = " & sJSONResult.Length)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same HG/VG mapping, row search and failure cases as Build_TEAM_JSON. It sends the
    ''' nine batting-order slots instead, tagged HOMELINEUP or GUESTLINEUP.
    ''' </summary>
    Private Sub Build_LINEUP_JSON(ByVal sHome_or_Guest As String, ByRef sJSONResult As String)
        Add2Log("Build_LINEUP_JSON")
        Dim bError As Boolean = False

        If gdvTEAMS.Rows.Count > 0 Then
            Dim sLookIDCriteria As String = ""
            If sHome_or_Guest.Trim.ToUpper = "HOME" Then
                sLookIDCriteria = "HG"
            ElseIf sHome_or_Guest.Trim.ToUpper = "GUEST" Then
                sLookIDCriteria = "VG"
            End If

            If sLookIDCriteria.Trim = "" Then
                Exit Sub
            End If
            Dim iTeamHomeTeamIndex As Integer = -1

            Dim sTmp As String = ""
            Try
                'I will check the first row and find out what row the team is in
                'Then i will check second row.
                'I will assume it is one or the other and not something else.
                sTmp = gdvTEAMS.Rows(0).Cells("noID").FormattedValue.ToString

                If sTmp.Trim.ToUpper = sLookIDCriteria Then
                    'The table is jumbled, this must be the team row
                    'So set headers to values in this row 
                    iTeamHomeTeamIndex = 0
                    GoTo JumpSubItIsHomeTeamRow
                Else
                    'Row one was not labeled for this team
                    'So assume row 2 is the team
                    'Double check and read the ID from row 2
                    sTmp = gdvTEAMS.Rows(1).Cells("noID").FormattedValue.ToString
                    If sTmp.Trim.ToUpper = sLookIDCriteria Then
                        'The table is jumbled, this must be the team row
                        'So set headers to values in this row 
                        iTeamHomeTeamIndex = 1
                    End If

                End If
            Catch ex As Exception
                bError = True
            End Try
JumpSubItIsHomeTeamRow:

            If bError Then
                Add2Log("Error finding row index")
                Exit Sub
            End If

            If iTeamHomeTeamIndex >= 0 Then
                Dim myLineUpJSON As New myLineUpJSONClass
                If sLookIDCriteria = "HG" Then
                    myLineUpJSON.msgType = "HOMELINEUP"
                ElseIf sLookIDCriteria = "VG" Then
                    myLineUpJSON.msgType = "GUESTLINEUP"
                End If
                Add2Log("MSGType = " & myLineUpJSON.msgType)

                Try

                    ' Reads 27 cells, number, name and position for each of slots 1 to 9. A single
                    ' missing column discards the message.
                    myLineUpJSON.no_BATTING_LINEUP_NUMBER_1 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NUMBER_1").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NAME_1 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NAME_1").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_POSITION_1 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_POSITION_1").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NUMBER_2 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NUMBER_2").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NAME_2 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NAME_2").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_POSITION_2 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_POSITION_2").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NUMBER_3 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NUMBER_3").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NAME_3 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NAME_3").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_POSITION_3 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_POSITION_3").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NUMBER_4 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NUMBER_4").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NAME_4 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NAME_4").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_POSITION_4 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_POSITION_4").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NUMBER_5 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NUMBER_5").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NAME_5 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NAME_5").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_POSITION_5 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_POSITION_5").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NUMBER_6 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NUMBER_6").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NAME_6 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NAME_6").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_POSITION_6 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_POSITION_6").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NUMBER_7 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NUMBER_7").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NAME_7 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NAME_7").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_POSITION_7 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_POSITION_7").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NUMBER_8 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NUMBER_8").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NAME_8 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NAME_8").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_POSITION_8 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_POSITION_8").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NUMBER_9 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NUMBER_9").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_NAME_9 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_NAME_9").FormattedValue.ToString
                    myLineUpJSON.no_BATTING_LINEUP_POSITION_9 = gdvTEAMS.Rows(iTeamHomeTeamIndex).Cells("no_BATTING_LINEUP_POSITION_9").FormattedValue.ToString

                Catch ex As Exception
                    bError = True
                End Try

                If Not bError Then
                    sJSONResult = JsonConvert.SerializeObject(myLineUpJSON)
                    Add2Log(myLineUpJSON.msgType & " JSON.LEN = " & sJSONResult.Length)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called by the tick after every cycle once _conn has been set, whether or not the send
    ''' succeeded.
    ''' </summary>
    Private Sub CloseDB()
        _conn.Close()
        Add2Log("DB Connection Closed")
    End Sub

    ''' <summary>
    ''' Sends one message as a single datagram through a new UdpClient that is closed in Finally.
    ''' Nothing is sent when the IP is blank or the port is not positive, but the pause below still
    ''' runs. Exceptions from Connect or Send are not caught here and end the whole cycle in the
    ''' tick's handler.
    ''' </summary>
    Private Sub SendUDP(ByVal sJSON As String)
        If _mySettings.TargetIPAddress.Trim <> "" And _mySettings.TargetPort > 0 Then
            Dim netSocketUDP As New System.Net.Sockets.UdpClient
            Try
                netSocketUDP.Connect(_mySettings.TargetIPAddress.Trim, _mySettings.TargetPort)
                ' ASCII encoding replaces any non-ASCII character, such as an accented player
                ' name, with '?'.
                Dim rawcodes() As Byte = System.Text.Encoding.ASCII.GetBytes(sJSON)
                ' This is only a warning: a payload of 1400 bytes or more is still sent as one
                ' datagram.
                If rawcodes.Length >= 1400 Then
                    Add2Log("[WARNING] SendUDP-> CMD Length exceeds MTU")
                End If
                Dim sentcount As Integer = netSocketUDP.Send(rawcodes, rawcodes.Length)
                Add2Log("CMD:" + rawcodes.Length.ToString + " - UDP Sent " + sentcount.ToString)
            Finally
                netSocketUDP.Close()
            End Try

        End If
        ' Every call waits 500 ms on the calling thread. A full six-message cycle therefore keeps
        ' the tick handler busy for at least 3 seconds.
        Threading.Thread.Sleep(500)
    End Sub

    ''' <summary>
    ''' Copies the dialog's three text boxes into _mySettings only on OK or Yes, then saves them. It
    ''' then reruns ReadSettingsAndInitialize, which reloads the file just written and starts the
    ''' timer when all three values are valid.
    ''' </summary>
    Private Sub msDatabaseSettings_Click(sender As Object, e As EventArgs) Handles msDatabaseSettings.Click

        Dim mySettings As New diaSettings
        Dim res As DialogResult = mySettings.ShowDialog(Me)
        If res = Windows.Forms.DialogResult.OK Or res = Windows.Forms.DialogResult.Yes Then
            _mySettings.DatabasePath = mySettings.txtDBPath.Text.Trim
            _mySettings.TargetIPAddress = mySettings.txtTargetIP.Text.Trim
            Try
                ' CInt accepts numeric text and rounds fractions, so "8000.6" gives 8001. Text it
                ' cannot convert, including an empty box, throws and stores 0, which fails the
                ' port check and brings back the settings prompt.
                _mySettings.TargetPort = CInt(mySettings.txtTargetPort.Text.Trim)
            Catch ex As Exception
                _mySettings.TargetPort = 0
            End Try
            SaveGlobProgramSettings()
            Me.ReadSettingsAndInitialize()
        End If
        ' The dialog is closed and disposed whichever button ended it.
        mySettings.Hide()
        mySettings.Close()
        mySettings.Dispose()

    End Sub

    ''' <summary>
    ''' Apart from the toggle button, this is the only place the timer is switched on.
    ''' </summary>
    Private Sub StartFileWatcherTimer()
        tmrFileWatcher.Enabled = True
    End Sub

    ''' <summary>
    ''' Each tick updates the title clock, then starts a cycle when either the source file's last
    ''' write time differs from the one last copied or more than 30 seconds have passed since the
    ''' last complete send. The file is copied first, and the copy is what gets opened.
    ''' </summary>
    Private Sub tmrFileWatcher_Tick(sender As Object, e As EventArgs) Handles tmrFileWatcher.Tick
        Dim dtNow As DateTime = Now
        Me.Text = "Dak to UDP [" & dtNow.TimeOfDay.ToString & "]"

        ' Keeps the label in step when the timer was started by ReadSettingsAndInitialize, which
        ' does not set the label itself.
        If tmrFileWatcher.Enabled Then
            lblTimerState.Text = "Running"
        End If

        ' Checked on every tick. While the path is wrong, a "does not exist" line is logged at the
        ' timer's rate.
        If IO.File.Exists(_mySettings.DatabasePath) Then
            Dim tmpFInfo As New System.IO.FileInfo(_mySettings.DatabasePath)
            If Not tmpFInfo Is Nothing Then

                Dim iSeconds As Long = -1
                ' Date and time are compared, so a last transmit before midnight still counts. For
                ' example, a last transmit at 23:59:50 and a tick at 00:00:25 give 35, which is over
                ' 30 and forces a resend.
                iSeconds = CLng((dtNow - dtLastTransmit).TotalSeconds)
                ' If the file is unchanged and the last full send was 12 s ago, nothing happens. A
                ' send that failed part way leaves dtLastTransmit old, so the next tick after the
                ' 30 s mark retries without any change to the file.
                If tmpFInfo.LastWriteTime <> dtLastWrite Or iSeconds > 30 Then

                    Dim sNewDBPath As String = ""
                    If CopyMDBToTMPDirectory(_mySettings.DatabasePath, sNewDBPath) Then
                        ' Recorded right after the copy and before the send. A failed send
                        ' therefore does not retrigger through the write-time test; only the
                        ' 30-second rule retries it.
                        dtLastWrite = tmpFInfo.LastWriteTime
                        Add2Log("MDB last write time> " & tmpFInfo.LastWriteTime.ToString)

                        If sNewDBPath.Trim <> "" And IO.File.Exists(sNewDBPath) Then

                            Dim bTransmitRes As Boolean = False
                            Try
                                ' Any exception from the read, build or send steps is logged here
                                ' and treated as a failed send.
                                bTransmitRes = ReadDB_JSON_XmitUDP(sNewDBPath)
                            Catch ex As Exception
                                Add2Log("ReadDB_JSON_XmitUDP> Send Failed")
                                Add2Log("ER" & ex.Message)
                            End Try
                            ' Closes the connection whether the cycle succeeded or failed. _conn
                            ' stays Nothing until ConnectDB has created a connection at least
                            ' once.
                            If _conn IsNot Nothing Then CloseDB()
                            If bTransmitRes Then
                                dtLastTransmit = Now
                                Add2Log("MDB last tramismit time> " & dtLastTransmit.ToString)
                            End If

                        End If
                    End If

                End If
            Else
                Add2Log("Could not get file info.")
            End If
        Else
            Add2Log("DB Does not exist at given path")
        End If

    End Sub

    ''' <summary>
    ''' Copies the source database into the settings folder under its own file name, overwriting any
    ''' earlier copy, and returns the destination path through sDST_Output. For a source named
    ''' game.mdb, the copy is game.mdb in the same local folder that holds the settings file. On a
    ''' copy error the output is cleared; on the two earlier failures it is left as passed in.
    ''' </summary>
    Private Function CopyMDBToTMPDirectory(ByVal sSRC_Input As String, ByRef sDST_Output As String) As Boolean
        If IO.File.Exists(sSRC_Input) Then
            Dim tmpFInfo As New System.IO.FileInfo(_mySettings.DatabasePath)
            If Not tmpFInfo Is Nothing Then
                Dim strCopyFile As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\ObraVia\DaktoUDP"
                If Not (Directory.Exists(strCopyFile)) Then  'Check whether directory existing...
                    Directory.CreateDirectory(strCopyFile)
                End If
                strCopyFile = strCopyFile & "\" & tmpFInfo.Name

                Dim bError As Boolean = False
                Try
                    ' Overwrite is True, so each cycle replaces the previous copy. Any copy error
                    ' is logged and the method returns False.
                    My.Computer.FileSystem.CopyFile(sSRC_Input, strCopyFile, True)
                Catch ex As Exception
                    If Not (ex Is Nothing) Then
                        Add2Log(ex.Message)
                    End If
                    bError = True
                End Try

                If Not bError Then
                    Add2Log("CopyMDBToTMPDirectory> Success")
                    sDST_Output = strCopyFile
                    Return True
                Else
                    Add2Log("CopyMDBToTMPDirectory> SRC File could not be copied to DST")
                    sDST_Output = ""
                    Return False
                End If
            Else
                Add2Log("CopyMDBToTMPDirectory> SRC File info could not be created")
                Return False
            End If
        Else
            Add2Log("CopyMDBToTMPDirectory> SRC File does not exist")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Appends a time-stamped line and selects it, so the list scrolls to the newest entry. When
    ''' the list already holds more than 1000 items it is emptied first; at 1001 items, the next
    ''' call leaves only the new line.
    ''' </summary>
    Private Sub Add2Log(ByVal sMSG As String)
        If Me.lstLOGs.Items.Count > 1000 Then
            lstLOGs.Items.Clear()
        End If
        lstLOGs.Items.Add(Now.TimeOfDay.ToString & "> " & sMSG)
        lstLOGs.SelectedIndex = lstLOGs.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Toggles polling and sets the label to match the new state. Turning it on here does not check
    ''' the settings; with a blank path, each tick just logs that the database does not exist.
    ''' </summary>
    Private Sub btnTimerCntrl_Click(sender As Object, e As EventArgs) Handles btnTimerCntrl.Click
        tmrFileWatcher.Enabled = Not tmrFileWatcher.Enabled
        If tmrFileWatcher.Enabled Then
            lblTimerState.Text = "Running"
        Else
            lblTimerState.Text = "Stopped"
        End If
    End Sub

    ''' <summary>
    ''' Payload for the GIP message. JsonConvert writes each public field under its own name, and
    ''' every value is a string taken from the grid.
    ''' </summary>
    Public Class myGIPJSONClass
        Public msgType As String = "GIP"
        Public noHOME_AT_BAT As String
        Public noGUEST_AT_BAT As String
        Public sumS_INNING As String
        Public sumS_TOPORBOTTOM As String
        Public sumS_BALLS As String
        Public sumS_STRIKES As String
        Public sumS_OUTS As String
        Public noB_NUMBER As String
        Public noB_NAME As String
        Public noB_FIELD_POSITION As String
        Public noB_AVG As String
        Public noP_NUMBER As String
        Public noP_NAME As String
        Public noP_ERA As String
        Public sumB_RBI As String
        Public sumB_HR As String
        Public sumB_H As String
        Public sumB_SB As String
        Public sumB_AB As String
        Public sumB_GAME_H As String
        Public sumB_GAME_AB As String
        Public sumB_R As String
        Public sumP_BALLS As String
        Public sumP_STRIKES As String
        Public sumP_TOTAL As String
        Public sumP_SV As String
        Public sumP_IP As String
        Public sumP_SO As String
    End Class

    ''' <summary>
    ''' Payload for the HOME and GUEST messages. msgType starts empty and Build_TEAM_JSON sets it
    ''' from the matched ID.
    ''' </summary>
    Public Class myTeamJSONClass
        Public msgType As String = ""
        Public noID As String
        Public fstLOCATION As String
        Public fstNICKNAME As String
        Public fstTEAMSHORT As String
        Public fstTEAMCODE As String
        Public noSCORE1 As String
        Public noSCORE2 As String
        Public noSCORE3 As String
        Public noSCORE4 As String
        Public noSCORE5 As String
        Public noSCORE6 As String
        Public noSCORE7 As String
        Public noSCORE8 As String
        Public noSCORE9 As String
        Public noSCORE10 As String
        Public noSCORE11 As String
        Public noSCORE12 As String
        Public noSCORETOTAL As String
        Public sumLOB As String
        Public sumB_R As String
        Public sumF_E As String
        Public sumB_H As String
    End Class

    ''' <summary>
    ''' Payload for HOMELINEUP and GUESTLINEUP, with three string fields per batting slot for slots
    ''' 1 to 9. msgType starts empty and Build_LINEUP_JSON sets it.
    ''' </summary>
    Public Class myLineUpJSONClass
        Public msgType As String = ""
        Public no_BATTING_LINEUP_NUMBER_1 As String
        Public no_BATTING_LINEUP_NAME_1 As String
        Public no_BATTING_LINEUP_POSITION_1 As String
        Public no_BATTING_LINEUP_NUMBER_2 As String
        Public no_BATTING_LINEUP_NAME_2 As String
        Public no_BATTING_LINEUP_POSITION_2 As String
        Public no_BATTING_LINEUP_NUMBER_3 As String
        Public no_BATTING_LINEUP_NAME_3 As String
        Public no_BATTING_LINEUP_POSITION_3 As String
        Public no_BATTING_LINEUP_NUMBER_4 As String
        Public no_BATTING_LINEUP_NAME_4 As String
        Public no_BATTING_LINEUP_POSITION_4 As String
        Public no_BATTING_LINEUP_NUMBER_5 As String
        Public no_BATTING_LINEUP_NAME_5 As String
        Public no_BATTING_LINEUP_POSITION_5 As String
        Public no_BATTING_LINEUP_NUMBER_6 As String
        Public no_BATTING_LINEUP_NAME_6 As String
        Public no_BATTING_LINEUP_POSITION_6 As String
        Public no_BATTING_LINEUP_NUMBER_7 As String
        Public no_BATTING_LINEUP_NAME_7 As String
        Public no_BATTING_LINEUP_POSITION_7 As String
        Public no_BATTING_LINEUP_NUMBER_8 As String
        Public no_BATTING_LINEUP_NAME_8 As String
        Public no_BATTING_LINEUP_POSITION_8 As String
        Public no_BATTING_LINEUP_NUMBER_9 As String
        Public no_BATTING_LINEUP_NAME_9 As String
        Public no_BATTING_LINEUP_POSITION_9 As String
    End Class

    ''' <summary>
    ''' Payload for the LABELS message, holding twelve label fields read from the first TeamGmSn
    ''' row.
    ''' </summary>
    Public Class myLabelJSONClass
        Public msgType As String = "LABELS"
        Public noSCORELABEL1 As String
        Public noSCORELABEL2 As String
        Public noSCORELABEL3 As String
        Public noSCORELABEL4 As String
        Public noSCORELABEL5 As String
        Public noSCORELABEL6 As String
        Public noSCORELABEL7 As String
        Public noSCORELABEL8 As String
        Public noSCORELABEL9 As String
        Public noSCORELABEL10 As String
        Public noSCORELABEL11 As String
        Public noSCORELABEL12 As String
    End Class
End Class
