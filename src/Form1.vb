' Provides a window to set up and watch a service. On load it finds the install directory, opens
' the JvrmnglibCtl status object, reads the service parameters into text boxes and shows counters.
' OK checks the three numbers, stores them in shared globals and saves them. Unless the OS major
' version is WINVER_UNKNOWN or higher, OK then removes, reinstalls and restarts the service
' through jvrsvc.exe. Timer1 refreshes the status text, and Timer2 deletes timed-out data using
' the saved timeout. Form1_Load must run first, because it sets g_InstallDir and osMajorVersion,
' which the other handlers read.
Option Strict Off
Option Explicit On

Imports JVRMNGLIBLib

Friend Class Form1
    Inherits System.Windows.Forms.Form
    Const WINVER_UNKNOWN As Short = 100 ''Win Ver Unknown
    ''' <summary>
    ''' One control instance is created with the form and is shared by the load, status display and
    ''' Timer2 handlers.
    ''' </summary>
    Dim JvrmnglibCtl1 As JvrmnglibCtl = New JvrmnglibCtlClass()
    ''' <summary>
    ''' Set once in Form1_Load; every branch on WINVER_UNKNOWN reads this copy rather than asking
    ''' the control again.
    ''' </summary>
    Dim osMajorVersion As Integer

    ''' <summary>
    ''' STAThread gives the UI thread the single-threaded apartment that WinForms and the COM
    ''' control need.
    ''' </summary>
    <System.STAThread()> Public Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.Form1)
    End Sub

    ''' <summary>
    ''' End stops the whole process at once, without the usual form closing events.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        End
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Dim response As Integer
        Dim iMaxRdfNum, iMemSize, iDefTimeout As Integer

        ''重大警告
        On Error GoTo Err_btnOK_Click
        ' At or above WINVER_UNKNOWN no restart follows, so no confirmation is asked; otherwise
        ' the user confirms before the values are even checked.
        If osMajorVersion >= WINVER_UNKNOWN Then
            ' Do nothing
        Else
            response = MsgBox("帳票データサービスを再起動します。よろしいですか？", MsgBoxStyle.YesNo)
            If response = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        '入力チェック(1:1000MByte)
        iMemSize = CInt(txtMemSize.Text)
        iMaxRdfNum = CInt(txtMaxRdfNum.Text)
        iDefTimeout = CInt(txtDefTimeout.Text)

        ' Non-numeric or empty text has already failed in CInt and jumped to the error handler, so
        ' only ranges are checked here; for example, a memory size of 1500 fails and nothing is
        ' saved.
        If iMemSize < 1 Or iMemSize > 1000 Then
            MsgBox("共有ﾒﾓﾘｻｲｽﾞは 1 ～ 1000　の値を設定して下さい。")
            Exit Sub
        End If
        If iMaxRdfNum < 100 Or iMaxRdfNum > 10000 Then
            MsgBox("RDFデータ最大数は 100 ～ 10000　の値を設定して下さい。")
            Exit Sub
        End If
        If iDefTimeout < 0 Or iDefTimeout > 86400 Then
            MsgBox("ﾃﾞﾌｫﾙﾄﾀｲﾑｱｳﾄ時間は 0 ～ 86400　の値を設定して下さい。")
            Exit Sub
        End If

        ''サービスパラメータ設定
        g_lMemSize = iMemSize
        g_lMaxRdfNum = iMaxRdfNum
        g_lDefTimeout = iDefTimeout

        ' Runs only after all three globals hold values that passed the checks.
        Call SaveSvcParam()
        ' Above the threshold the new settings take effect only after the user restarts the
        ' manager by hand.
        If osMajorVersion >= WINVER_UNKNOWN Then
            MsgBox("設定後はRDFサービスマネージャを再起動して下さい。", , "")
        Else
            ''サービスの停止/起動
            Call m_subRestart()
        End If

        Exit Sub
Err_btnOK_Click:
        ' ErrorToString turns the Err number into its standard message text.
        MsgBox(ErrorToString(Err.Number))
        Exit Sub
    End Sub

    Private Sub btnUninstall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUninstall.Click
        Dim strCmd As String
        On Error GoTo Err_btnUninstall_Click
        ' Shell starts the command and returns without waiting, so only a failure to launch
        ' reaches the handler.
        strCmd = g_InstallDir & "\" & "jvrsvc.exe" & " " & "-remove"
        Call Shell(strCmd, AppWinStyle.MinimizedFocus)
        Exit Sub
