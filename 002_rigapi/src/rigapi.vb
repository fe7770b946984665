' Drives one radio through the Hamlib native API and keeps its connection settings in the registry
' through VB GetSetting/SaveSetting, under the section "HamLib_" plus the application name. The
' constructor loads the list of rig models that rigctl.exe prints. open runs rigctl for the
' model's capabilities, then calls rig_init, rig_set_conf for each setting and rig_open, and
' starts a one-second poll. Each poll reads frequency, mode, VFO, split and PTT under RigLock into
' cached fields and raises OnUpdate. The frequency and mode setters write their cache and send the
' change to the rig under the same lock, and close stops the poll before releasing the handle.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Timers
Imports System.Windows.Forms

Public Class rigAPI

	''' <summary>
	''' Runs poll once a second. The handler is attached in New, started by Start after a successful
	''' open and stopped in close. It raises on a pool thread, so a poll slower than a second makes
	''' the next one wait on RigLock.
	''' </summary>
	Dim polltimer As System.Timers.Timer = New System.Timers.Timer(1000)
	''' <summary>
	''' Ticks every 10 ms only while rig_open blocks in open, counting into OpenCtr to measure how
	''' long the open took.
	''' </summary>
	WithEvents OpenTimer As System.Timers.Timer = New System.Timers.Timer(10)
	' The poll's pool thread and the UI thread's setters, copies and close take turns on RIG_P
	' under this lock.
	Private RigLock As New Object


	''' <summary>
	''' Each getter in this group reads the registry again on every call, passing the current field
	''' as the default, and stores the result in the field. Each setter writes the field and saves
	''' it at once, so values persist across runs.
	''' </summary>
	Public Property Rig_NetAddress As String
		Get
			fNetAddress = GetSetting("HamLib_" & AppName, "RigSettings", "NetAddress", fNetAddress)
			Return fNetAddress
		End Get
		Set(value As String)
			fNetAddress = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "NetAddress", fNetAddress)
		End Set
	End Property
	Public Property Rig_NetPort As String
		Get
			fNetPort = GetSetting("HamLib_" & AppName, "RigSettings", "NetPort", fNetPort)
			Return fNetPort
		End Get
		Set(value As String)
			fNetPort = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "NetPort", fNetPort)
		End Set
	End Property


	Public Property Rig_AutoModes As Boolean
		Get
			' The Boolean is stored as the text "True" or "False" and converted back implicitly. A
			' stored value that isn't Boolean text throws on read.
			fAutoModes = GetSetting("HamLib_" & AppName, "RigSettings", "AutoModes", CStr(fAutoModes))
			Return fAutoModes
		End Get
		Set(value As Boolean)
			fAutoModes = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "AutoModes", CStr(fAutoModes))
		End Set
	End Property
	Public Property Rig_CIVAddress As String
		Get
			fCIVaddress = GetSetting("HamLib_" & AppName, "RigSettings", "CIVAddress", fCIVaddress)
			Return fCIVaddress
		End Get
		Set(value As String)
			fCIVaddress = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "CIVAddress", fCIVaddress)
		End Set
	End Property

	Public Property Rig_Delay As String
		Get
			' Unlike the network, CIV, port and model-name getters, the getters that test x
			' against "" keep the field's value when the registry holds an empty string.
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "Delay", fRigDelay)
			If x <> "" Then
				fRigDelay = x
			End If
			Return fRigDelay
		End Get
		Set(value As String)
			fRigDelay = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "Delay", fRigDelay)
		End Set
	End Property
	Public Property Rig_Pacing As String
		Get
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "Pacing", fRigPacing)
			If x <> "" Then
				fRigPacing = x
			End If
			Return fRigPacing
		End Get
		Set(value As String)
			fRigPacing = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "Pacing", fRigPacing)
		End Set
	End Property
	Public Property Rig_Retry As String
		Get

			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "Retry", fRigRetry)
			If x <> "" Then
				fRigRetry = x
			End If
			Return fRigRetry
		End Get
		Set(value As String)
			fRigRetry = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "Retry", fRigRetry)
		End Set
	End Property
	Public Property Rig_Timeout As String
		Get
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "TimeOut", fRigTimeOut)
			If x <> "" Then
				fRigTimeOut = x
			End If
			Return fRigTimeOut
		End Get
		Set(value As String)
			fRigTimeOut = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "TimeOut", fRigTimeOut)
		End Set
	End Property
	Public Property Rig_SerialSpeed As String
		Get
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "SerialSpeed", fRigSerialSpeed)
			If x <> "" Then
				fRigSerialSpeed = x
			End If
			Return fRigSerialSpeed
		End Get
		Set(value As String)
			fRigSerialSpeed = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "SerialSpeed", fRigSerialSpeed)
		End Set
	End Property
	Public Property Rig_Port As String
		Get
			fRigPort = GetSetting("HamLib_" & AppName, "RigSettings", "COMPort", fRigPort)
			Return fRigPort
		End Get
		Set(value As String)
			fRigPort = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "COMPort", fRigPort)
		End Set
	End Property
	Public Property Rig_DataBits As String
		Get
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "DataBits", fRigDataBits)
			If x <> "" Then
				fRigDataBits = x
			End If
			Return fRigDataBits
		End Get
		Set(value As String)
			fRigDataBits = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "DataBits", fRigDataBits)
		End Set
	End Property
	Public Property Rig_Stopbits As String
		Get
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "StopBits", fRigStopBits)
			If x <> "" Then
				fRigStopBits = x
			End If
			Return fRigStopBits
		End Get
		Set(value As String)
			fRigStopBits = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "StopBits", fRigStopBits)
		End Set
	End Property
	Public Property Rig_Parity As String
		Get
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "Parity", fRigSerialParity)
			If x <> "" Then
				fRigSerialParity = x
			End If
			Return fRigSerialParity
		End Get
		Set(value As String)
			fRigSerialParity = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "Parity", fRigSerialParity)
		End Set
	End Property
	Public Property Rig_Handshake As String
		Get
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "Handshake", fRigHandshake)
			If x <> "" Then
				fRigHandshake = x
			End If
			Return fRigHandshake
		End Get
		Set(value As String)
			fRigHandshake = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "Handshake", fRigHandshake)
		End Set
	End Property
	Public Property Rig_RTSState As String
		Get
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "RTSState", fRigRTSState)
			If x <> "" Then
				fRigRTSState = x
			End If
			Return fRigRTSState
		End Get
		Set(value As String)
			fRigRTSState = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "RTSState", fRigRTSState)
		End Set
	End Property
	Public Property Rig_DTRState As String
		Get
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "DTRState", fRigDTRState)
			If x <> "" Then
				fRigDTRState = x
			End If
			Return fRigDTRState
		End Get
		Set(value As String)
			fRigDTRState = value
			SaveSetting("HamLib_" & AppName, "RigSettings", "DTRState", fRigDTRState)
		End Set
	End Property

	Public Property Rig_Frequency_Main() As Double
		Get
			Return fRigFrequency_Main
		End Get
		Set(ByVal freq As Double)
			Dim res As Integer
			SyncLock RigLock
				fRigFrequency_Main = freq

				' The cached field is updated before the call, so after a failure it holds the
				' requested frequency until the next poll overwrites it. Both are under the lock, so a
				' poll can't overwrite the field between the two.
				res = rig_set_freq(RIG_P, RIG_VFO_MAIN, fRigFrequency_Main)
			End SyncLock
			' The dialog comes after this setter's own SyncLock block. The code is cast as
			' returned, sign included, and GetErrorMessage takes its absolute value.
			If (res <> 0) Then
				Dim errmsg As String = GetErrorMessage(CType(res, RigError))
				MessageBox.Show(errmsg)
			End If

		End Set
	End Property
	Public Property Rig_Frequency_Sub() As Double
		Get
			Return fRigFrequency_Sub
		End Get
		Set(ByVal freq As Double)
			Dim res As Integer
			SyncLock RigLock
				fRigFrequency_Sub = freq

				' Same pattern as the main setter, aimed at the sub VFO.
				res = rig_set_freq(RIG_P, RIG_VFO_SUB, fRigFrequency_Sub)
			End SyncLock
			If (res <> 0) Then
				Dim errmsg As String = GetErrorMessage(CType(res, RigError))
				MessageBox.Show(errmsg)
			End If

		End Set
	End Property

	Public Property Rig_Mode_Main() As RMode_t
		Get
			Return fRigMode_Main
		End Get
		Set(ByVal rmode As RMode_t)
			Dim res As Integer
			SyncLock RigLock
				fRigMode_Main = rmode


				res = rig_set_mode(RIG_P, RIG_VFO_MAIN, fRigMode_Main, RIG_PASSBAND_NORMAL)
			End SyncLock

			If (res <> 0) Then
				Dim errmsg As String = GetErrorMessage(CType(res, RigError))
				MessageBox.Show(errmsg)
			End If


		End Set
	End Property

	Public Property Rig_Mode_Sub() As RMode_t
		Get
			Return fRigMode_Sub
		End Get
		Set(ByVal rmode As RMode_t)
			Dim res As Integer
			SyncLock RigLock
				fRigMode_Sub = rmode


				res = rig_set_mode(RIG_P, RIG_VFO_SUB, fRigMode_Sub, RIG_PASSBAND_NORMAL)
			End SyncLock

			If (res <> 0) Then
				Dim errmsg As String = GetErrorMessage(CType(res, RigError))
				MessageBox.Show(errmsg)
			End If

		End Set
	End Property

	Public Property Rig_Model As Integer
		Get
			' The stored text is converted to Integer implicitly, so a non-numeric value in the
			' registry throws InvalidCastException here.
			fRigModel = GetSetting("HamLib_" & AppName, "RigSettings", "RigID", fRigModel.ToString)
			Return fRigModel
		End Get
		Set(ByVal rigid As Integer)
			fRigModel = rigid

			SaveSetting("HamLib_" & AppName, "RigSettings", "RigID", fRigModel.ToString)
		End Set
	End Property

	Public Property Rig_Name As String
		Get
			Dim x = GetSetting("HamLib_" & AppName, "RigSettings", "RigManuf", fRigName)
			If x <> "" Then
				fRigName = x
			End If
			Return fRigName
		End Get
		Set(ByVal name As String)
			fRigName = name
			SaveSetting("HamLib_" & AppName, "RigSettings", "RigManuf", fRigName)
		End Set
	End Property

	Public Property Rig_ModelName As String
		Get
			fRigModelName = GetSetting("HamLib_" & AppName, "RigSettings", "RigModelName", fRigModelName)
			Return fRigModelName
		End Get
		Set(ByVal modelname As String)
			fRigModelName = modelname
			SaveSetting("HamLib_" & AppName, "RigSettings", "RigModelName", fRigModelName)
		End Set
	End Property

	Public ReadOnly Property Rig_State As Boolean
		Get
			Return fstate
		End Get
	End Property

	Public ReadOnly Property Rig_ModeList As String
		Get
			Return fmodelist
		End Get
	End Property

	Public Property Rig_TX As Short
		Get
			Return ftx
		End Get
		Set(value As Short)
			' ftx keeps the last value set here. poll never updates it, so the rig's own PTT state
			' reaches callers only through OnUpdate's TXState.
			ftx = value
			SyncLock RigLock
				rig_set_ptt(RIG_P, RIG_VFO_MAIN, ftx) ' 1 = TX request, 0 = RX request
			End SyncLock
		End Set

	End Property

	Public Property Split As Boolean
		Get
			Return fsplit
		End Get
		Set(ByVal value As Boolean)
			fsplit = value
			' RXVFO holds whatever the last poll read. VFO A or MAIN counts as the main side, and
			' VFO B or SUB as the sub side. For any other value no command goes to the rig, yet
			' fsplit still changes.
			SyncLock RigLock
				If (RXVFO = RIG_VFO_A) Or (RXVFO = RIG_VFO_MAIN) Then
					If value Then
						rig_set_split_vfo(RIG_P, RIG_VFO_MAIN, split_t.RIG_SPLIT_ON, RIG_VFO_SUB)
					Else
						rig_set_split_vfo(RIG_P, RIG_VFO_MAIN, split_t.RIG_SPLIT_OFF, RIG_VFO_MAIN)
					End If
				ElseIf (RXVFO = RIG_VFO_B) Or (RXVFO = RIG_VFO_SUB) Then
					If value Then
						rig_set_split_vfo(RIG_P, RIG_VFO_SUB, split_t.RIG_SPLIT_ON, RIG_VFO_MAIN)
					Else
						rig_set_split_vfo(RIG_P, RIG_VFO_SUB, split_t.RIG_SPLIT_OFF, RIG_VFO_SUB)
					End If
				End If
			End SyncLock
		End Set
	End Property
	''' <summary>
	''' frxvfo and ftxvfo are filled only by poll, through rig_get_vfo and rig_get_split_vfo, and
	''' stay 0 until the first poll.
	''' </summary>
	Public ReadOnly Property RXVFO As UInteger
		Get
			Return frxvfo
		End Get
	End Property
	Public ReadOnly Property TXVFO As UInteger
		Get
			Return ftxvfo
		End Get
	End Property
	''' <summary>
	''' Finds the modes the rig accepts by trying to set every RMode_t value on the main VFO. It
	''' then rebuilds modes and modes_t in step and restores the mode that was active.
	''' </summary>
	Public Sub GetModes()

		Dim m As RMode_t
		Dim w As Int64
		Dim i As Integer

		' The current main mode is saved in m so that the probing below can be undone.
		RIG_RESULT = rig_get_mode(RIG_P, RIG_VFO_MAIN, m, w)

		modes.Clear()
		modes_t.Clear()

		' Enum.GetValues returns the values sorted by magnitude, so i counts positions in that
		' order, starting with RIG_MODE_NONE at 0.
		Dim values As System.Array = System.Enum.GetValues(GetType(RMode_t))


		i = 0
		For Each value As RMode_t In values
			' Each probe really switches the rig's mode, and only values Hamlib answers with OK
			' are kept.
			RIG_RESULT = rig_set_mode(RIG_P, RIG_VFO_MAIN, value, RIG_PASSBAND_NORMAL)
			If RIG_RESULT = RigError.OK Then
				' The name is the entry of str_RMode_t at position i, so that array must follow
				' the same order as the sorted enum.
				modes.Add(str_RMode_t(i))
				modes_t.Add(value)
			End If
			i = i + 1
		Next
		' Puts back the mode saved at the start. Its result replaces whatever the last probe left
		' in RIG_RESULT.
		RIG_RESULT = rig_set_mode(RIG_P, RIG_VFO_MAIN, m, RIG_PASSBAND_NORMAL)
		RaiseEvent OnModeList(modes)


	End Sub

	Private Function rig_strrmode1(mode As RMode_t) As String

		' modes and modes_t are index-aligned. A mode missing from modes_t gives index -1, and
		' modes(-1) throws.
		Dim ndx = modes_t.IndexOf(mode)
		Return modes(ndx)

	End Function

	Public Sub close()


		Try

			' fstate is cleared first, so a poll that fires meanwhile exits at its own check
			' without touching the rig.
			fstate = False
			polltimer.Stop()
			' Taking RigLock makes close wait for a poll already running before the handle is
			' closed and freed.
			SyncLock RigLock
				rig_close(RIG_P)
				rig_cleanup(RIG_P)
			End SyncLock

			Connected = False

		Catch ex As Exception

			fstate = False

		End Try
		' Raised whether or not an exception occurred. Connected, however, is set False only when
		' nothing threw.
		RaiseEvent RigConnected(False)

	End Sub

	Private Sub DumpCaps()

		' Runs rigctl from a fixed path with -u for the configured model. ProcessCaps parses the
		' capability lines it prints.
		Dim Cmd As String = "c:\hamlib\bin\rigctl.exe"
		Dim Args As String = "-m " + Rig_Model.ToString + " -u"

		Dim startInfo As ProcessStartInfo = New ProcessStartInfo
		Dim P As New Process

		startInfo.Arguments = Args
		startInfo.FileName = Cmd
		startInfo.RedirectStandardOutput = True
		startInfo.UseShellExecute = False
		startInfo.WindowStyle = ProcessWindowStyle.Hidden
		P.StartInfo = startInfo

		P.Start()

		' All output is read before WaitForExit, so a child that fills the pipe can't block
		' waiting for a reader.
		Dim Val As String = P.StandardOutput.ReadToEnd()

		P.WaitForExit()
		ProcessCaps(Val)

	End Sub

	Public Function open() As RigError

		' Capabilities come first: ProcessCaps raises OnBackend and OnVFOList and, unless
		' AutoModes is on, fills the mode lists before the rig is opened.
		DumpCaps()

		RIG_P = rig_init(Rig_Model)

		token = "rig_pathname"
		' The token name is looked up for an id, and then the same token variable is reused to
		' hold the value.
		Dim id As Integer = rig_token_lookup(RIG_P, token)

		If Rig_Port = "Network" Then

			token = Rig_NetAddress + ":" + Rig_NetPort

		Else

			token = Rig_Port

		End If

		RIG_RESULT = rig_set_conf(RIG_P, id, token)

		' The RigError is converted to Boolean, so any nonzero code, negative included, counts as
		' failure.
		If (RIG_RESULT) Then

			MessageBox.Show("An error has occured setting the rig pathname")
			Return RIG_RESULT

		End If

		' The serial and CIV settings are sent only for a COM-port connection, each through the
		' same lookup-then-set pair. Any failure returns at once with the Hamlib code, before
		' rig_open and without raising RigConnected.
		If Not Rig_Port = "Network" Then

			If Not Rig_CIVAddress = "" Then

				token = "civaddr"
				id = rig_token_lookup(RIG_P, token)

				' The stored CIV text is sent as hex, so "5E" becomes "0x5E". An empty address
				' skips this setting entirely.
				token = "0x" + Rig_CIVAddress
				RIG_RESULT = rig_set_conf(RIG_P, id, token)

				If (RIG_RESULT) Then

					MessageBox.Show("An error has occured setting the CIV address")
					Return RIG_RESULT

				End If
			End If


			token = "serial_speed"
			id = rig_token_lookup(RIG_P, token)
			RIG_RESULT = rig_set_conf(RIG_P, id, Rig_SerialSpeed)

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured setting the serial speed")
				Return RIG_RESULT

			End If

			token = "data_bits"
			id = rig_token_lookup(RIG_P, token)
			RIG_RESULT = rig_set_conf(RIG_P, id, Rig_DataBits)

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured setting the serial data bits")
				Return RIG_RESULT

			End If

			token = "stop_bits"
			id = rig_token_lookup(RIG_P, token)
			RIG_RESULT = rig_set_conf(RIG_P, id, Rig_Stopbits)

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured setting the stop bits")
				Return RIG_RESULT

			End If

			token = "serial_parity"
			id = rig_token_lookup(RIG_P, token)
			RIG_RESULT = rig_set_conf(RIG_P, id, Rig_Parity)

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured setting the Serial Parity")
				Return RIG_RESULT

			End If

			token = "dtr_state"
			id = rig_token_lookup(RIG_P, token)
			RIG_RESULT = rig_set_conf(RIG_P, id, Rig_DTRState)

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured seting the DTR state")
				Return RIG_RESULT

			End If

			token = "rts_state"
			id = rig_token_lookup(RIG_P, token)
			RIG_RESULT = rig_set_conf(RIG_P, id, Rig_RTSState)

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured setting the RTS state")
				Return RIG_RESULT

			End If

			token = "serial_handshake"
			id = rig_token_lookup(RIG_P, token)
			RIG_RESULT = rig_set_conf(RIG_P, id, Rig_Handshake)

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured setting the handshake state")
				Return RIG_RESULT

			End If

			token = "timeout"
			id = rig_token_lookup(RIG_P, token)
			' The timeout sent here is the literal text "500".
			RIG_RESULT = rig_set_conf(RIG_P, id, "500")

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured setting the timeout")
				Return RIG_RESULT

			End If

			token = "retry"
			id = rig_token_lookup(RIG_P, token)
			RIG_RESULT = rig_set_conf(RIG_P, id, Rig_Retry)

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured setting the retry count")
				Return RIG_RESULT

			End If

			token = "post_write_delay"
			id = rig_token_lookup(RIG_P, token)
			' Rig_Delay goes to post_write_delay, and Rig_Pacing goes to write_delay below.
			RIG_RESULT = rig_set_conf(RIG_P, id, Rig_Delay)

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured setting the write delay")
				Return RIG_RESULT

			End If

			token = "write_delay"
			id = rig_token_lookup(RIG_P, token)
			RIG_RESULT = rig_set_conf(RIG_P, id, Rig_Pacing)

			If (RIG_RESULT) Then

				MessageBox.Show("An error has occured setting the pacing")

				Return RIG_RESULT

			End If

		End If

		' rig_open blocks this thread while OpenTimer counts 10 ms ticks on a pool thread.
		OpenCtr = 0

		OpenTimer.Enabled = True

		RIG_RESULT = rig_open(RIG_P)

		OpenTimer.Enabled = False

		' More than 250 ticks, about 2.5 s at the 10 ms interval, turns the result into Timeout
		' even when rig_open returned OK.
		If OpenCtr > 250 Then
			RIG_RESULT = RigError.Timeout
		End If

		If (RIG_RESULT = RigError.OK) Then

			fstate = True
			' With AutoModes on, the mode list comes from probing the open rig rather than from
			' the capability dump.
			If Rig_AutoModes Then
				GetModes()
			End If
		Else

			fstate = False

			' On failure the handle is closed and freed here, so poll and the setters must not use
			' RIG_P until the next successful open.
			rig_close(RIG_P)
			rig_cleanup(RIG_P)

			MessageBox.Show("rig_open: error =  " + RIG_RESULT.ToString + vbLf + GetErrorMessage(RIG_RESULT))

		End If

		' Polling starts only after RigConnected(True) has been raised.
		If (RIG_RESULT = RigError.OK) Then

			Connected = True
			RaiseEvent RigConnected(True)
			Start()

		Else

			Connected = False
			RaiseEvent RigConnected(False)


		End If

		Return RIG_RESULT

	End Function

	Public Sub Start()
		polltimer.Start()
	End Sub


	''' <summary>
	''' Runs on a pool thread each second. The whole read happens under RigLock, so the setters and
	''' swaps never interleave with it.
	''' </summary>
	Private Sub poll(ByVal sender As System.Object, ByVal e As ElapsedEventArgs)

		Dim str As New struRadioResults
		Dim w As Int64
		Dim ft As Double
		Dim mo As RMode_t
		Dim splitMode As split_t
		Dim ptt As Integer

		SyncLock RigLock
			' The check sits inside the lock, so once close has cleared fstate and taken the lock,
			' no later poll reaches the rig. Exit Sub inside SyncLock still releases the lock.
			If Not fstate Then
				Exit Sub
			End If

			' Each call overwrites RIG_RESULT, and the values read are stored whatever the
			' individual result was.
			RIG_RESULT = rig_get_freq(RIG_P, RIG_VFO_MAIN, ft)
			RIG_RESULT = rig_get_mode(RIG_P, RIG_VFO_MAIN, mo, w)
			RIG_RESULT = rig_get_vfo(RIG_P, frxvfo)
			' rig_get_vfo and rig_get_split_vfo write frxvfo and ftxvfo directly through their
			' by-reference arguments.
			RIG_RESULT = rig_get_split_vfo(RIG_P, RIG_VFO_MAIN, splitMode, ftxvfo)

			fRigFrequency_Main = ft
			fRigMode_Main = mo

			' ModeToString throws if the rig reports a mode that isn't in modes_t.
			str.ModeA = ModeToString(mo)
			str.FreqA = ft
			str.VFO = frxvfo
			' Any split value other than RIG_SPLIT_OFF counts as split on.
			If splitMode = split_t.RIG_SPLIT_OFF Then
				fsplit = False
			Else
				fsplit = True
			End If
			str.SpliState = fsplit

			RIG_RESULT = rig_get_freq(RIG_P, RIG_VFO_SUB, ft)
			RIG_RESULT = rig_get_mode(RIG_P, RIG_VFO_SUB, mo, w)
			RIG_RESULT = rig_get_ptt(RIG_P, RIG_VFO_MAIN, ptt)

			fRigFrequency_Sub = ft
			fRigMode_Sub = mo

			str.FreqB = ft
			str.ModeB = ModeToString(mo)
			str.TXState = (ptt <> 0)
		End SyncLock

		' Raised outside the lock and on the timer's pool thread, so handlers that touch controls
		' must marshal to the UI thread.
		RaiseEvent OnUpdate(str)

	End Sub

	Public Function ModeToString(mode As RMode_t) As String
		Return rig_strrmode1(mode)
	End Function

	''' <summary>
	''' Reverse of rig_strrmode1: the name's index in modes picks the enum value at the same index
	''' in modes_t, and an unknown name gives -1 and throws.
	''' </summary>
	Private Function rig_rmodestr1(mode As String) As RMode_t

		Dim ndx = modes.IndexOf(mode)
		Return modes_t(ndx)


	End Function


	''' <summary>
	''' Defaults used by the getters when the registry holds no value yet.
	''' </summary>
	Private fNetAddress As String = "127.0.0.1"
	Private fNetPort As String = "4523"
	''' <summary>
	''' Set True by a successful open and False by a failed open or by close.
	''' </summary>
	Public Connected As Boolean
	Private fAutoModes As Boolean = False
	Private fCIVaddress As String = ""
	Private fRigDelay As String = "15"
	Private fRigPacing As String = "0"
	Private fRigRetry As String = "3"
	Private fRigTimeOut As String = "5000"
	Private fRigSerialSpeed As String = "9600"
	Private fRigPort As String = ""
	Private fRigDataBits As String = "8"
	Private fRigStopBits As String = "1"
	Private fRigSerialParity As String = "None"
	Private fRigHandshake As String = "None"
	Private fRigRTSState As String = "Unset"
	Private fRigDTRState As String = "Unset"
	Private fRigFrequency_Main As Double
	Private fRigFrequency_Sub As Double

	Private fRigMode_Main As RMode_t
	Private fRigMode_Sub As RMode_t

	Private fRigModel As Integer = 1
	Private fRigName As String = "Hamlib"
	Private fRigModelName As String = "Dummy"

	''' <summary>
	''' One row of the rigctl -l model list, filled by PopulateRigDefs and handed to the Config
	''' dialog.
	''' </summary>
	Public Structure rigdef
		Public rignumber As Integer
		Public manufacture As String
		Public model As String
		Public version As String
		Public status As String
	End Structure
	''' <summary>
	''' Carries the persisted settings into Config.execute and back. Retry and timeout are not part
	''' of it.
	''' </summary>
	Public Structure SerialDef
		Public ComPort As String
		Public Speed As String
		Public databits As String
		Public Parity As String
		Public StopBits As String
		Public Handshake As String
		Public DTRState As String
		Public RTState As String
		Public WriteDelay As String
		Public Pacing As String
		Public RigManuf As String
		Public RigModel As String
		Public RigID As String
		Public CIVAddress As String
		Public NetAddress As String
		Public NetPort As String
		Public AutoModes As Boolean
	End Structure

	''' <summary>
	''' Snapshot built by each poll. FreqA and FreqB are Long, so the Double frequency is rounded on
	''' assignment, for example 14074000.0 becomes 14074000.
	''' </summary>
	Public Structure struRadioResults
		Public FreqA As Long
		Public FreqB As Long
		Public ModeA As String
		Public ModeB As String
		Public TXState As Boolean
		Public SpliState As Boolean
		Public VFO As UInteger
	End Structure

	''' <summary>
	''' Magnitudes of Hamlib error codes. Hamlib returns them negated, which is why GetErrorMessage
	''' uses Math.Abs, while the test against OK works for either sign.
	''' </summary>
	Public Enum RigError As Integer

		OK = 0
		InvalidParameter = 1
		InvalidConfiguration = 2
		MemoryShortage = 3
		NotImplemented = 4
		Timeout = 5
		IO = 6
		Internal = 7
		Protocol = 8
		CommandRejected = 9
		ArgTruncated = 10
		FunctionNotAvailable = 11
		VFONotTargetable = 12
		BusError = 13
		BusBusy = 14
		InvalidRigHandle = 15
		InvalidVFO = 16
		ArgumentDomain = 17

	End Enum

	''' <summary>
	''' RigConnected is raised by open and close, OnBackend and OnVFOList by ProcessCaps, OnModeList
	''' by ProcessCaps and GetModes, and OnUpdate by poll.
	''' </summary>
	Public Event RigConnected(ByVal status As Boolean)
	Public Event OnBackend(ByVal mfr As String, ByVal model As String, ByVal version As String, ByVal status As String)
	Public Event OnVFOList(ByVal vfos As List(Of String))
	Public Event OnModeList(ByVal modes As List(Of String))
	Public Event OnPoll()
	Public Event OnUpdate(ByVal status As struRadioResults)

	''' <summary>
	''' Single-bit mode flags, with bit 20 left out.
	''' </summary>
	Public Enum RMode_t As Long
		RIG_MODE_NONE = 0 ' Dummy value for indicating that mode setting is not supported
		RIG_MODE_AM = (1 << 0) ' AM
		RIG_MODE_CW = (1 << 1) ' CW
		RIG_MODE_USB = (1 << 2) ' Upper Side Band
		RIG_MODE_LSB = (1 << 3) ' Lower Side Band
		RIG_MODE_RTTY = (1 << 4) ' FSK
		RIG_MODE_FM = (1 << 5) ' FM
		RIG_MODE_WFM = (1 << 6) ' Wide FM
		RIG_MODE_CWR = (1 << 7) ' CW reverse
		RIG_MODE_RTTYR = (1 << 8) ' FSK reverse
		RIG_MODE_AMS = (1 << 9) ' Synchronous AM
		RIG_MODE_PKTLSB = (1 << 10) ' LSB packet
		RIG_MODE_PKTUSB = (1 << 11) ' USB packet
		RIG_MODE_PKTFM = (1 << 12) ' FM packet
		RIG_MODE_ECSSUSB = (1 << 13) ' Exalted Carrier Single Sideband USB
		RIG_MODE_ECSSLSB = (1 << 14) ' Exalted Carrier Single Sideband LSB
		RIG_MODE_FAX = (1 << 15) ' Facsimile Mode

		RIG_MODE_SAM = (1 << 16) ' Synchronous AM double sideband
		RIG_MODE_SAL = (1 << 17) ' Synchronous AM lower sideband
		RIG_MODE_SAH = (1 << 18) ' Synchronous AM upper (higher) sideband
		RIG_MODE_DSB = (1 << 19) ' Double sideband suppressed carrier

		RIG_MODE_FMN = (1 << 21) ' FM narrow
		RIG_MODE_PKTAM = (1 << 22) ' AM packet
		RIG_MODE_P25 = (1 << 23) ' APCO project 25
		RIG_MODE_DSTAR = (1 << 24) ' D-STAR
		RIG_MODE_DPMR = (1 << 25) ' DPMR trunking
		RIG_MODE_NXDNVN = (1 << 26) ' NXDN "VN" full rate voice only digital data transmissions
		RIG_MODE_NXDN_N = (1 << 27) ' NXDN "N" 6.25 kHz bandwidth transmissions
		RIG_MODE_DCR = (1 << 28) ' DCR DSSS, Phase Shift Keyed, Spectral Efficient
		RIG_MODE_AMN = (1 << 29) ' AM narrow
		RIG_MODE_PSK = (1 << 30) ' PSK
		''' <summary>
		''' 1L keeps the result positive: an Integer 1 &lt;&lt; 31 would be -2147483648, while 1L
		''' &lt;&lt; 31 is 2147483648.
		''' </summary>
		RIG_MODE_PSKR = (1L << 31) ' PSK reverse
	End Enum

	Private rig_index As Integer

	''' <summary>
	''' Key-value pairs parsed from the last capability dump, keyed with spaces turned into
	''' underscores.
	''' </summary>
	Private RigCaps As New Dictionary(Of String, String)
	Private vfo As New List(Of String)
	''' <summary>
	''' modes and modes_t must stay the same length and order, since the name-to-mode lookups index
	''' one list by the other's position.
	''' </summary>
	Private modes As New List(Of String)
	Private modes_t As New List(Of RMode_t)
	Private fmodelist As String
	Private ftx As Short
	Private fsplit As Boolean
	Private token As String = ""
	Private OpenCtr As Integer = 0
	Private AppName As String = ""

	Private rigdefs As New List(Of rigdef)
	Private RCaps() As String
	''' <summary>
	''' Handle from rig_init. It is used under RigLock once polling runs.
	''' </summary>
	Private RIG_P As IntPtr

	Private frxvfo As UInteger
	Private ftxvfo As UInteger
	''' <summary>
	''' Shared by open, GetModes and poll, so it holds whichever call wrote it last.
	''' </summary>
	Private RIG_RESULT As RigError


	''' <summary>
	''' True only between a successful open and close. poll uses it to decide whether to touch the
	''' rig.
	''' </summary>
	Private fstate As Boolean = False
	''' <summary>
	''' Each tick while rig_open blocks adds one, so OpenCtr times 10 ms approximates the open's
	''' duration.
	''' </summary>
	Private Sub OpenTimer_Elapsed(sender As Object, e As ElapsedEventArgs) Handles OpenTimer.Elapsed
		OpenCtr += 1
	End Sub

	Public Sub Test_Mode2String()

		Dim m As String = "USB"

		Dim mode As RMode_t = rig_parse_mode(m)
		Dim mptr As IntPtr

		mptr = rig_strrmode(mode)


		Dim s As String = Marshal.PtrToStringAnsi(mptr + 1, 64)

	End Sub

	''' <summary>
	''' Wires poll to the timer and loads the model list, so construction reads from disk and may
	''' start rigctl.
	''' </summary>
	Public Sub New(ByVal _appname As String)

		AppName = _appname
		AddHandler polltimer.Elapsed, New ElapsedEventHandler(AddressOf poll)
		polltimer.Stop()


		PopulateRigDefs()

		fstate = False

	End Sub
	Public Function GetErrorMessage(ByVal val As RigError) As String

		' Hamlib returns errors as negative numbers, so the absolute value is taken; -5 and 5 both
		' give the timeout text. OK and any code without a case here fall through to "OK".
		Select Case Math.Abs(val)

			Case RigError.InvalidParameter
				Return "invalid parameter"

			Case RigError.InvalidConfiguration
				Return " invalid configuration (serial,..)"
			Case RigError.MemoryShortage
				Return "memory shortage"

			Case RigError.NotImplemented
				Return "function not implemented, but will be"

			Case RigError.FunctionNotAvailable
				Return "function not available"

			Case RigError.Timeout
				Return "communication timed out"

			Case RigError.IO
				Return "IO error, including open failed"

			Case RigError.Internal
				Return "Internal hamlib error, huh!"

			Case RigError.Protocol
				Return "Protocol error"

			Case RigError.CommandRejected
				Return "Command rejected by the rig"

			Case RigError.ArgTruncated
				Return "Command performed, but arg truncated"

			Case RigError.VFONotTargetable
				Return "VFO not targetable"

			Case RigError.BusError
				Return "Error talking on the bus"

			Case RigError.BusBusy
				Return "Collision on the bus"

			Case RigError.InvalidRigHandle
				Return "NULL RIG handle or any invalid pointer parameter in get arg"

			Case RigError.InvalidVFO
				Return "Invalid VFO"

			Case RigError.ArgumentDomain
				Return "Argument out of domain of func"

			Case Else
				Return "OK"

		End Select

	End Function

	''' <summary>
	''' Builds rigdefs from c:\hamlib\rigs.txt. When the file is missing, it first captures rigctl's
	''' output into that file.
	''' </summary>
	Private Sub PopulateRigDefs()

		Dim lines() As String
		Dim P As Process
		Dim startinfo As ProcessStartInfo

		If Not File.Exists("c:\hamlib\rigs.txt") Then

			P = New Process
			startinfo = New ProcessStartInfo

			startinfo.FileName = "c:\hamlib\bin\rigctl.exe"
			startinfo.Arguments = "-l > c:\hamlib\rigs.txt"
			startinfo.RedirectStandardOutput = True
			startinfo.UseShellExecute = False
			startinfo.WindowStyle = ProcessWindowStyle.Hidden
			P.StartInfo = startinfo
			P.Start()


			Dim Val As String = P.StandardOutput.ReadToEnd()
			P.WaitForExit()

			' The captured output is written by this code itself, and later constructions read it
			' instead of running rigctl.
			File.WriteAllText("c:\hamlib\rigs.txt", Val)

		End If

		lines = File.ReadAllLines("c:\hamlib\rigs.txt")

		For Each r As String In lines

			' Lines containing "Rig #" are skipped. Every other line is cut at fixed columns 0–7,
			' 8–30, 31–54, 55–70 and 71 onward, so it must be at least 71 characters with a number
			' in its first eight, or Substring or Parse throws.
			If Not r.Contains("Rig #") Then

				Dim rs As New rigdef
				rs.rignumber = Integer.Parse(r.Substring(0, 8).Trim)
				rs.manufacture = r.Substring(8, 23).Trim
				rs.model = r.Substring(31, 24).Trim
				rs.version = r.Substring(55, 16).Trim
				rs.status = r.Substring(71).Trim
				rigdefs.Add(rs)

			End If

		Next

	End Sub

	''' <summary>
	''' Copies every persisted setting into a SerialDef, lets the Config dialog edit it, and writes
	''' each field back through the setters, which saves it to the registry.
	''' </summary>
	Public Sub Configure(ByVal f As Windows.Forms.Control)

		Dim C As Config = New Config(rigdefs, f)

		Dim s As SerialDef


		s.ComPort = Rig_Port
		s.databits = Rig_DataBits
		s.DTRState = Rig_DTRState
		s.Handshake = Rig_Handshake
		s.Pacing = Rig_Pacing
		s.Parity = Rig_Parity
		s.RigManuf = Rig_Name
		s.RigModel = Rig_ModelName
		s.RigID = Rig_Model.ToString
		s.RTState = Rig_RTSState
		s.Speed = Rig_SerialSpeed
		s.StopBits = Rig_Stopbits
		s.WriteDelay = Rig_Delay
		s.AutoModes = Rig_AutoModes
		s.CIVAddress = Rig_CIVAddress
		s.NetAddress = Rig_NetAddress
		s.NetPort = Rig_NetPort

		s = C.execute(s)

		Rig_Port = s.ComPort
		Rig_DataBits = s.databits
		Rig_DTRState = s.DTRState
		Rig_Handshake = s.Handshake
		Rig_Pacing = s.Pacing
		Rig_Parity = s.Parity
		Rig_Name = s.RigManuf
		Rig_ModelName = s.RigModel
		' CInt throws if the dialog returns a RigID that isn't numeric.
		Rig_Model = CInt(s.RigID)
		Rig_RTSState = s.RTState
		Rig_SerialSpeed = s.Speed
		Rig_Stopbits = s.StopBits
		Rig_Delay = s.WriteDelay
		Rig_AutoModes = s.AutoModes
		Rig_CIVAddress = s.CIVAddress
		Rig_NetAddress = s.NetAddress
		Rig_NetPort = s.NetPort

	End Sub

	''' <summary>
	''' Parses rigctl's "name: value" lines into RigCaps, raises OnBackend and OnVFOList, and, when
	''' AutoModes is off, builds the mode lists from Mode_list.
	''' </summary>
	Private Sub ProcessCaps(ByVal msg As String)
		Dim s() As String

		Dim m As String = msg.Replace(vbCr, "")


		RigCaps.Clear()
		' The mode lists are cleared even when AutoModes is on, in which case GetModes refills
		' them after rig_open.
		modes.Clear()
		modes_t.Clear()
		vfo.Clear()


		RCaps = m.Split(vbLf)

		For n As Integer = 0 To RCaps.Length - 1

			' Only the text before the first colon and between the first and second colons is
			' kept, so anything after a second colon is dropped.
			s = RCaps(n).Replace(vbLf, "").Split(":")

			If s.Count > 1 Then

				' Spaces become underscores before Trim, so "Mfg name" becomes "Mfg_name", and
				' leading spaces would survive as underscores.
				Dim key As String = s(0).Replace(" ", "_").Trim
				Dim val As String = s(1).Trim

				' The first occurrence of a key wins, and later duplicates are ignored.
				If Not RigCaps.ContainsKey(key) Then
					RigCaps.Add(key, val)
				End If

			End If

		Next

		' These four keys and VFO_list must be present, or the dictionary indexer throws.
		Dim model As String = RigCaps("Model_name").Trim
		Dim mfr As String = RigCaps("Mfg_name").Trim
		Dim version As String = RigCaps("Backend_version").Trim
		Dim status As String = RigCaps("Backend_status").Trim

		RaiseEvent OnBackend(mfr, model, version, status)


		If Not Rig_AutoModes Then
			' Split on single spaces: "AM CW USB" gives three names, each parsed by rig_parse_mode
			' into modes_t at the same index.
			modes.AddRange(RigCaps("Mode_list").Trim.Split(" "))

			For Each md As String In modes

				Dim mt As RMode_t = rig_parse_mode(md)
				modes_t.Add(mt)

			Next
			RaiseEvent OnModeList(modes)

		End If

		vfo.AddRange(RigCaps("VFO_list").Trim.Split(" "))

		RaiseEvent OnVFOList(vfo)
	End Sub

	''' <summary>
	''' Maps a VFO constant to a label. Any value not listed falls through to "NONE".
	''' </summary>
	Private Function VFO2String(ByVal _vfo As Long) As String

		Select Case _vfo

			Case RIG_VFO_NONE
				Return "NONE"

			Case RIG_VFO_A
				Return "VFOA"

			Case RIG_VFO_B
				Return "VFOB"

			Case RIG_VFO_C
				Return "VFOC"

			Case RIG_VFO_SUB
				Return "SUB"

			Case RIG_VFO_MAIN
				Return "MAIN"

			Case RIG_VFO_VFO
				Return "VFO"

			Case RIG_VFO_MEM
				Return "MEM"

			Case RIG_VFO_CURR
				Return "CURRENT"

			Case RIG_VFO_TX_FLAG
				Return "TXFLAG"

		End Select

		Return "NONE"

	End Function

	''' <summary>
	''' 0 selects the main VFO and any other number the sub VFO, through the same setters as above.
	''' </summary>
	Public Sub SetFreq(ByVal freq As Double, ByVal vfo As Integer)

		If vfo = 0 Then
			Rig_Frequency_Main = freq
		Else
			Rig_Frequency_Sub = freq
		End If

	End Sub
	''' <summary>
	''' The name must be one of the entries in modes, or the lookup throws before anything is sent.
	''' </summary>
	Public Sub SetMode(ByVal mode As String, ByVal vfo As Integer)

		Dim mo = rig_rmodestr1(mode)

		If vfo = 0 Then
			Rig_Mode_Main = mo
		Else
			Rig_Mode_Sub = mo
		End If

	End Sub

	Public Sub VFOSWAP()

		Dim f As Double
		Dim m As RMode_t
		Dim f1 As Double
		Dim m1 As RMode_t

		' All four cached values are read before any is written, because each setter overwrites
		' its cache and sends the change to the rig at once. The cached values are those of the
		' last poll.
		' RigLock is held over the whole swap (the setters take it again), so no poll reports it
		' half done.
		SyncLock RigLock
			f = Rig_Frequency_Main
			m = Rig_Mode_Main
			f1 = Rig_Frequency_Sub
			m1 = Rig_Mode_Sub

			Rig_Frequency_Main = f1
			Rig_Mode_Main = m1
			Rig_Frequency_Sub = f
			Rig_Mode_Sub = m
		End SyncLock

	End Sub

	''' <summary>
	''' Copies the main VFO's last polled frequency and mode to the sub VFO as two commands. The
	''' setters take RigLock again, which SyncLock allows on the same thread.
	''' </summary>
	Public Sub VFOAA2VFOB()

		Dim f As Double
		Dim m As RMode_t

		SyncLock RigLock
			f = Rig_Frequency_Main
			m = Rig_Mode_Main

			Rig_Frequency_Sub = f
			Rig_Mode_Sub = m
		End SyncLock

	End Sub


	''' <summary>
	''' Mirror of VFOAA2VFOB, copying the sub VFO to the main one.
	''' </summary>
	Public Sub VFOB2VFOA()

		Dim f As Double
		Dim m As RMode_t

		SyncLock RigLock
			f = Rig_Frequency_Sub
			m = Rig_Mode_Sub

			Rig_Frequency_Main = f
			Rig_Mode_Main = m
		End SyncLock

	End Sub


	Private Function RigGetInfo(ByVal _rig As IntPtr) As String

		' Reads the ANSI text at the pointer rig_get_info returns.
		Return Marshal.PtrToStringAnsi(rig_get_info(_rig))

	End Function

	''' <summary>
	''' Returns the raw lines of the last capability dump, which is Nothing before the first open.
	''' </summary>
	Public Function GetRigCaps() As String()
		Return RCaps
	End Function

End Class
