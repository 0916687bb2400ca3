' Stand-in for the RDF service program jvrsvc.exe (a Windows service, not to be had here).
' -install / -installds install the service (stopped; start type auto / demand) and record this
' program's folder as the install folder, as the product's installer would; -remove removes it.
' The state is kept under $HOME/.jvrsvc, where the jvrsvclib stand-in reads it.
Module jvrsvc
    Const SERVICE_STOPPED = 1

    Sub Main(ByVal args() As String)
        Dim dir = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".jvrsvc")
        Directory.CreateDirectory(dir)
        Select Case If(args.Length > 0, args(0), "")
            Case "-install", "-installds"
                File.WriteAllText(Path.Combine(dir, "status"), CStr(SERVICE_STOPPED))
                File.WriteAllText(Path.Combine(dir, "starttype"), If(args(0) = "-install", "auto", "demand"))
                SaveSetting("JiveReport101", "InstallDir", "SVCMNGINSDIR", Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\", "/")))
            Case "-remove"
                File.Delete(Path.Combine(dir, "status"))
        End Select
    End Sub
End Module