Err_btnUninstall_Click:
        MsgBox(ErrorToString(Err.Number))
        Exit Sub
    End Sub

    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim iRet As Integer

        ''重大警告
        On Error GoTo Err_Form_Load

        ''インストールディレクトリの取得
        g_InstallDir = GetInstallDir()
        ' Without an install directory none of the jvrsvc.exe commands can be built, so the
        ' program ends.
        If g_InstallDir = "" Then
            MsgBox("インストールディレクトリが取得できません。帳票データサービスの再インストールを行って下さい。")
            End
        End If

        ''サービス状況の初期化
        iRet = JvrmnglibCtl1.openStatus

        ''OS Majorバージョン情報の取得
        osMajorVersion = JvrmnglibCtl1.osMajorVersion

        '' Vista, 7
        If osMajorVersion >= WINVER_UNKNOWN Then
            ' In this mode OK only saves settings, and uninstall is not offered.
            btnOk.Text = "設定"
            btnUninstall.Visible = False
        End If

        ''サービスパラメータ取得
        Call GetSvcParam()
        ' The boxes show whatever GetSvcParam left in the globals, and btnOk later overwrites
        ' those globals.
        txtMemSize.Text = CStr(g_lMemSize)
        txtMaxRdfNum.Text = CStr(g_lMaxRdfNum)
        txtDefTimeout.Text = CStr(g_lDefTimeout)

        ''サービス状態の表示
        Call m_subShowStatus()

        ''メモリーサイズのエラーチェック
        If iRet = -6 Then
            ' The check comes after the form is filled, so a return of -6 only warns and loading
            ' goes on.
            MsgBox("共有メモリが確保できません。メモリ使用量を調節した後、マシンの再起動を行なって下さい。")
        End If

        Exit Sub
' Any failure while loading is fatal: the message is shown and the process ends.
Err_Form_Load:
        MsgBox("起動エラー " & ErrorToString(Err.Number))
        End
    End Sub

    ''' <summary>
    ''' Rebuilds the same status text that was built on load.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        ''サービス状態の表示
        Call m_subShowStatus()
    End Sub
    Private Sub m_subShowStatus()
        Dim v_AllKinds As String

        ''重大警告
        On Error GoTo Err_m_subShowStatus

        '' Vista, 7
        If osMajorVersion >= WINVER_UNKNOWN Then
            ' Without the service state line, the text starts directly with the counters.
            v_AllKinds = ""
        Else
            ' Any value outside the seven listed states is shown as unknown.
            Select Case g_intfunGetServiceStatus()
                Case SERVICE_STOPPED
                    v_AllKinds = "停止"
                Case SERVICE_START_PENDING
                    v_AllKinds = "開始中"
                Case SERVICE_STOP_PENDING
                    v_AllKinds = "停止中"
                Case SERVICE_RUNNING
                    v_AllKinds = "実行"
                Case SERVICE_CONTINUE_PENDING
                    v_AllKinds = "再開中"
                Case SERVICE_PAUSE_PENDING
                    v_AllKinds = "一時停止中"
                Case SERVICE_PAUSED
                    v_AllKinds = "一時停止"
                Case Else
                    v_AllKinds = "不明"
            End Select
            v_AllKinds = "サービスの状態       :" & v_AllKinds & vbCrLf
        End If

        ' UsedSize is divided by 1024 and CInt rounds half to even, so 1536 gives 2, and 2560
        ' (2.5) also gives 2.
        v_AllKinds = v_AllKinds & "累計データ数         :" & CStr(JvrmnglibCtl1.TotalDataNum) & vbCrLf _
                    & "現在のデータ数       :" & CStr(JvrmnglibCtl1.UsedDataNum) & vbCrLf _
                    & "使用ﾒﾓﾘｻｲｽﾞ(Kbyte)   :" & CStr(CInt(JvrmnglibCtl1.UsedSize / 1024)) & vbCrLf _
                    & "書き込みエラー数     :" & CStr(JvrmnglibCtl1.WriteErrorNum) & vbCrLf _
                    & "読み込みエラー数     :" & CStr(JvrmnglibCtl1.ReadErrorNum)

        txtStatus.Text = v_AllKinds
        Exit Sub

