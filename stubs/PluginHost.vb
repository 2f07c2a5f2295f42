' Stand-in for the host program's start: `PluginHost.exe NAME` loads NAME.dll from its own folder,
' creates the plug-in form NAME.NAME and runs it as the main window. That is all it does.
Module PluginHost
    <STAThread()>
    Sub Main(ByVal args As String())
        Dim name As String = args(0)
        Dim plugin As Reflection.Assembly = Reflection.Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name & ".dll"))
        Application.Run(DirectCast(plugin.CreateInstance(name & "." & name), Form))
    End Sub
End Module
