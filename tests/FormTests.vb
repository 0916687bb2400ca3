' The jobs that keep the program running, through Form1 and Module1 as the program joins them.
Public Class FormTests
    Implements IDisposable

    Private form As Form1

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this constructor runs before every test, and
    ''' Install gives each one a fresh state folder with the service installed and stopped.
    ''' </summary>
    Public Sub New()
        Install()
    End Sub

    ''' <summary>
    ''' Clearing JVRMNG_OSMAJOR keeps one test's override from reaching later tests, because
    ''' osMajorVersion falls back to the real OS version when the variable is empty. DoEvents lets
    ''' messages from the disposed form run first.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
        Application.DoEvents()
        Environment.SetEnvironmentVariable("JVRMNG_OSMAJOR", Nothing)
    End Sub

    ''' <summary>
    ''' Age moves the file's modification time back by that many seconds, which is what
    ''' DeleteTimeoutData compares with now minus its timeout.
    ''' </summary>
    Private Sub AddEntry(ByVal name As String, ByVal bytes As Integer, ByVal age As Integer)
        Dim entry = Path.Combine(Area, name)
        ' The upper bound is bytes - 1, so the array holds exactly bytes zero bytes.
        File.WriteAllBytes(entry, New Byte(bytes - 1) {})
        File.SetLastWriteTime(entry, DateTime.Now.AddSeconds(-age))
    End Sub

    ''' <summary>
    ''' The values go through the program's globals and SaveSvcParam, so the next form reads them as
    ''' saved settings.
    ''' </summary>
    Private Sub Save(ByVal memSize As Integer, ByVal maxRdfNum As Integer, ByVal defTimeout As Integer)
        g_lMemSize = memSize
        g_lMaxRdfNum = maxRdfNum
        g_lDefTimeout = defTimeout
        SaveSvcParam()
    End Sub

    Private Function Boxes() As String()
        Return {form.txtMemSize.Text, form.txtMaxRdfNum.Text, form.txtDefTimeout.Text}
    End Function

    <Fact>
    Public Sub StartShowsSavedParametersOrDefaults()
        form = ShowForm()
        Assert.Equal({"5", "1000", "180"}, Boxes())
        ' The field holds only one form, so this one is disposed before the second is shown.
        form.Dispose()

        Save(64, 2000, 600)
        form = ShowForm()
        Assert.Equal({"64", "2000", "600"}, Boxes())
        Assert.Equal("開始", form.btnOk.Text)
        Assert.True(form.btnUninstall.Visible)
    End Sub

    <Fact>
    Public Sub StartWarnsWhenDataAreaCannotBeHad()
        ' Putting a file where the area folder goes makes Directory.CreateDirectory throw
        ' IOException, so openStatus returns -6.
        Directory.Delete(Area)
        File.WriteAllText(Area, "")
        ' The answers start before ShowForm so the timer is already running when the warning
        ' appears during Show.
        Dim texts = Answer("OK")
        form = ShowForm()
        Assert.Equal({"共有メモリが確保できません。メモリ使用量を調節した後、マシンの再起動を行なって下さい。"}, texts)
    End Sub

    <Fact>
    Public Sub StatusShowsServiceStateAndDataFigures()
        Assert.Equal(0, g_intfunStartService())
        AddEntry("a", 2048, 0)
        AddEntry("b", 1024, 0)
        form = ShowForm()
        Assert.Contains("サービスの状態       :実行", form.txtStatus.Text)
        Assert.Contains("現在のデータ数       :2", form.txtStatus.Text)
        ' 2048 + 1024 bytes is 3072, shown as 3 KB; after entry c is added, 4096 bytes shows as 4.
        Assert.Contains("使用ﾒﾓﾘｻｲｽﾞ(Kbyte)   :3", form.txtStatus.Text)

        AddEntry("c", 1024, 0)
        ' Raising Tick directly refreshes the status without waiting for the timer's interval.
        Raise(form.Timer1, "Tick", EventArgs.Empty)
        Assert.Contains("現在のデータ数       :3", form.txtStatus.Text)
        Assert.Contains("使用ﾒﾓﾘｻｲｽﾞ(Kbyte)   :4", form.txtStatus.Text)
    End Sub

    <Fact>
    Public Sub TimerDeletesDataOlderThanSavedTimeout()
        ' With a 60-second timeout, the entry aged 100 seconds is past the limit and goes, while
        ' the one aged 30 seconds stays.
        Save(5, 1000, 60)
        AddEntry("old", 10, 100)
        AddEntry("young", 10, 30)
        form = ShowForm()
        Raise(form.Timer2, "Tick", EventArgs.Empty)
        Assert.False(File.Exists(Path.Combine(Area, "old")))
        Assert.True(File.Exists(Path.Combine(Area, "young")))
    End Sub

    <Fact>
    Public Sub StartSavesParametersAndRestartsService()
        form = ShowForm()
        form.txtMemSize.Text = "10"
        form.txtMaxRdfNum.Text = "500"
        form.txtDefTimeout.Text = "60"
        Dim texts = Answer("Yes")
        form.btnOk.PerformClick()
        Assert.Single(texts)
        GetSvcParam()
        Assert.Equal({10, 500, 60}, {g_lMemSize, g_lMaxRdfNum, g_lDefTimeout})
        Assert.Equal(SERVICE_RUNNING, g_intfunGetServiceStatus())
        Assert.Equal("auto", File.ReadAllText(Path.Combine(State, "starttype")))
        Assert.Equal(g_InstallDir, GetInstallDir())
    End Sub

    <Fact>
    Public Sub StartSavesNothingWhenRefusedOrWrong()
        form = ShowForm()
        form.txtMemSize.Text = "10"
        Answer("No")
        form.btnOk.PerformClick()

        form.txtMaxRdfNum.Text = "99"
        ' 99 is below the 100 minimum, so the second box is the range warning.
        Dim texts = Answer("Yes", "OK")
        form.btnOk.PerformClick()
        Assert.Equal("RDFデータ最大数は 100 ～ 10000　の値を設定して下さい。", texts(1))

        ' An empty box still shows only two boxes, the confirmation and one OK.
        form.txtMaxRdfNum.Text = ""
        texts = Answer("Yes", "OK")
        form.btnOk.PerformClick()
        Assert.Equal(2, texts.Count)

        Assert.Equal(-1, g_intfunGetSetting("MemSize"))
        Assert.Equal(SERVICE_STOPPED, g_intfunGetServiceStatus())
    End Sub

    <Fact>
    Public Sub NewerWindowsOnlySavesParameters()
        ' 100 is above any real major version, so the form takes its newer-Windows path, which
        ' only saves the settings.
        Environment.SetEnvironmentVariable("JVRMNG_OSMAJOR", "100")
        form = ShowForm()
        Assert.Equal("設定", form.btnOk.Text)
        Assert.False(form.btnUninstall.Visible)
        form.txtMemSize.Text = "20"
        Dim texts = Answer("OK")
        form.btnOk.PerformClick()
        Assert.Equal({"設定後はRDFサービスマネージャを再起動して下さい。"}, texts)
        Assert.Equal(20, g_intfunGetSetting("MemSize"))
        Assert.Equal(SERVICE_STOPPED, g_intfunGetServiceStatus())
    End Sub

    <Fact>
    Public Sub StopRemovesService()
        form = ShowForm()
        form.btnUninstall.PerformClick()
        ' Removing the service takes a moment, so the status is polled for up to 15 seconds.
        Dim until = DateTime.Now.AddSeconds(15)
        While g_intfunGetServiceStatus() <> 0 AndAlso DateTime.Now < until
            Threading.Thread.Sleep(100)
        End While
        Assert.Equal(0, g_intfunGetServiceStatus())
    End Sub

    <Fact>
    Public Sub BoxesTakeDigitsAndBackspaceOnly()
        form = ShowForm()
        For Each box In {form.txtMemSize, form.txtMaxRdfNum, form.txtDefTimeout}
            ' ChrW(8) is backspace, so only the letter should be marked handled, which rejects it.
            For Each key In {"a"c, "7"c, ChrW(8)}
                Dim e As New KeyPressEventArgs(key)
                Raise(box, "KeyPress", e)
                Assert.Equal(key = "a"c, e.Handled)
            Next
            Raise(box, "DoubleClick", EventArgs.Empty)
            Assert.Equal(box.Text.Length, box.SelectionLength)
        Next
    End Sub
End Class