Err_m_subShowStatus:
        MsgBox(ErrorToString(Err.Number))
        Exit Sub
    End Sub

    ''' <summary>
    ''' Uses the global timeout, so a value saved through OK applies from the next tick.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer2.Tick
        '' タイムアウトしたデータの削除
        JvrmnglibCtl1.DeleteTimeoutData(g_lDefTimeout)
    End Sub

    Private Sub txtDefTimeout_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDefTimeout.DoubleClick
        ' All three boxes share their double-click behaviour through this common helper.
        Call g_subComTextDoubleClick(txtDefTimeout)
    End Sub

    Private Sub txtDefTimeout_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDefTimeout.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' The text less its selection, which the key replaces, is passed as a copy, so the helper
        ' cannot change the box.
        ' The limits 5, 5 and 4 fit the longest allowed values: 86400, 10000 and 1000.
        Call g_subComTextKeyPressNum(txtDefTimeout.Text.Remove(txtDefTimeout.SelectionStart, txtDefTimeout.SelectionLength), 5, KeyAscii)

        ' The helper may change KeyAscii; writing it back passes any replacement on, and 0 marks
        ' the key as handled so it is dropped.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMaxRdfNum_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxRdfNum.DoubleClick
        Call g_subComTextDoubleClick(txtMaxRdfNum)
    End Sub

    Private Sub txtMaxRdfNum_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxRdfNum.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Call g_subComTextKeyPressNum(txtMaxRdfNum.Text.Remove(txtMaxRdfNum.SelectionStart, txtMaxRdfNum.SelectionLength), 5, KeyAscii)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMemSize_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMemSize.DoubleClick
        Call g_subComTextDoubleClick(txtMemSize)
    End Sub

    Private Sub txtMemSize_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMemSize.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Call g_subComTextKeyPressNum(txtMemSize.Text.Remove(txtMemSize.SelectionStart, txtMemSize.SelectionLength), 4, KeyAscii)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Removes the service, waits for its status to leave the known range, reinstalls it, waits for
    ''' the status to return, pauses five seconds and then starts it. Each wait polls up to 30 times
    ''' at one-second intervals, so it can last about 30 seconds. DoEvents keeps the window
    ''' responsive in the meantime.
    ''' </summary>
    Private Sub m_subRestart()
        Dim i As Integer
        Dim iStatus, iRet As Integer
        Dim strCmd As String

        On Error GoTo Err_m_subRestart

        ''マウスポインターを砂時計にする
        Cursor.Current = Cursors.AppStarting

        ''重大警告
        strCmd = g_InstallDir & "\" & "jvrsvc.exe" & " " & "-remove"
        Call Shell(strCmd, AppWinStyle.MinimizedFocus)

        ''サービスの停止状態を待つ
        For i = 1 To 30
            iStatus = g_intfunGetServiceStatus()
            ' A status outside SERVICE_STOPPED..SERVICE_PAUSED ends the wait; after 30 tries the
            ' code goes on regardless of the status.
            If iStatus < SERVICE_STOPPED Or iStatus > SERVICE_PAUSED Then
                Exit For
            Else
                Call g_subWaitMilSec(1000)
                System.Windows.Forms.Application.DoEvents()
            End If
        Next

        ''重大警告
        If chkService.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' The checkbox chooses only the switch passed to jvrsvc.exe: -install when checked,
            ' -installds otherwise.
            strCmd = g_InstallDir & "\" & "jvrsvc.exe" & " " & "-install"
        Else
            strCmd = g_InstallDir & "\" & "jvrsvc.exe" & " " & "-installds"    '手動起動
        End If
        Call Shell(strCmd, AppWinStyle.MinimizedFocus)

        For i = 1 To 30
            iStatus = g_intfunGetServiceStatus()
            ' This is the opposite test to the first loop: waiting ends once the status is any
            ' known state again.
            If iStatus >= SERVICE_STOPPED And iStatus <= SERVICE_PAUSED Then
                Exit For
            Else
                Call g_subWaitMilSec(1000)
                System.Windows.Forms.Application.DoEvents()
            End If
        Next

        ''5秒の間、一旦待つ
        Call g_subWaitMilSec(5000)

        On Error GoTo Err_m_subRestart
        ''サービスを起動する
        iRet = g_intfunStartService()
        ' On a non-zero result the cursor is restored before the message box appears.
        If iRet = 0 Then
            ''OK
        Else
            ''エラー
            Cursor.Current = Cursors.Default
            MsgBox("サービス開始エラー : 2～3分後に再度実行して下さい。")
        End If

        ''マウスポインターをもとに戻す。
        Cursor.Current = Cursors.Default

        ''スケジューラパスを入れて帰る..
        System.Windows.Forms.Application.DoEvents()

        Me.Show()

        Exit Sub

Err_m_subRestart:
        ' The cursor is reset first, because an error can arrive while it is still set to
        ' AppStarting.
        Cursor.Current = Cursors.Default
        MsgBox(ErrorToString(Err.Number))
        Exit Sub

    End Sub
End Class
