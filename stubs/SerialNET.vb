' Stand-in for the SerialNET serial-port component (no registry serves it), with the members Form1
' uses. Mono's SerialPort cannot open a pseudo-terminal and this machine has no serial hardware, so
' port n is the device file COM<n> in the folder that the SERIALNET_PORTS variable names, read in
' the background. A pty has no lines: DTR, RTS, Break and BaudRate are only kept.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace SerialNET

    Public Class Port
        Implements IDisposable

        Public Event OnRead(ByVal Data As String)
        Public Event OnForceClose(ByVal ErrorCode As Integer)

        Public Property ComPort As Integer
        Public Property BaudRate As Integer
        Public Property Timeout As Integer
        Public Property EndTrigger As String
        Public Property DTR As Boolean
        Public Property RTS As Boolean
        Public Property Break As Boolean
        Public Property Parent As Control

        ' The stream being read; the reader thread closes it once it is no longer this one.
        Private m_Stream As FileStream

        <StructLayout(LayoutKind.Sequential)>
        Private Structure PollFd
            Public fd As Integer
            Public events As Short
            Public revents As Short
        End Structure

        ' A blocked read is not ended by Close, so the reader waits for data with poll and a bound.
        <DllImport("libc")>
        Private Shared Function poll(ByRef fds As PollFd, ByVal nfds As ULong, ByVal timeout As Integer) As Integer
        End Function

        Private Shared ReadOnly Property Folder As String
            Get
                Return Environment.GetEnvironmentVariable("SERIALNET_PORTS")
            End Get
        End Property

        ''' <summary>
        ''' The numbers of the ports that exist: n for each COM&lt;n&gt; in the folder.
        ''' </summary>
        Public Shared Function List() As Byte()
            Dim numbers As New List(Of Byte)
            Dim n As Byte
            If Folder <> "" AndAlso Directory.Exists(Folder) Then
                For Each entry As String In Directory.GetFileSystemEntries(Folder, "COM*")
                    If Byte.TryParse(Path.GetFileName(entry).Substring(3), n) Then numbers.Add(n)
                Next
            End If
            numbers.Sort()
            Return numbers.ToArray()
        End Function

        Public Shared Function ByteArrayToString(ByVal Bytes() As Byte) As String
            Dim chars(Bytes.Length - 1) As Char
            For i As Integer = 0 To Bytes.Length - 1
                chars(i) = ChrW(Bytes(i))
            Next
            Return New String(chars)
        End Function

        Public Property Enabled() As Boolean
            Get
                Return m_Stream IsNot Nothing
            End Get
            Set(ByVal Value As Boolean)
                If Value = Enabled Then Return
                If Value Then
                    m_Stream = New FileStream(Path.Combine(Folder, "COM" & ComPort), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
                    Dim reader As New Thread(AddressOf Read)
                    reader.IsBackground = True
                    reader.Start(m_Stream)
                Else
                    m_Stream = Nothing
                End If
            End Set
        End Property

        Private Sub Read(ByVal state As Object)
            Dim stream As FileStream = CType(state, FileStream)
            Dim wait As New PollFd With {.fd = stream.SafeFileHandle.DangerousGetHandle().ToInt32(), .events = 1}
            Dim buffer(4095) As Byte
            Dim received As String = ""
            Dim count As Integer
            Try
                Do While stream Is m_Stream
                    If poll(wait, 1, 100) > 0 AndAlso stream Is m_Stream Then
                        count = stream.Read(buffer, 0, buffer.Length)
                        If count = 0 Then Throw New EndOfStreamException()
                        received &= ByteArrayToString(buffer.Take(count).ToArray())
                        Do While EndTrigger <> "" AndAlso received.Contains(EndTrigger)
                            Dim line As String = received.Substring(0, received.IndexOf(EndTrigger, StringComparison.Ordinal) + EndTrigger.Length)
                            received = received.Substring(line.Length)
                            OnParent(Sub() RaiseEvent OnRead(line))
                        Loop
                    End If
                Loop
            Catch ex As IOException
                ' The device end went away while the port was enabled.
                If stream Is m_Stream Then
                    m_Stream = Nothing
                    OnParent(Sub() RaiseEvent OnForceClose(ex.HResult))
                End If
            Finally
                stream.Close()
            End Try
        End Sub

        ' Form1 updates its controls in the handlers, so they run on Parent's thread.
        Private Sub OnParent(ByVal raise As Action)
            If Parent Is Nothing Then
                raise()
            ElseIf Not Parent.IsDisposed Then
                Parent.BeginInvoke(raise)
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Enabled = False
        End Sub

    End Class

End Namespace
