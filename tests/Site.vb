Imports System.Diagnostics
Imports System.IO

''' <summary>
''' The site started the README's way (./start) on a port of its own, with a database of its own that each test
''' makes fresh from the shipped schema and tests/data/seed.sql.
''' </summary>
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' The port is fixed, so two Site instances on one machine would contend for it.
    ''' </summary>
    Public Const Port As Integer = 18080
    Public ReadOnly BaseUrl As String = "http://127.0.0.1:" & Port
    Public Shared ReadOnly Root As String = FindRoot()
    ''' <summary>
    ''' A GUID in the temp-folder file name keeps each Site's database apart, and RUN_DIR is derived
    ''' from the same path.
    ''' </summary>
    Public ReadOnly Database As String = Path.Combine(Path.GetTempPath(), "mrd-test-" & Guid.NewGuid().ToString("N") & ".db")
    Private ReadOnly server As Process

    Public Sub New()
        Dim start As New ProcessStartInfo(Path.Combine(Root, "start")) With {.RedirectStandardOutput = True, .RedirectStandardError = True}
        start.Environment("PORT") = Port.ToString()
        start.Environment("MRD_DB") = Database
        start.Environment("RUN_DIR") = Database & ".run"
        server = Process.Start(start)
        Dim output As New Text.StringBuilder()
        ' Standard error is gathered by events while standard output is read on a task, so both
        ' streams end up in one log for the error message.
        AddHandler server.ErrorDataReceived, Sub(sender, e) SyncLockAppend(output, e.Data)
        server.BeginErrorReadLine()
        ' Returns False if standard output closes before any line starting "Serving ", True as
        ' soon as one arrives.
        Dim ready = Task.Run(Function()
                                 Do
                                     Dim line = server.StandardOutput.ReadLine()
                                     If line Is Nothing Then Return False
                                     SyncLockAppend(output, line)
                                     If line.StartsWith("Serving ") Then Return True
                                 Loop
                             End Function)
        ' A timeout or an early end both dispose, killing the process tree, before throwing with
        ' everything captured.
        If Not ready.Wait(TimeSpan.FromMinutes(5)) OrElse Not ready.Result Then
            Dispose()
            Throw New InvalidOperationException("./start did not serve the site: " & output.ToString())
        End If
        If Not File.Exists(Database) Then Throw New InvalidOperationException("./start did not create the database")
    End Sub

    ''' <summary>A fresh database: the shipped schema and settings row, the test data, then the given SQL.</summary>
    Public Sub Reset(Optional ByVal sql As String = "")
        ' Deleting the file lets sqlite3 create a new one; schema, seed and extra SQL are joined
        ' as plain text and run in one session, so each part must end its last statement with a
        ' semicolon.
        File.Delete(Database)
        Run(File.ReadAllText(Path.Combine(Root, "src", "App_Data", "mrd.sql")) & File.ReadAllText(Path.Combine(Root, "tests", "data", "seed.sql")) & sql)
    End Sub

    Public Function Run(ByVal sql As String) As String
        ' Closing standard input ends sqlite3's session, and reading all output before WaitForExit
        ' keeps a full pipe from blocking; the trimmed text is "" when nothing is printed.
        Using sqlite = Process.Start(New ProcessStartInfo("sqlite3", """" & Database & """") With {.RedirectStandardInput = True, .RedirectStandardOutput = True})
            sqlite.StandardInput.Write(sql)
            sqlite.StandardInput.Close()
            Dim result = sqlite.StandardOutput.ReadToEnd().Trim()
            sqlite.WaitForExit()
            Return result
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Killing the whole tree also stops any process that ./start launched, so the port and
        ' database file are freed.
        If Not server.HasExited Then server.Kill(entireProcessTree:=True)
        server.WaitForExit()
        File.Delete(Database)
    End Sub

    ''' <summary>
    ''' The lock is needed because error events and the reading task append from different threads.
    ''' </summary>
    Private Shared Sub SyncLockAppend(ByVal output As Text.StringBuilder, ByVal line As String)
        SyncLock output
            output.AppendLine(line)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Walks up from the test binaries' folder to the first one holding start; if none does,
    ''' GetDirectoryName reaches Nothing and Path.Combine throws.
    ''' </summary>
    Private Shared Function FindRoot() As String
        Dim folder = AppContext.BaseDirectory
        Do Until File.Exists(Path.Combine(folder, "start"))
            folder = Path.GetDirectoryName(folder)
        Loop
        Return folder
    End Function
End Class

''' <summary>
''' Classes marked Collection("site") share one Site, started once and disposed after them, and
''' xUnit does not run their tests in parallel.
''' </summary>
<CollectionDefinition("site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of Site)
End Class
