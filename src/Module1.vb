''' <summary>
''' Holds the service's shared settings and the calls into jvrsvclib.dll that read, store and change
''' them. GetInstallDir reads the install path from the VB program-settings registry area.
''' GetSvcParam loads three numeric parameters through the DLL into module globals and uses defaults
''' when a value is unusable. SaveSvcParam writes those same globals back, so it persists whatever
''' GetSvcParam loaded or other code changed. Two helpers support text boxes: one selects the whole
''' text, the other filters key presses so only digits and backspace get through.
''' </summary>
Module Module1
    '指定名称的键值
    Declare Function g_intfunGetServiceStatus Lib "jvrsvclib.dll" () As Integer
    Declare Function g_intfunSaveSetting Lib "jvrsvclib.dll" (ByVal keyName As String, ByVal keyValue As String) As Integer
    Declare Function g_intfunGetSetting Lib "jvrsvclib.dll" (ByVal keyName As String) As Integer
    Declare Function g_intfunSetServiceStatus Lib "jvrsvclib.dll" (ByVal dwStatus As Integer) As Integer
    Declare Function g_subWaitMilSec Lib "jvrsvclib.dll" (ByVal dwMilSec As Integer) As Integer
    Declare Function g_intfunStartService Lib "jvrsvclib.dll" () As Integer

#Const JVRPRT = 0

    Public g_InstallDir As String
    ''' <summary>
    ''' Set by GetSvcParam and saved by SaveSvcParam, so GetSvcParam should run before these are
    ''' read.
    ''' </summary>
    Public g_lMemSize As Integer
    Public g_lMaxRdfNum As Integer
    Public g_lDefTimeout As Integer

    ''' <summary>
    ''' These follow the numbering of the Windows service current-state codes, from stopped (1) to
    ''' paused (7).
    ''' </summary>
    Public Const SERVICE_STOPPED = 1
    Public Const SERVICE_START_PENDING = 2
    Public Const SERVICE_STOP_PENDING = 3
    Public Const SERVICE_RUNNING = 4
    Public Const SERVICE_CONTINUE_PENDING = 5
    Public Const SERVICE_PAUSE_PENDING = 6
    Public Const SERVICE_PAUSED = 7

    Public Const SERVICE_CONTROL_STOP = &H1             'Notifies a service that it should stop.
    Public Const SERVICE_CONTROL_PAUSE = &H2            'Notifies a service that it should pause.
    Public Const SERVICE_CONTROL_CONTINUE = &H3         'Notifies a paused service that it should resume.
    '
    '=======================================================================
    '功能：从注册表取得服务安装路径
    '入力：无
    '返回：服务安装路径
    '=======================================================================
    '
    Public Function GetInstallDir() As String
        Dim lpBuffer As Object
        On Error Resume Next
        ' GetSetting returns the "ERROR" default when the value is absent, so a missing value and
        ' a read error both end in an empty string.
        lpBuffer = GetSetting("JiveReport101", "InstallDir", "SVCMNGINSDIR", "ERROR")
        If Err.Number = 0 And lpBuffer <> "ERROR" Then
            ' A single trailing backslash is removed, e.g. "D:\Svc\" becomes "D:\Svc".
            If Right(lpBuffer, 1) = "\" Then
                GetInstallDir = Left(lpBuffer, Len(lpBuffer) - 1)
            Else
                GetInstallDir = lpBuffer
            End If
        Else
            GetInstallDir = ""
        End If
    End Function
    '
    '=======================================================================
    '功能：从注册表取得服务参数
    '入力：
    '      1．lpMemSize   		:每次读取的记录数
    '      2．lpMaxRdfNum    :每次处理的帐票数
    '      2．lpDefTimeout    :定时器时间
    '返回：无
    '=======================================================================
    '
    Public Sub GetSvcParam()
        Dim lpBuffer As Object
        Dim keyName As String
        On Error Resume Next

        '取得服务参数
        keyName = "MemSize"
        lpBuffer = g_intfunGetSetting(keyName)
        ' A zero or negative result falls back to a default: 5 here, and 1000 for MaxRdfNum below.
        If lpBuffer > 0 Then
            g_lMemSize = lpBuffer
        Else
            g_lMemSize = 5
        End If

        keyName = "MaxRdfNum"
        lpBuffer = g_intfunGetSetting(keyName)
        If lpBuffer > 0 Then
            g_lMaxRdfNum = lpBuffer
        Else
            g_lMaxRdfNum = 1000
        End If

        keyName = "DefTimeout"
        lpBuffer = g_intfunGetSetting(keyName)
        ' Unlike the other two parameters, zero is kept here; only a negative result falls back to
        ' 180.
        If lpBuffer >= 0 Then
            g_lDefTimeout = lpBuffer
        Else
            g_lDefTimeout = 180
        End If

    End Sub

    '
    '=======================================================================
    '功能：把服务参数保存到注册表
    '入力：
    '      1．lpMemSize     		:每次读取的记录数
    '      2．lpMaxRdfNum    :每次处理的帐票数
    '      2．lpDefTimeout    :定时器时间
    '返回：无
    '=======================================================================
    '
    Public Sub SaveSvcParam()
        Dim lReturn As Integer
        Dim keyName As String
        Dim keyValue As String
        ' Resume Next means a failing write does not stop the remaining keys from being saved.
        On Error Resume Next

        '保存服务参数
        keyName = "MemSize"
        ' Values are passed to the DLL as decimal text, e.g. 180 becomes "180".
        keyValue = CStr(g_lMemSize)
        lReturn = g_intfunSaveSetting(keyName, keyValue)

        keyName = "MaxRdfNum"
        keyValue = CStr(g_lMaxRdfNum)
        lReturn = g_intfunSaveSetting(keyName, keyValue)

        keyName = "DefTimeout"
        keyValue = CStr(g_lDefTimeout)
        lReturn = g_intfunSaveSetting(keyName, keyValue)

    End Sub

    Public Sub g_subComTextDoubleClick(ByRef oText As TextBox)
        On Error GoTo Subend
        ' Starting at 0 with the full text length highlights everything; empty text gives a
        ' zero-length selection.
        oText.SelectionStart = 0
        oText.SelectionLength = Len(oText.Text)
Subend:
        On Error GoTo 0
    End Sub

    Public Sub g_subComTextKeyPressNum(ByRef sText As String, ByRef lMaxLen As Integer, ByRef KeyAscii As Short)
        On Error GoTo Subend
        ' KeyAscii is passed ByRef, and setting it to 0 is how a rejected key is reported back to
        ' the caller's key handler.
        If KeyAscii < 0 Then        '汉字键
            KeyAscii = 0
            Exit Sub
        ElseIf KeyAscii = 8 Then
            '退格键
        ElseIf Chr(KeyAscii) >= "0" And Chr(KeyAscii) <= "9" Then
            ' A digit is rejected once the text already holds lMaxLen characters.
            If Len(sText) >= lMaxLen Then KeyAscii = 0
        Else
            ' Any other character, such as a letter or '.', is dropped. Backspace is never
            ' blocked, even when the text is at lMaxLen.
            KeyAscii = 0
            Exit Sub
        End If
Subend:
        On Error GoTo 0
    End Sub
End Module
