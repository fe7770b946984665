Public Class Config

    Private rigs As List(Of rigAPI.rigdef)
    Private parentControl As Control

    ''' <summary>
    ''' The rig list shows rigdefs in their own order, so an index in the list is an index in
    ''' rigdefs. The ports are the machine's serial ports and "Network", which rigAPI.open
    ''' compares against.
    ''' </summary>
    Public Sub New(ByVal rigdefs As List(Of rigAPI.rigdef), ByVal f As Control)

        ' This call is required by the designer.
        InitializeComponent()

        rigs = rigdefs
        parentControl = f
        For Each r As rigAPI.rigdef In rigs
            cboRig.Items.Add(r.rignumber.ToString + " " + r.manufacture + " " + r.model)
        Next
        cboPort.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        cboPort.Items.Add("Network")
    End Sub

    ''' <summary>
    ''' Shows the dialog modal over the control given to New, filled from s. OK returns the
    ''' edited values and Cancel returns s unchanged.
    ''' </summary>
    Public Function execute(ByVal s As rigAPI.SerialDef) As rigAPI.SerialDef

        cboRig.SelectedIndex = rigs.FindIndex(Function(r) r.rignumber.ToString = s.RigID)
        cboPort.Text = s.ComPort
        cboSpeed.Text = s.Speed
        cboDataBits.SelectedItem = s.databits
        cboStopBits.SelectedItem = s.StopBits
        cboParity.SelectedItem = s.Parity
        cboHandshake.SelectedItem = s.Handshake
        cboDTR.SelectedItem = s.DTRState
        cboRTS.SelectedItem = s.RTState
        txtWriteDelay.Text = s.WriteDelay
        txtPacing.Text = s.Pacing
        txtCIVAddress.Text = s.CIVAddress
        txtNetAddress.Text = s.NetAddress
        txtNetPort.Text = s.NetPort
        chkAutoModes.Checked = s.AutoModes

        If ShowDialog(parentControl) <> DialogResult.OK Then
            Return s
        End If

        ' s is a copy, so the caller's values only change through the returned structure.
        If cboRig.SelectedIndex >= 0 Then
            Dim r As rigAPI.rigdef = rigs(cboRig.SelectedIndex)
            s.RigID = r.rignumber.ToString
            s.RigManuf = r.manufacture
            s.RigModel = r.model
        End If
        s.ComPort = cboPort.Text
        s.Speed = cboSpeed.Text
        s.databits = cboDataBits.Text
        s.StopBits = cboStopBits.Text
        s.Parity = cboParity.Text
        s.Handshake = cboHandshake.Text
        s.DTRState = cboDTR.Text
        s.RTState = cboRTS.Text
        s.WriteDelay = txtWriteDelay.Text
        s.Pacing = txtPacing.Text
        s.CIVAddress = txtCIVAddress.Text
        s.NetAddress = txtNetAddress.Text
        s.NetPort = txtNetPort.Text
        s.AutoModes = chkAutoModes.Checked
        Return s

    End Function

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Dim h As New Help
        h.ShowDialog(Me)
    End Sub
End Class
