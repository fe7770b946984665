Imports System.Runtime.InteropServices

Module Module1
    ''' <summary>
    ''' Every import below binds to this absolute path; the library loads on the first call, so a
    ''' missing file raises DllNotFoundException then, not at startup.
    ''' </summary>
    Const libhamlib As String = "c:\hamlib\bin\libhamlib-4.dll"

    ''' <summary>
    ''' Values run 0 to 5 in this order; convert with CUInt when passing one to rig_set_debug.
    ''' </summary>
    Public Enum rig_debug_level_e
        RIG_DEBUG_NONE
        RIG_DEBUG_BUG
        RIG_DEBUG_ERR
        RIG_DEBUG_WARN
        RIG_DEBUG_VERBOSE
        RIG_DEBUG_TRACE
    End Enum
    <DllImport(libhamlib, EntryPoint:="rig_set_debug", CallingConvention:=CallingConvention.Cdecl)>
    Public Sub rig_set_debug(debug_level As UInteger)
    End Sub
    ''' <summary>
    ''' Returns the handle every other call takes, or IntPtr.Zero when the model cannot be created.
    ''' Order is rig_init, rig_open, other calls, rig_close, then rig_cleanup, which frees the
    ''' handle.
    ''' </summary>
    <DllImport(libhamlib, EntryPoint:="rig_init", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_init(rig_model As Integer) As IntPtr
    End Function
    ''' <summary>
    ''' Like the other Integer-returning calls, 0 means success and a negative value is a Hamlib
    ''' error code.
    ''' </summary>
    <DllImport(libhamlib, EntryPoint:="rig_open", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_open(RIGptr As IntPtr) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    <DllImport(libhamlib, EntryPoint:="rig_close", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_close(RIGptr As IntPtr) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    <DllImport(libhamlib, EntryPoint:="rig_cleanup", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_cleanup(RIGptr As IntPtr) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    ''' <summary>
    ''' The frequency is in hertz, so 14.074 MHz is passed as 14074000.0.
    ''' </summary>
    <DllImport(libhamlib, EntryPoint:="rig_set_freq", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_set_freq(RIGptr As IntPtr, vfo As UInteger, freq As Double) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    ''' <summary>
    ''' freq is written by the library and only holds a value when the call returns 0.
    ''' </summary>
    <DllImport(libhamlib, EntryPoint:="rig_get_freq", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_get_freq(RIGptr As IntPtr, vfo As UInteger, ByRef freq As Double) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    ''' <summary>
    ''' Each mode is one bit, so a set of modes is built with Or and tested with And; NONE is 0 and
    ''' matches no bit.
    ''' </summary>
    Public Enum RMode_t As Long
        RIG_MODE_NONE = 0            ' re-select last mode until a mode is setup with the facility
        RIG_MODE_AM = (1 << 0)       ' Amplitude Modulation
        RIG_MODE_CW = (1 << 1)       ' CW "normal" sideband
        RIG_MODE_USB = (1 << 2)      ' Upper Side Band
        RIG_MODE_LSB = (1 << 3)      ' Lower Side Band
        RIG_MODE_RTTY = (1 << 4)     ' Radio Teletype
        RIG_MODE_FM = (1 << 5)       ' "narrow band" Frequency Modulation
        RIG_MODE_WFM = (1 << 6)      ' "wide band" Frequency Modulation
        RIG_MODE_CWR = (1 << 7)      ' CW "reverse" sideband
        RIG_MODE_RTTYR = (1 << 8)    ' RTTY "reverse" sideband
        RIG_MODE_AMS = (1 << 9)      ' Amplitude Modulation Synchronous
        RIG_MODE_PKTLSB = (1 << 10)  ' Packet/Digital LSB mode (dedicated mode)
        RIG_MODE_PKTUSB = (1 << 11)  ' Packet/Digital USB mode (dedicated mode)
        RIG_MODE_PKTFM = (1 << 12)   ' Packet/Digital FM mode (dedicated mode)
        RIG_MODE_ECSSUSB = (1 << 13) ' Exalted Carrier Single Sideband USB
        RIG_MODE_ECSSLSB = (1 << 14) ' Exalted Carrier Single Sideband LSB
        RIG_MODE_FAX = (1 << 15)     ' Facsimile Mode
        RIG_MODE_SAM = (1 << 16)     ' Synchronous AM double sideband
        RIG_MODE_SAL = (1 << 17)     ' Synchronous AM lower sideband
        RIG_MODE_SAH = (1 << 18)     ' Synchronous AM upper sideband
        RIG_MODE_DSB = (1 << 19)     ' Double sideband suppressed carrier
        RIG_MODE_FMN = (1 << 21)     ' "narrow" band Frequency Modulation (fixed filter)
        RIG_MODE_PKTAM = (1 << 22)   ' Packet AM mode
        RIG_MODE_P25 = (1 << 23)     ' APCO Project 25
        RIG_MODE_DSTAR = (1 << 24)   ' D-Star
        RIG_MODE_DPMR = (1 << 25)    ' Digital Private Mobile Radio
        RIG_MODE_NXDNVN = (1 << 26)  ' NXDN Variant (has no voice option)
        RIG_MODE_NXDN_N = (1 << 27)  ' NXDN Narrow Band (has Voice option)
        RIG_MODE_DCR = (1 << 28)     ' DMR Tier 1 Conventional/Rubust Mode
        RIG_MODE_AMN = (1 << 29)     ' 9kHz variant of AM for broadcast
        RIG_MODE_PSK = (1 << 30)     ' PSK modulation
        ''' <summary>
        ''' Hamlib's rmode_t is 64 bits wide, so the enum is Long and this member is 2147483648,
        ''' not the negative sign bit of a 32-bit Integer.
        ''' </summary>
        RIG_MODE_PSKR = (1L << 31)    ' PSK (C-band control channel) modulation reversed
    End Enum
    <DllImport(libhamlib, EntryPoint:="rig_set_mode", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_set_mode(RIGptr As IntPtr, vfo As UInteger, mode As RMode_t, width As Int64) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    <DllImport(libhamlib, EntryPoint:="rig_get_mode", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_get_mode(RIGptr As IntPtr, vfo As UInteger, ByRef mode As RMode_t, ByRef width As Int64) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    ''' <summary>
    ''' Entries follow the declaration order of RMode_t with NONE first, 32 entries in all.
    ''' </summary>
    Public str_RMode_t() As String = {
        "NONE",  ' re-select last mode until a mode is setup with the facility
        "AM",    ' Amplitude Modulation
        "CW",    ' CW "normal" sideband
        "USB",   ' Upper Side Band
        "LSB",   ' Lower Side Band
        "RTTY",  ' Radio Teletype
        "FM",    ' "narrow band" Frequency Modulation
        "WFM",   ' "wide band" Frequency Modulation
        "CWR",   ' CW "reverse" sideband
        "RTTYR", ' RTTY "reverse" sideband
        "AMS",   ' Amplitude Modulation Synchronous
        "PKTLSB", ' Packet/Digital LSB mode (dedicated mode)
        "PKTUSB", ' Packet/Digital USB mode (dedicated mode)
        "PKTFM", ' Packet/Digital FM mode (dedicated mode)
        "ECSSUSB", ' Exalted Carrier Single Sideband USB
        "ECSSLSB", ' Exalted Carrier Single Sideband LSB
        "FAX",   ' Facsimile Mode
        "SAM",   ' Synchronous AM double sideband
        "SAL",   ' Synchronous AM lower sideband
        "SAH",   ' Synchronous AM upper sideband
        "DSB",   ' Double sideband suppressed carrier
        "FMN",   ' "narrow" band Frequency Modulation (fixed filter)
        "PKTAM", ' Packet AM mode
        "P25",   ' APCO Project 25
        "DSTAR", ' D-Star
        "DPMR",  ' Digital Private Mobile Radio
        "NXDNVN", ' NXDN Variant (has no voice option)
        "NXDN_N", ' NXDN Narrow Band (has Voice option)
        "DCR",   ' DMR Tier 1 Conventional/Rubust Mode
        "AMN",   ' 9kHz variant of AM for broadcast
        "PSK",   ' PSK modulation
        "PSKR"} ' PSK (C-band control channel) modulation reversed
    ''' <summary>
    ''' -1048577 is &amp;HFFEFFFFF, every bit set except bit 20, which no member of RMode_t uses, so
    ''' the mask spans all declared modes.
    ''' </summary>
    Public allmodes As RMode_t = CType(-1048577, RMode_t)

    ''' <summary>
    ''' OFF is 0 and ON is 1; rig_set_split_vfo takes the value as Integer, so pass CInt of a
    ''' member.
    ''' </summary>
    Public Enum split_t
        RIG_SPLIT_OFF
        RIG_SPLIT_ON
    End Enum

    <DllImport(libhamlib, EntryPoint:="rig_set_vfo", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_set_vfo(RIGptr As IntPtr, vfo As UInteger) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    <DllImport(libhamlib, EntryPoint:="rig_get_vfo", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_get_vfo(RIGptr As IntPtr, ByRef vfo As UInteger) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    Public Const RIG_VFO_NONE As UInteger = 0
    Public Const RIG_VFO_A As UInteger = 1
    Public Const RIG_VFO_B As UInteger = 2
    Public Const RIG_VFO_C As UInteger = 4
    ''' <summary>
    ''' SUB through TX_FLAG are single bits 25 to 30, combined with a VFO by Or; RIG_VFO_CURR
    ''' targets whichever VFO is selected.
    ''' </summary>
    Public Const RIG_VFO_SUB As UInteger = (1 << 25)
    Public Const RIG_VFO_MAIN As UInteger = (1 << 26)
    Public Const RIG_VFO_VFO As UInteger = (1 << 27)
    Public Const RIG_VFO_MEM As UInteger = (1 << 28)
    Public Const RIG_VFO_CURR As UInteger = (1 << 29)
    Public Const RIG_VFO_TX_FLAG As UInteger = (1 << 30)
    ''' <summary>
    ''' A width of 0 asks for the rig's normal passband for the mode.
    ''' </summary>
    Public Const RIG_PASSBAND_NORMAL As UInteger = 0
    ''' <summary>
    ''' ptt 0 releases transmit and 1 keys it.
    ''' </summary>
    <DllImport(libhamlib, EntryPoint:="rig_set_ptt", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_set_ptt(RIGptr As IntPtr, vfo As UInteger, ptt As Integer) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    <DllImport(libhamlib, EntryPoint:="rig_get_ptt", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_get_ptt(RIGptr As IntPtr, vfo As UInteger, ByRef ptt As Integer) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    ''' <summary>
    ''' Returns the token that rig_set_conf and rig_get_conf take for a configuration name, sent as
    ''' an ANSI string.
    ''' </summary>
    <DllImport(libhamlib, EntryPoint:="rig_token_lookup", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_token_lookup(RIGptr As IntPtr, <MarshalAs(UnmanagedType.LPStr)> TokenLookup As String) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    <DllImport(libhamlib, EntryPoint:="rig_set_conf", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_set_conf(RIGptr As IntPtr, Token As Integer, <MarshalAs(UnmanagedType.LPStr)> Zeichen As String) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    ''' <summary>
    ''' The library writes the value into Zeichen, so pass a StringBuilder with room for it.
    ''' </summary>
    <DllImport(libhamlib, EntryPoint:="rig_get_conf", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_get_conf(RIGptr As IntPtr, Token As Integer, <MarshalAs(UnmanagedType.LPStr)> Zeichen As System.Text.StringBuilder) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    ''' <summary>
    ''' The library keeps the returned string: read it with Marshal.PtrToStringAnsi, do not free it.
    ''' </summary>
    <DllImport(libhamlib, EntryPoint:="rig_get_info", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_get_info(RIGptr As IntPtr) As IntPtr
    End Function
    <DllImport(libhamlib, EntryPoint:="rig_get_mem", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_get_mem(RIGptr As IntPtr, vfo As UInteger, ByRef ch As Integer) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    <DllImport(libhamlib, EntryPoint:="rig_set_mem", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_set_mem(RIGptr As IntPtr, vfo As UInteger, ch As Integer) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    <DllImport(libhamlib, EntryPoint:="rig_set_split_vfo", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_set_split_vfo(Rigptr As IntPtr, rxvfo As UInteger, split As Integer, txvfo As UInteger) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    <DllImport(libhamlib, EntryPoint:="rig_get_split_vfo", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_get_split_vfo(Rigptr As IntPtr, rxvfo As Integer, ByRef split As split_t, ByRef txvfo As Integer) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function
    ''' <summary>
    ''' Returned as IntPtr so the marshaler leaves the library's string alone; read it with
    ''' Marshal.PtrToStringAnsi and do not free it.
    ''' </summary>
    <DllImport(libhamlib, EntryPoint:="rig_strrmode", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_strrmode(mode As RMode_t) As IntPtr
    End Function
    ''' <summary>
    ''' Returns the mode bit for a name such as "USB", which can be converted with CType to RMode_t.
    ''' </summary>
    <DllImport(libhamlib, EntryPoint:="rig_parse_mode", CallingConvention:=CallingConvention.Cdecl)>
    Public Function rig_parse_mode(<MarshalAs(UnmanagedType.LPStr)> mode As String) As Long
    End Function
End Module
