Imports System.Net.Sockets
Imports System.Threading
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Hamlib's Dummy rig served by rigctld on 127.0.0.1:4532, the radio of every test in the
''' "rig" collection. Its state carries over from test to test.
''' </summary>
Public Class RigServer
    Implements IDisposable

    Private ReadOnly server As Process

    Public Sub New()
        server = Process.Start(New ProcessStartInfo("rigctld", "-m 1 -P RIG -o -T 127.0.0.1 -t 4532") With {.UseShellExecute = False})
        For tries As Integer = 1 To 50
            Try
                Using c As New TcpClient("127.0.0.1", 4532)
                    Exit For
                End Using
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
    End Sub

    ''' <summary>
    ''' Sends commands to the rig with Debian's rigctl, beside the program, as another client would.
    ''' </summary>
    Public Shared Sub Rigctl(commands As String)
        Using p As Process = Process.Start(New ProcessStartInfo("rigctl", "-m 2 --vfo " + commands) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            p.StandardError.ReadToEndAsync()
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' A rigAPI set up as the README tells a user to (Hamlib NET rigctl on 127.0.0.1:4532),
    ''' under the tests' own application name.
    ''' </summary>
    Public Shared Function NewRig(Optional autoModes As Boolean = False) As rigapi.rigAPI
        Dim rig As New rigapi.rigAPI("HamLibNETTests")
        rig.Rig_Model = 2
        rig.Rig_Port = "Network"
        rig.Rig_NetAddress = "127.0.0.1"
        rig.Rig_NetPort = "4532"
        rig.Rig_AutoModes = autoModes
        Return rig
    End Function

    ''' <summary>
    ''' Puts the rig back to A 145 MHz FM, B 146 MHz FM, receive, no split.
    ''' </summary>
    Public Shared Sub Reset()
        Rigctl("T Main 0 S Main 0 Main F Main 145000000 F Sub 146000000 M Main FM 0 M Sub FM 0")
    End Sub

    ''' <summary>
    ''' Resets the rig and opens a rigAPI on it.
    ''' </summary>
    Public Shared Function OpenRig(Optional autoModes As Boolean = False) As rigapi.rigAPI
        Reset()
        Dim rig As rigapi.rigAPI = NewRig(autoModes)
        Assert.Equal(rigapi.rigAPI.RigError.OK, rig.open())
        Return rig
    End Function

    ''' <summary>
    ''' Opens the rig with A at 145 MHz USB and B at 146 MHz FM, runs the action again and again
    ''' for 3.5 seconds while it polls, closes it and returns the updates of that time. A message
    ''' box is closed and fails the test.
    ''' </summary>
    Public Shared Function UpdatesWhile(action As Action(Of rigapi.rigAPI)) As List(Of rigapi.rigAPI.struRadioResults)
        Dim rig As rigapi.rigAPI = OpenRig()
        Dim updates As New Concurrent.ConcurrentQueue(Of rigapi.rigAPI.struRadioResults)
        Dim boxes As Integer = 0
        Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.Visible).ToList()
                                        boxes += 1
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            rig.SetMode("USB", 0)
            WaitUpdate(rig, Function(u) u.ModeA = "USB")
            AddHandler rig.OnUpdate, Sub(u) updates.Enqueue(u)
            Dim watch As Stopwatch = Stopwatch.StartNew()
            While watch.ElapsedMilliseconds < 3500
                action(rig)
            End While
        Finally
            closer.Dispose()
            rig.close()
        End Try
        Assert.Equal(0, boxes)
        Return updates.ToList()
    End Function

    ''' <summary>
    ''' Waits up to five seconds for a poll whose results pass the check, and returns them.
    ''' </summary>
    Public Shared Function WaitUpdate(rig As rigapi.rigAPI, check As Func(Of rigapi.rigAPI.struRadioResults, Boolean)) As rigapi.rigAPI.struRadioResults
        Dim found As New ManualResetEventSlim(False)
        Dim last As New rigapi.rigAPI.struRadioResults
        Dim handler As rigapi.rigAPI.OnUpdateEventHandler = Sub(s)
                                                          last = s
                                                          If check(s) Then found.Set()
                                                      End Sub
        AddHandler rig.OnUpdate, handler
        Dim ok As Boolean = found.Wait(5000)
        RemoveHandler rig.OnUpdate, handler
        Assert.True(ok, String.Format("no such update; last: A {0} {1}, B {2} {3}, TX {4}, split {5}", last.FreqA, last.ModeA, last.FreqB, last.ModeB, last.TXState, last.SpliState))
        Return last
    End Function
End Class

<CollectionDefinition("rig")>
Public Class RigCollection
    Implements ICollectionFixture(Of RigServer)
End Class
