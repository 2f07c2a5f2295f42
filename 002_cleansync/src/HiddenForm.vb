Imports System.Net
Imports System.IO

Public Class HiddenForm
    Const url As String = "http://content.updates.example/updates/systemninja/sync/"
    Const lang_url As String = "http://content.updates.example/updates/systemninja/lang/"
    ''' <summary>
    ''' compare_versions checks this string both by character length and as an integer against each
    ''' tag line, so its digit count matters.
    ''' </summary>
    Friend version_number As String = "03010000"
    ''' <summary>
    ''' The directories come from the entry assembly's location, so they sit beside the executable
    ''' whatever the working directory is.
    ''' </summary>
    Dim ScriptsDir As String = (System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location) & "\scripts")
    Dim LangDir As String = (System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location) & "\localizations")
    Dim AppDir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly().Location)
    ''' <summary>
    ''' Only the /MANUALUPDATE switch sets this, so silent checks show nothing when no newer version
    ''' exists.
    ''' </summary>
    Dim show_negative_update_result As Boolean = False
    Private Sub HiddenForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim argument As String = Nothing
        ' Index 0 is the executable path. With no argument, the exception is swallowed and
        ' argument stays Nothing, which matches no switch and ends the process.
        Try : argument = Environment.GetCommandLineArgs(1)
        Catch ex As IndexOutOfRangeException : End Try
        ' Flag 1 makes the wininet check try a real connection to the test URL. If it fails, the
        ' process ends before any download.
        If Not InternetConnectionAvailable() Then End
        If argument = "/SYNCRULES" Then
            sync_rules()
        ElseIf argument = "/SYNCLOCALES" Then
            sync_locales()
        ElseIf argument = "/SILENTUPDATE" Then
            download_version_tag()
        ElseIf argument = "/MANUALUPDATE" Then
            show_negative_update_result = True
            download_version_tag()
        Else
            End
        End If
    End Sub

    Public Sub sync_rules()
        Try
            If Not Directory.Exists(ScriptsDir) Then My.Computer.FileSystem.CreateDirectory(ScriptsDir)
            ' Deleting the old manifest first means a failed download leaves no file. The
            ' StreamReader below then throws, and the outer Catch ends the process instead of
            ' syncing from a stale list.
            If File.Exists(AppDir & "\systemninja.manifest") Then My.Computer.FileSystem.DeleteFile(AppDir & "\systemninja.manifest")
            My.Computer.Network.DownloadFile(url & "systemninja.manifest", AppDir & "\systemninja.manifest")
        Catch ex As Exception
        End Try
        Try
            Dim liste As New List(Of String)
            Dim file_path As String = AppDir & "\systemninja.manifest"
            Dim value As Stream
            Dim reader As New StreamReader(file_path)
            Dim line As String
            Dim file_name As String
            line = reader.ReadLine()
            While Not line Is Nothing
                value = WebRequest.Create(url & "\" & line).GetResponse.GetResponseStream
                ' Only the text after the last slash or backslash is kept, so "sub/a.xml" is saved
                ' as "a.xml" directly in ScriptsDir. Entries sharing a final name overwrite each
                ' other.
                file_name = line.Remove(0, line.LastIndexOfAny({"/"c, "\"c}) + 1)
                File.Delete(ScriptsDir & "\" & file_name)
                ' The target was just deleted, so OpenOrCreate acts as a fresh create.
                Dim wr As New BinaryWriter(New FileStream((ScriptsDir & "\" & file_name), FileMode.OpenOrCreate))
                ' VB array bounds are inclusive, so buf holds 4097 bytes, but each read asks for
                ' at most 4096.
                Dim buf(4096) As Byte
                Dim rd As Integer = value.Read(buf, 0, 4096)
                While rd > 0
                    wr.Write(buf, 0, rd)
                    rd = value.Read(buf, 0, 4096)
                End While
                value.Close()
                wr.Close()
                ' Path.Combine gives the same path form that Directory.GetFiles returns below, so
                ' Contains matches each downloaded file.
                liste.Add(Path.Combine(ScriptsDir, file_name))
                line = reader.ReadLine()
                ' Pumps window messages between downloads.
                Application.DoEvents()
            End While
            reader.Close()
            reader.Dispose()
            Try
                My.Computer.FileSystem.DeleteFile(file_path)
                ' Any file in ScriptsDir that this manifest does not list is deleted, so the
                ' folder mirrors the server list.
                For Each aFile As String In Directory.GetFiles(ScriptsDir)
                    If Not liste.Contains(aFile) Then
                        File.Delete(aFile)
                    End If
                Next
            Catch ex As Exception
            End Try
            End
        Catch exc As Exception
            End
        End Try
    End Sub

    Public Sub sync_locales()
        Try
            If Not Directory.Exists(LangDir) Then My.Computer.FileSystem.CreateDirectory(LangDir)
            If File.Exists(LangDir & "\systemninja.manifest") Then My.Computer.FileSystem.DeleteFile(LangDir & "\systemninja.manifest")
            My.Computer.Network.DownloadFile(lang_url & "systemninja.manifest", LangDir & "\systemninja.manifest")
        Catch ex As Exception
        End Try
        Try
            Dim liste As New List(Of String)
            Dim file_path As String = LangDir & "\systemninja.manifest"
            Dim value As Stream
            Dim reader As New StreamReader(file_path)
            Dim line As String
            Dim file_name As String
            line = reader.ReadLine()
            While Not line Is Nothing
                value = WebRequest.Create(lang_url & "\" & line).GetResponse.GetResponseStream
                file_name = line.Remove(0, line.LastIndexOfAny({"/"c, "\"c}) + 1)
                File.Delete(LangDir & "\" & file_name)
                Dim wr As New BinaryWriter(New FileStream((LangDir & "\" & file_name), FileMode.OpenOrCreate))
                Dim buf(4096) As Byte
                Dim rd As Integer = value.Read(buf, 0, 4096)
                While rd > 0
                    wr.Write(buf, 0, rd)
                    rd = value.Read(buf, 0, 4096)
                End While
                value.Close()
                wr.Close()
                ' The list is filled here, but sync_locales never prunes files missing from the
                ' manifest.
                liste.Add(LangDir & "\" & file_name)
                line = reader.ReadLine()
                Application.DoEvents()
            End While
            reader.Close()
            reader.Dispose()
            Try
                My.Computer.FileSystem.DeleteFile(file_path)
            Catch ex As Exception
            End Try
            End
        Catch exc As Exception
            End
        End Try
    End Sub

    Public Sub download_version_tag()
        Try
            ' Any network or file error ends the process, so compare_versions only runs after the
            ' tag has been fully written.
            Dim value As Stream = WebRequest.Create("http://content.updates.example/updates/systemninja/version.tag").GetResponse.GetResponseStream
            ' FileMode.Create truncates a tag left over from an earlier run.
            Dim wr As New BinaryWriter(New FileStream(My.Computer.FileSystem.SpecialDirectories.Temp & "\version.tag", FileMode.Create))
            Dim buf(4096) As Byte
            Dim rd As Integer = value.Read(buf, 0, 4096)
            While rd > 0
                wr.Write(buf, 0, rd)
                rd = value.Read(buf, 0, 4096)
            End While
            value.Close()
            wr.Close()
        Catch ex As Exception
            End
        End Try
        compare_versions(My.Computer.FileSystem.SpecialDirectories.Temp & "\version.tag")
    End Sub

    Public Sub compare_versions(ByVal versionFilePath As String)
        If Not File.Exists(versionFilePath) Then Exit Sub
        Dim sr As New StreamReader(versionFilePath)
        ' Every branch inside the loop ends the process, so only the first line of the tag is ever
        ' compared.
        Do While sr.Peek > -1
            Dim server_version As String = sr.ReadLine()
            ' A tag whose length differs is never compared numerically. For example, a
            ' seven-character line ends the process silently even if its number is larger.
            If server_version.Length <> version_number.Length Then End
            If CType(server_version, Integer) > CType(version_number, Integer) Then
                Try
                    ' Hands off to the UI when the server number is greater, then ends whether or
                    ' not the call throws.
                    System_Ninja.UI.new_version_available("YOUR_UPDATE_KEY")
                    End
                Catch ex As Exception
                    End
                End Try
            Else
                If show_negative_update_result Then
                    ' The balloon is shown only for a manual check; otherwise an up-to-date result
                    ' ends without any notice.
                    NotifyIcon1.Visible = True
                    NotifyIcon1.ShowBalloonTip(350)
                End If
                End
            End If
        Loop
        End
    End Sub

    Private Function InternetConnectionAvailable() As Boolean
        Dim cTest As String = "http://content.updates.example/files/confirm.txt"
        Return InternetCheckConnection(cTest, 1, 0)
    End Function

    ''' <summary>
    ''' Uses the ANSI entry point of wininet, which returns True when the URL can be reached.
    ''' </summary>
    Private Declare Function InternetCheckConnection Lib "wininet.dll" Alias "InternetCheckConnectionA" (ByVal lpszUrl As String, ByVal dwFlags As Integer, ByVal dwReserved As Integer) As Boolean
End Class
