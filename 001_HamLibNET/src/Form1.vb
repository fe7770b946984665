' A Windows Forms test front end for a rig control object, where the rig raises events that the
' form marshals onto the UI thread to show frequencies, modes, TX and split state and backend
' identity. User actions on buttons and labels go the other way, calling the rig's open and close,
' frequency, mode, VFO, TX and split members. The VFO and mode lists delivered by events are kept
' in fields and later used to name the current VFO and to fill the mode dialog, so those events
' must arrive before updates or mode edits rely on them. Window position is read from and saved to
' the "HamLibNet" "MainForm" settings.
Imports rigapi
Imports System.Collections.Generic
Imports System.ComponentModel

Imports System.IO

Public Class Form1
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below receive the rig's events; the product name
    ''' is passed to the constructor.
    ''' </summary>
    Dim WithEvents rig As New rigapi.rigAPI(Application.ProductName)


#Region "Class variables"
    ''' <summary>
    ''' Filled by rig_onVFOList; rig_OnUpdate indexes it with the reported VFO minus one, so VFO
    ''' numbers arrive 1-based.
    ''' </summary>
    Private vfolist() As String

    Dim vfoidx As Int32 = 0
    ''' <summary>
    ''' Only a cache; the property getter overwrites it from rig.Connected on every read.
    ''' </summary>
    Dim _rigconnect As Boolean = False
    Dim ModeList As List(Of String)
    ''' <summary>
    ''' TXState and SplitState hold the last values from OnUpdate, and the TX and split label clicks
    ''' request the opposite of them.
    ''' </summary>
    Dim TXState As Boolean = False
    Dim SplitState As Boolean = False
#End Region

    '
    ' Description:	Simple test hamlibnet
    '
#Region "Properties"
#End Region
    ''' <summary>
    ''' Reading asks the rig for its live state, while writing opens or closes the connection; the
    ''' button handler combines both to toggle.
    ''' </summary>
    Public Property RigConnect() As Boolean
        Get
            _rigconnect = rig.Connected
            Return _rigconnect
        End Get
        Set(ByVal value As Boolean)
            _rigconnect = value
            If value Then
                rig.open()
            Else
                rig.close()
            End If
        End Set
    End Property


#Region "Constructors"
    Public Sub New()
        InitializeComponent()
        st_date.Text = DateTime.UtcNow.ToLongDateString()
        st_time.Text = DateTime.UtcNow.ToLongTimeString() + " UTC"
        st_appversion.Text = "Applicaiton Version: " + Application.ProductVersion
        ' Expects rigapi.dll in the same folder as the executable, and shows that file's version.
        Dim fvi As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(IO.Path.GetDirectoryName(Application.ExecutablePath) + "\rigapi.dll")
        st_dllversion.Text = "RigAPI.DLL Version: " + fvi.FileVersion

    End Sub
#End Region
    <STAThread>
    Public Shared Sub Main()
        Application.Run(New Form1)

    End Sub

    Private Sub btnConfig_Click(sender As Object, e As EventArgs) Handles btnConfig.Click
        rig.Configure(Me)
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The default is the current position, so with no saved value the designer position is
        ' kept.
        Me.Left = CInt(GetSetting("HamLibNet", "MainForm", "left", Me.Left.ToString()))
        Me.Top = CInt(GetSetting("HamLibNet", "MainForm", "top", Me.Top.ToString()))
    End Sub

    Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles btnConnect.Click
        RigConnect = Not RigConnect

    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If rig.Connected Then
            rig.close()
        End If

        SaveSetting("HamLibNet", "MainForm", "left", Me.Left.ToString())
        SaveSetting("HamLibNet", "MainForm", "top", Me.Top.ToString())



    End Sub

    ''' <summary>
    ''' Updates may come from another thread, so the handler re-invokes itself on the UI thread and
    ''' checks the connection again there.
    ''' </summary>
    Private Sub rig_OnUpdate(status As rigapi.rigAPI.struRadioResults) Handles rig.OnUpdate
        If RigConnect Then
            If InvokeRequired Then
                Invoke(Sub()
                           rig_OnUpdate(status)
                       End Sub)
            Else
                ' The rig reports hertz and the label shows megahertz, so 14074000 is shown as
                ' "14.07400".
                lblFreqA.Text = (status.FreqA / 1000000).ToString("0.00000")
                lblFreqB.Text = (status.FreqB / 1000000).ToString("0.00000")
                lblModeA.Text = status.ModeA
                lblModeB.Text = status.ModeB
                TXState = status.TXState
                If TXState Then
                    lblTXRX.BackColor = Color.Red
                Else
                    lblTXRX.BackColor = Color.LimeGreen
                End If
                SplitState = status.SpliState
                If SplitState Then
                    lblSplit.BackColor = Color.Red
                Else
                    lblSplit.BackColor = Color.LimeGreen
                End If
                ' A reported VFO of 1 shows vfolist(0).
                lblVFO.Text = vfolist(status.VFO - 1)


            End If
        End If
    End Sub

    Private Sub rig_onModeList(modes As List(Of String)) Handles rig.OnModeList
        ModeList = modes

    End Sub


    Private Sub rig_onVFOList(vfos As List(Of String)) Handles rig.OnVFOList
        ' The array is replaced on the UI thread, and the first two entries name the two VFO
        ' labels, so at least two entries are expected.
        Me.Invoke(Sub()
                      vfolist = vfos.ToArray()
                      lblvfo1.Text = vfolist(0)
                      lblvfo2.Text = vfolist(1)
                  End Sub)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()

    End Sub

    Private Sub lblFreqA_DoubleClick(sender As Object, e As EventArgs) Handles lblFreqA.DoubleClick
        Dim sf As New FreqBox
        If sf.ShowDialog(Me) = DialogResult.OK Then
            Dim value As String = sf.Freq
            If value <> "" Then
                If IsNumeric(value) Then
                    ' Converts megahertz back to hertz, so "7.074" becomes 7074000; the second
                    ' SetFreq argument is 0 from the A label and 1 from the B label.
                    Dim nv As Int64 = CDbl(value) * 1000000
                    rig.SetFreq(nv, 0)
                Else
                    MessageBox.Show("Frequnecy is not a numerical value")
                End If
            End If
        End If
    End Sub

    Private Sub lblFreqB_DoubleClick(sender As Object, e As EventArgs) Handles lblFreqB.DoubleClick
        Dim sf As New FreqBox
        If sf.ShowDialog(Me) = DialogResult.OK Then
            Dim value As String = sf.Freq
            If value <> "" Then
                If IsNumeric(value) Then
                    Dim nv As Int64 = CDbl(value) * 1000000
                    rig.SetFreq(nv, 1)
                Else
                    MessageBox.Show("Frequnecy is not a numerical value")
                End If
            End If
        End If

    End Sub



    Private Sub lblModeA_DoubleClick(sender As Object, e As EventArgs) Handles lblModeA.DoubleClick
        ' ModeList is whatever the last OnModeList event delivered, and is Nothing before that
        ' event.
        Dim sm As New ModeBox(ModeList)
        If sm.ShowDialog(Me) = DialogResult.OK Then
            Dim value As String = sm.Mode
            rig.SetMode(value, 0)
        End If
    End Sub

    Private Sub lblModeB_DoubleClick(sender As Object, e As EventArgs) Handles lblModeB.DoubleClick
        Dim sm As New ModeBox(ModeList)
        If sm.ShowDialog(Me) = DialogResult.OK Then
            Dim value As String = sm.Mode
            rig.SetMode(value, 1)
        End If

    End Sub


    Private Sub btnSwap_Click(sender As Object, e As EventArgs) Handles btnSwap.Click
        rig.VFOSWAP()
    End Sub

    Private Sub btnA2B_Click(sender As Object, e As EventArgs) Handles btnA2B.Click
        rig.VFOAA2VFOB()
    End Sub

    Private Sub btnb2a_Click(sender As Object, e As EventArgs) Handles btnb2a.Click
        rig.VFOB2VFOA()
    End Sub

    ''' <summary>
    ''' Runs alongside FormClosing; the Connected check keeps close from being called a second time.
    ''' </summary>
    Private Sub Form1_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If rig.Connected Then
            rig.close()
        End If
    End Sub

    Private Sub rig_onBackend(mfr As String, model As String, version As String, status As String) Handles rig.OnBackend
        Me.Invoke(Sub()
                      lblRadioMFR.Text = mfr
                      lblRadioModel.Text = model
                      lblRadioStatus.Text = status
                      lblRadioVersion.Text = version
                  End Sub)

    End Sub

    Private Sub lblTXRX_Click(sender As Object, e As EventArgs) Handles lblTXRX.Click
        ' Sends 1 when the last reported state was receive and 0 when it was transmit, so each
        ' click toggles.
        Dim _tx As Short
        If TXState Then
            _tx = 0
        Else
            _tx = 1
        End If
        rig.Rig_TX = _tx
    End Sub

    Private Sub lblSplit_Click(sender As Object, e As EventArgs) Handles lblSplit.Click
        ' Requests the opposite of the split state last reported by OnUpdate.
        rig.Split = Not SplitState
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        UpdateStatus()

    End Sub

    ''' <summary>
    ''' Called by both the timer and each rig poll, so the clock keeps moving whether or not a rig
    ''' is connected.
    ''' </summary>
    Private Sub UpdateStatus()
        st_date.Text = DateTime.UtcNow.ToLongDateString()
        st_time.Text = DateTime.UtcNow.ToLongTimeString() + " UTC"

    End Sub

    Private Sub rig_OnPoll() Handles rig.OnPoll
        UpdateStatus()
    End Sub

    Private Sub btnRigCaps_Click(sender As Object, e As EventArgs) Handles btnRigCaps.Click
        Dim result As String() = rig.GetRigCaps()
        ' Carriage returns are removed from every line before the lines are handed to the RigCaps
        ' dialog.
        For index As Integer = 0 To result.Length - 1
            result(index) = result(index).Replace(vbCr, "")
        Next
        Dim form2 As New RigCaps(result)
        form2.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Also marshalled onto the UI thread; disconnecting clears the radio and VFO labels, and
    ''' configuration is enabled only while disconnected.
    ''' </summary>
    Private Sub rig_RigConnected(status As Boolean) Handles rig.RigConnected
        If InvokeRequired Then
            Me.Invoke(Sub()
                          rig_RigConnected(status)
                      End Sub)
        Else

            If status Then
                btnConnect.Text = "Disconnect"
                btnConfig.Enabled = False
            Else
                btnConnect.Text = "Connect"
                btnConfig.Enabled = True
                lblRadioMFR.Text = ""
                lblRadioModel.Text = ""
                lblRadioStatus.Text = ""
                lblRadioVersion.Text = ""
                lblFreqA.Text = ""
                lblFreqB.Text = ""
                lblModeA.Text = ""
                lblModeB.Text = ""

            End If
            ' The RigCaps button and Label5 are shown only while a rig is connected.
            btnRigCaps.Visible = status
            Label5.Visible = status
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Button1 only calls the rig's Test_Mode2String member and shows no result.
        rig.Test_Mode2String()
    End Sub
End Class
