' The classes share the scripts folder beside cleansync.exe and port 80: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs cleansync.exe as a process of its own (its subs end the process) and gives what it printed.
''' The folders that it writes beside itself and its version.tag in the temp folder go before each test.
''' </summary>
Public MustInherit Class CleansyncRun
    Protected ReadOnly Exe As String = GetType(cleansync.HiddenForm).Assembly.Location
    Protected ReadOnly Scripts As String = Path.Combine(Path.GetDirectoryName(Exe), "scripts")
    Protected ReadOnly Locales As String = Path.Combine(Path.GetDirectoryName(Exe), "localizations")
    Protected ReadOnly VersionTag As String = Path.Combine(Path.GetTempPath(), "version.tag")

    Public Sub New()
        For Each folder As String In {Scripts, Locales}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        File.Delete(VersionTag)
    End Sub

    Protected Function Run(ByVal argument As String) As String
        Dim info As New ProcessStartInfo("mono", """" & Exe & """ " & argument) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using program As Process = Process.Start(info)
            Dim output As Threading.Tasks.Task(Of String) = program.StandardOutput.ReadToEndAsync()
            Dim ended As Boolean = program.WaitForExit(60000)
            If Not ended Then program.Kill()
            Assert.True(ended, "cleansync " & argument & " did not end")
            Return output.Result.Trim()
        End Using
    End Function

    ''' <summary>Puts a script that the server does not list into the scripts folder.</summary>
    Protected Sub AddStaleScript()
        Directory.CreateDirectory(Scripts)
        File.WriteAllText(Path.Combine(Scripts, "stale.ini"), "old")
    End Sub

    Protected Function Names(ByVal folder As String) As String()
        Return Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n).ToArray()
    End Function
End Class

''' <summary>The update server: a folder laid out like it, served on port 80 by Python's static server.</summary>
Public Class UpdateServer
    Implements IDisposable
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "server")
    Private ReadOnly server As Process

    Public Sub New()
        Put("files/confirm.txt", "ok")
        Put("updates/systemninja/sync/systemninja.manifest", "rules/a.ini" & vbLf & "b.ini")
        Put("updates/systemninja/sync/rules/a.ini", "A")
        Put("updates/systemninja/sync/b.ini", "B")
        Put("updates/systemninja/lang/systemninja.manifest", "de.lang")
        Put("updates/systemninja/lang/de.lang", "Deutsch")
        server = Process.Start(New ProcessStartInfo("python3", "-m http.server 80 --bind 127.0.0.1 --directory """ & Root & """") With {.UseShellExecute = False, .RedirectStandardError = True})
        server.BeginErrorReadLine()
        For attempt As Integer = 1 To 50
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", 80)
                    Exit Sub
                End Using
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Put(ByVal name As String, ByVal text As String)
        Dim target As String = Path.Combine(Root, name)
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        File.WriteAllText(target, text)
    End Sub

    Public Sub Remove(ByVal name As String)
        File.Delete(Path.Combine(Root, name))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
    End Sub
End Class

Public Class Commands
    Inherits CleansyncRun
    Implements IClassFixture(Of UpdateServer)
    Private ReadOnly server As UpdateServer

    Public Sub New(ByVal server As UpdateServer)
        Me.server = server
    End Sub

    ''' <summary>A script in a subfolder of the server is listed with either slash; it lands in the scripts folder.</summary>
    <Theory>
    <InlineData("rules/a.ini")>
    <InlineData("rules\a.ini")>
    Public Sub SyncRulesFetchesTheListedScriptsAndRemovesTheOthers(ByVal first As String)
        server.Put("updates/systemninja/sync/systemninja.manifest", first & vbLf & "b.ini")
        AddStaleScript()
        Run("/SYNCRULES")
        Assert.Equal({"a.ini", "b.ini"}, Names(Scripts))
        Assert.Equal("A", File.ReadAllText(Path.Combine(Scripts, "a.ini")))
        Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(Exe), "systemninja.manifest")))
    End Sub

    <Fact>
    Public Sub SyncRulesEndsAndKeepsTheScriptsWhenAListedOneIsMissing()
        server.Put("updates/systemninja/sync/systemninja.manifest", "missing.ini")
        AddStaleScript()
        Run("/SYNCRULES")
        Assert.Equal({"stale.ini"}, Names(Scripts))
    End Sub

    <Fact>
    Public Sub SyncLocalesFetchesTheListedFiles()
        Run("/SYNCLOCALES")
        Assert.Equal({"de.lang"}, Names(Locales))
        Assert.Equal("Deutsch", File.ReadAllText(Path.Combine(Locales, "de.lang")))
    End Sub

    ''' <summary>Only a newer version of the same length is announced; /MANUALUPDATE shows its balloon otherwise.</summary>
    <Theory>
    <InlineData("/SILENTUPDATE", "03010001", "A new version is available.")>
    <InlineData("/SILENTUPDATE", "03010000", "")>
    <InlineData("/SILENTUPDATE", "103010000", "")>
    <InlineData("/MANUALUPDATE", "03010000", "")>
    Public Sub UpdateAnnouncesANewerVersion(ByVal argument As String, ByVal version As String, ByVal announced As String)
        server.Put("updates/systemninja/version.tag", version)
        ' A longer tag left from an earlier run is overwritten whole.
        File.WriteAllText(VersionTag, "0000000000")
        Assert.Equal(announced, Run(argument))
        Assert.Equal(version, File.ReadAllText(VersionTag))
    End Sub

    <Fact>
    Public Sub UpdateAnnouncesNothingWhenTheServerHasNoVersion()
        server.Remove("updates/systemninja/version.tag")
        File.WriteAllText(VersionTag, "03010001")
        Assert.Equal("", Run("/SILENTUPDATE"))
    End Sub

    <Theory>
    <InlineData("/UNKNOWN")>
    <InlineData("")>
    Public Sub AnyOtherArgumentDoesNothing(ByVal argument As String)
        AddStaleScript()
        Assert.Equal("", Run(argument))
        Assert.Equal({"stale.ini"}, Names(Scripts))
        Assert.False(File.Exists(VersionTag))
    End Sub
End Class

Public Class Offline
    Inherits CleansyncRun

    <Fact>
    Public Sub WithoutTheServerNothingIsDone()
        AddStaleScript()
        Assert.Equal("", Run("/SYNCRULES"))
        Assert.Equal({"stale.ini"}, Names(Scripts))
    End Sub
End Class
