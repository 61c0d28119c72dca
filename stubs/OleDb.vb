' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OleDb.4.0), a Windows component that Mono
' does not have. It holds only the members frmMain calls and reads the .mdb file through the
' mdbtools programs (Debian package mdbtools): mdb-ver to open it, mdb-export to read a table.

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Inherits ComponentModel.Component

        Friend ReadOnly DatabaseFile As String = ""

        Public Sub New(ByVal connectionString As String)
            For Each sPart As String In connectionString.Split(";"c)
                Dim sPair() As String = sPart.Split(New Char() {"="c}, 2)
                If sPair.Length = 2 AndAlso sPair(0).Trim.ToUpper = "DATA SOURCE" Then
                    ' The path is handed to another program, which MONO_IOMAP does not reach.
                    DatabaseFile = sPair(1).Trim.Replace("\", "/")
                End If
            Next
        End Sub

        ''' <summary>
        ''' Fails, as Jet does, when the file is not a Jet database.
        ''' </summary>
        Public Sub Open()
            RunMdbTool("mdb-ver", "")
        End Sub

        Public Sub Close()
        End Sub

        ''' <summary>
        ''' Runs one mdbtools program on the database file and returns what it wrote; throws with
        ''' its error text when it fails.
        ''' </summary>
        Friend Function RunMdbTool(ByVal sTool As String, ByVal sTable As String) As String
            Dim psi As New Diagnostics.ProcessStartInfo(sTool, """" & DatabaseFile & """ " & sTable)
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.RedirectStandardError = True
            psi.StandardOutputEncoding = Text.Encoding.UTF8
            Using p As Diagnostics.Process = Diagnostics.Process.Start(psi)
                Dim sOutput As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                If p.ExitCode <> 0 Then
                    Throw New InvalidOperationException(p.StandardError.ReadToEnd.Trim)
                End If
                Return sOutput
            End Using
        End Function
    End Class

    Public Class OleDbDataAdapter
        Inherits ComponentModel.Component

        Private ReadOnly _selectText As String
        Private ReadOnly _conn As OleDbConnection

        Public Sub New(ByVal selectText As String, ByVal connection As OleDbConnection)
            _selectText = selectText
            _conn = connection
        End Sub

        ''' <summary>
        ''' Runs "SELECT * FROM table": every column of the table, in table order, and every row.
        ''' </summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim sTable As String = _selectText.Substring(_selectText.LastIndexOf(" ") + 1)
            Using parser As New FileIO.TextFieldParser(New IO.StringReader(_conn.RunMdbTool("mdb-export", sTable)))
                parser.SetDelimiters(",")
                parser.HasFieldsEnclosedInQuotes = True
                For Each sColumn As String In parser.ReadFields()
                    dataTable.Columns.Add(sColumn)
                Next
                While Not parser.EndOfData
                    dataTable.Rows.Add(parser.ReadFields())
                End While
            End Using
            Return dataTable.Rows.Count
        End Function
    End Class
End Namespace
