' Stand-in for the RDF service's manager control (COM library JVRMNGLIBLib, not to be had here).
' The shared data area is the folder $HOME/.jvrsvc/rdf, one file per RDF data entry, whose age is
' the file's modification time.

Namespace JVRMNGLIBLib
    Public Interface JvrmnglibCtl
        Function openStatus() As Integer
        ReadOnly Property osMajorVersion As Integer
        ReadOnly Property TotalDataNum As Integer
        ReadOnly Property UsedDataNum As Integer
        ReadOnly Property UsedSize As Long
        ReadOnly Property WriteErrorNum As Integer
        ReadOnly Property ReadErrorNum As Integer
        Sub DeleteTimeoutData(ByVal sec As Integer)
    End Interface

    Public Class JvrmnglibCtlClass
        Implements JvrmnglibCtl

        Private ReadOnly m_area As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".jvrsvc", "rdf")
        Private ReadOnly m_seen As New HashSet(Of String)
        Private ReadOnly m_writeErrors As New HashSet(Of String)
        Private ReadOnly m_readErrors As New HashSet(Of String)

        ' Opens (creates) the data area: 0 when done, -6 when it cannot be had.
        Public Function openStatus() As Integer Implements JvrmnglibCtl.openStatus
            m_seen.Clear()
            Try
                Directory.CreateDirectory(m_area)
                Return 0
            Catch ex As IOException
                Return -6
            End Try
        End Function

        ' The entries now in the area; each one is counted once in TotalDataNum.
        Private Function Entries() As String()
            If Not Directory.Exists(m_area) Then Return New String() {}
            Dim names = Directory.GetFileSystemEntries(m_area)
            m_seen.UnionWith(names)
            Return names
        End Function

        Public ReadOnly Property osMajorVersion As Integer Implements JvrmnglibCtl.osMajorVersion
            Get
                Dim v = Environment.GetEnvironmentVariable("JVRMNG_OSMAJOR")
                If String.IsNullOrEmpty(v) Then Return Environment.OSVersion.Version.Major
                Return CInt(v)
            End Get
        End Property

        Public ReadOnly Property TotalDataNum As Integer Implements JvrmnglibCtl.TotalDataNum
            Get
                Entries()
                Return m_seen.Count
            End Get
        End Property

        Public ReadOnly Property UsedDataNum As Integer Implements JvrmnglibCtl.UsedDataNum
            Get
                Return Entries().Length
            End Get
        End Property

        ' The bytes of the entries, each read whole; an entry that cannot be read counts as a read error.
        Public ReadOnly Property UsedSize As Long Implements JvrmnglibCtl.UsedSize
            Get
                Dim total As Long = 0
                For Each entry In Entries()
                    Try
                        total += File.ReadAllBytes(entry).Length
                    Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                        m_readErrors.Add(entry)
                    End Try
                Next
                Return total
            End Get
        End Property

        Public ReadOnly Property WriteErrorNum As Integer Implements JvrmnglibCtl.WriteErrorNum
            Get
                Return m_writeErrors.Count
            End Get
        End Property

        Public ReadOnly Property ReadErrorNum As Integer Implements JvrmnglibCtl.ReadErrorNum
            Get
                Return m_readErrors.Count
            End Get
        End Property

        ' Deletes each entry older than sec seconds; one that cannot be deleted counts as a write error.
        Public Sub DeleteTimeoutData(ByVal sec As Integer) Implements JvrmnglibCtl.DeleteTimeoutData
            Dim limit = DateTime.Now.AddSeconds(-sec)
            For Each entry In Entries()
                If File.GetLastWriteTime(entry) < limit Then
                    Try
                        File.Delete(entry)
                    Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                        m_writeErrors.Add(entry)
                    End Try
                End If
            Next
        End Sub
    End Class
End Namespace
