Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Microsoft.Win32

' The tests share the registry, and the forms share one message loop.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestSupport

    Private lyricsPort As Integer

    ' Removes the keys that the programs and the player stand-in create.
    Public Sub RemoveRegistryKeys()
        Registry.LocalMachine.DeleteSubKeyTree("Software\SmartLyrics", False)
        Registry.LocalMachine.DeleteSubKeyTree("Software\HTC\AudioManager_Eng", False)
        Registry.LocalMachine.DeleteSubKeyTree("Software\HTC\Audiomanager", False)
        Registry.CurrentUser.DeleteSubKeyTree("System\State\MediaPlayer", False)
    End Sub

    Public Function SavedValue(ByVal name As String) As String
        Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\SmartLyrics")
            Return CStr(key.GetValue(name))
        End Using
    End Function

    Public Sub SetSaved(ByVal name As String, ByVal value As String)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\SmartLyrics")
            key.SetValue(name, value)
        End Using
    End Sub

    ' Runs the forms' messages, timer ticks included, until the condition holds or the time is up.
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until condition() OrElse DateTime.Now > deadline
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ' Clicks, closes the message box that the click opens, and tells whether one was shown.
    Public Function ShowsMessageBox(ByVal click As Action) As Boolean
        Dim shown As Boolean = False
        Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms
                                        If open.Modal Then
                                            shown = True
                                            open.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        click()
        closer.Dispose()
        Return shown
    End Function

    ' Starts the lyrics stand-in once and sends the programs' requests through it, as http_proxy does.
    Public Sub UseLyricsServer()
        If lyricsPort = 0 Then
            Dim probe As New TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            lyricsPort = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            Dim server As New Thread(Sub() LyricsServer.LyricsServer.Main({lyricsPort.ToString()})) With {.IsBackground = True}
            server.Start()
            Assert.True(WaitFor(Function() Listening(lyricsPort)))
        End If
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & lyricsPort)
    End Sub

    Private Function Listening(ByVal port As Integer) As Boolean
        Try
            Using client As New TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    ' Runs the player stand-in as a user does, in a process of its own.
    Public Sub PlayerReports(ByVal player As String, ByVal artist As String, ByVal title As String)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NowPlaying.exe")
        Dim start As New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}"" ""{3}""", exe, player, artist, title))
        start.UseShellExecute = False
        Process.Start(start).WaitForExit()
    End Sub
End Module

' Each test of a program starts and ends without the registry keys, and opens the program's form.
Public MustInherit Class ProgramTests(Of TForm As {Form, New})
    Implements IDisposable

    Public Sub New()
        RemoveRegistryKeys()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveRegistryKeys()
    End Sub

    Protected Shared Function Started() As TForm
        Dim form As New TForm()
        form.Show()
        Return form
    End Function
End Class
