Imports Xunit

''' <summary>
''' The jobs of the main window, through rigAPI as Form1 uses it, on rigctld's Dummy rig.
''' </summary>
<Collection("rig")>
Public Class RigJobTests

    <Fact>
    Public Sub Connect_ShowsBackendAndLists_DisconnectCloses()
        ' NewRig does not Reset the rig, because this test checks only the events raised on open
        ' and close.
        Dim rig As rigapi.rigAPI = RigServer.NewRig()
        Dim backend As String = ""
        Dim vfos As List(Of String) = Nothing
        Dim modes As List(Of String) = Nothing
        Dim states As New List(Of Boolean)
        ' Handlers are attached before open because open raises these events. The backend string
        ' joins manufacturer, model and status with spaces.
        AddHandler rig.OnBackend, Sub(mfr, model, version, status) backend = mfr + " " + model + " " + status
        AddHandler rig.OnVFOList, Sub(v) vfos = New List(Of String)(v)
        AddHandler rig.OnModeList, Sub(m) modes = New List(Of String)(m)
        ' RigConnected is expected to fire True on open and then False on close, in that order.
        AddHandler rig.RigConnected, Sub(s) states.Add(s)

        Assert.Equal(rigapi.rigAPI.RigError.OK, rig.open())
        Assert.True(rig.Connected)
        rig.close()

        Assert.False(rig.Connected)
        Assert.Equal("Hamlib NET rigctl Stable", backend)
        ' Only the first two VFOs are compared, since the rig may report more.
        Assert.Equal({"VFOA", "VFOB"}, vfos.Take(2))
        Assert.Contains("USB", modes)
        Assert.Equal({True, False}, states)
    End Sub

    <Fact>
    Public Sub Poll_ReportsTheRigsState()
        ' OpenRig resets the rig first, so each test starts from A 145 MHz FM and B 146 MHz FM.
        Dim rig As rigapi.rigAPI = RigServer.OpenRig()
        Try
            ' rigctl runs in VFO mode, so each command names its VFO first. The commands set both
            ' frequencies, set both modes with the default passband (0), turn split on with Sub
            ' transmitting, and key the rig.
            RigServer.Rigctl("F Main 7074000 F Sub 14074000 M Main USB 0 M Sub CW 0 S Main 1 Sub T Main 1")
            ' Keying is the last command sent, so the update that shows TX on is the one whose
            ' other fields are checked.
            Dim s = RigServer.WaitUpdate(rig, Function(u) u.TXState)
            Assert.Equal(7074000L, s.FreqA)
            Assert.Equal(14074000L, s.FreqB)
            Assert.Equal("USB", s.ModeA)
            Assert.Equal("CW", s.ModeB)
            Assert.True(s.SpliState)
            ' A wide passband, as WFM has on a real rig, is read whole.
            RigServer.Rigctl("T Main 0 M Main WFM 230000")
            ' WaitUpdate asserts by itself, so its result is not needed here.
            RigServer.WaitUpdate(rig, Function(u) u.ModeA = "WFM")
        Finally
            rig.close()
        End Try
    End Sub

    <Fact>
    Public Sub SetFreq_TunesAAndB()
        Dim rig As rigapi.rigAPI = RigServer.OpenRig()
        Try
            ' The second argument picks the VFO, 0 for A and 1 for B.
            rig.SetFreq(7074500L, 0)
            rig.SetFreq(14074000L, 1)
            RigServer.WaitUpdate(rig, Function(u) u.FreqA = 7074500 AndAlso u.FreqB = 14074000)
        Finally
            rig.close()
        End Try
    End Sub

    <Fact>
    Public Sub SetMode_SetsAAndB()
        Dim rig As rigapi.rigAPI = RigServer.OpenRig()
        Try
            rig.SetMode("USB", 0)
            rig.SetMode("CW", 1)
            RigServer.WaitUpdate(rig, Function(u) u.ModeA = "USB" AndAlso u.ModeB = "CW")
        Finally
            rig.close()
        End Try
    End Sub

    <Fact>
    Public Sub SwapAndCopy_MoveFrequencyAndMode()
        Dim rig As rigapi.rigAPI = RigServer.OpenRig()
        Try
            rig.SetMode("USB", 0)
            ' Waiting for A's USB first makes the swap's expected state known: before it, A is 145
            ' MHz USB and B is 146 MHz FM. The next line waits for those to be exchanged.
            RigServer.WaitUpdate(rig, Function(u) u.ModeA = "USB")

            rig.VFOSWAP()
            RigServer.WaitUpdate(rig, Function(u) u.FreqA = 146000000 AndAlso u.ModeA = "FM" AndAlso u.FreqB = 145000000 AndAlso u.ModeB = "USB")

            ' The copy from A to B leaves B at 146 MHz FM, matching A after the swap.
            rig.VFOAA2VFOB()
            RigServer.WaitUpdate(rig, Function(u) u.FreqB = 146000000 AndAlso u.ModeB = "FM")

            rig.SetFreq(7074000, 1)
            rig.SetMode("CW", 1)
            RigServer.WaitUpdate(rig, Function(u) u.FreqB = 7074000 AndAlso u.ModeB = "CW")
            rig.VFOB2VFOA()
            RigServer.WaitUpdate(rig, Function(u) u.FreqA = 7074000 AndAlso u.ModeA = "CW")
        Finally
            rig.close()
        End Try
    End Sub

    <Fact>
    Public Sub Ptt_TogglesTransmit()
        Dim rig As rigapi.rigAPI = RigServer.OpenRig()
        Try
            ' Setting Rig_TX to 1 keys the rig and 0 unkeys it. Each change is confirmed by a
            ' later poll.
            rig.Rig_TX = 1
            RigServer.WaitUpdate(rig, Function(u) u.TXState)
            rig.Rig_TX = 0
            RigServer.WaitUpdate(rig, Function(u) Not u.TXState)
        Finally
            rig.close()
        End Try
    End Sub

    ''' <summary>
    ''' The poll and the window's setters share one Hamlib handle; PTT clicked while polling must
    ''' not mix their replies.
    ''' </summary>
    <Fact>
    Public Sub Ptt_WhilePolling_UpdatesStayTrue()
        ' PTT does not touch frequency or mode, so every update must still show UpdatesWhile's
        ' setup. A PTT reply read as a poll answer would break that equality.
        Dim updates = RigServer.UpdatesWhile(Sub(rig) rig.Rig_TX = If(rig.Rig_TX = 0, 1S, 0S))
        ' This guards against a poll that never ran, which would let the Assert.All below pass on
        ' an empty list.
        Assert.NotEmpty(updates)
        Assert.All(updates, Sub(u) Assert.Equal({"145000000 USB", "146000000 FM"}, {u.FreqA & " " & u.ModeA, u.FreqB & " " & u.ModeB}))
    End Sub

    ''' <summary>
    ''' A swap is four commands: no poll may see it half done.
    ''' </summary>
    <Fact>
    Public Sub Swap_WhilePolling_ShowsOnlyWholeSwaps()
        Dim updates = RigServer.UpdatesWhile(Sub(rig) rig.VFOSWAP())
        Assert.NotEmpty(updates)
        ' Only these two states are valid: the setup before a swap and its exact exchange after
        ' one.
        Dim states As String() = {"145000000 USB 146000000 FM", "146000000 FM 145000000 USB"}
        Assert.All(updates, Sub(u) Assert.Contains(u.FreqA & " " & u.ModeA & " " & u.FreqB & " " & u.ModeB, states))
    End Sub

    ''' <summary>
    ''' A poll that runs while the setter waits for the rig must not replace the value it sends.
    ''' </summary>
    <Fact>
    Public Sub SetFreq_WhilePolling_SendsTheNewValue()
        Dim freq As Double = 7074000
        RigServer.UpdatesWhile(Sub(rig)
                                   ' Alternating between two frequencies makes every call a real
                                   ' change, so a stale value from a poll is detectable.
                                   freq = If(freq = 7074000, 14074000, 7074000)
                                   rig.SetFreq(freq, 0)
                                   ' Right after SetFreq returns, the cached main frequency must
                                   ' already be the sent value, even if a poll finished while the
                                   ' setter waited.
                                   Assert.Equal(freq, rig.Rig_Frequency_Main)
                               End Sub)
    End Sub

    <Fact>
    Public Sub Split_TogglesSplit()
        Dim rig As rigapi.rigAPI = RigServer.OpenRig()
        Try
            ' Split picks its command from the receive VFO of the last poll.
            RigServer.WaitUpdate(rig, Function(u) True)
            rig.Split = True
            RigServer.WaitUpdate(rig, Function(u) u.SpliState)
            rig.Split = False
            RigServer.WaitUpdate(rig, Function(u) Not u.SpliState)
        Finally
            rig.close()
        End Try
    End Sub

    <Fact>
    Public Sub RigCaps_HoldsTheCapabilityDump()
        Dim rig As rigapi.rigAPI = RigServer.OpenRig()
        ' The capability dump is read after close, so it has to stay available once the rig is
        ' closed.
        rig.close()
        Dim lines As String() = rig.GetRigCaps()
        ' Each line of the dump separates its label from its value with a tab.
        Assert.Contains("Model name:" + vbTab + "NET rigctl", lines)
        Assert.Contains(lines, Function(l) l.StartsWith("Mode list: AM CW USB"))
    End Sub

    ''' <summary>
    ''' Probing sets every mode on A, PSKR (bit 31) included, then restores A's mode; the rig has
    ''' to answer in step afterwards.
    ''' </summary>
    <Fact>
    Public Sub AutoModes_ProbeTheOpenRig()
        Dim modes As List(Of String) = Nothing
        Dim rig As rigapi.rigAPI = RigServer.NewRig(autoModes:=True)
        ' Reset runs after NewRig but before open, so the probe starts from the known state with
        ' A's mode set next.
        RigServer.Reset()
        ' A's mode is set to WFM with a wide passband, so restoring after the probe must bring
        ' back both the mode and the passband.
        RigServer.Rigctl("M Main WFM 230000")
        AddHandler rig.OnModeList, Sub(m) modes = New List(Of String)(m)
        Assert.Equal(rigapi.rigAPI.RigError.OK, rig.open())
        Try
            Assert.Contains("PKTUSB", modes)
            Assert.Contains("PSKR", modes)
            rig.SetMode("PKTUSB", 1)
            ' The mode is set on B after the probe. This check shows that A was restored to WFM
            ' and that the rig still answers commands and polls in step.
            RigServer.WaitUpdate(rig, Function(u) u.ModeA = "WFM" AndAlso u.ModeB = "PKTUSB")
        Finally
            rig.close()
        End Try
    End Sub
End Class
