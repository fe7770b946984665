<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Config
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblRig = New System.Windows.Forms.Label()
        Me.cboRig = New System.Windows.Forms.ComboBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.cboSpeed = New System.Windows.Forms.ComboBox()
        Me.lblDataBits = New System.Windows.Forms.Label()
        Me.cboDataBits = New System.Windows.Forms.ComboBox()
        Me.lblStopBits = New System.Windows.Forms.Label()
        Me.cboStopBits = New System.Windows.Forms.ComboBox()
        Me.lblParity = New System.Windows.Forms.Label()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.lblHandshake = New System.Windows.Forms.Label()
        Me.cboHandshake = New System.Windows.Forms.ComboBox()
        Me.lblDTR = New System.Windows.Forms.Label()
        Me.cboDTR = New System.Windows.Forms.ComboBox()
        Me.lblRTS = New System.Windows.Forms.Label()
        Me.cboRTS = New System.Windows.Forms.ComboBox()
        Me.lblWriteDelay = New System.Windows.Forms.Label()
        Me.txtWriteDelay = New System.Windows.Forms.TextBox()
        Me.lblPacing = New System.Windows.Forms.Label()
        Me.txtPacing = New System.Windows.Forms.TextBox()
        Me.lblCIVAddress = New System.Windows.Forms.Label()
        Me.txtCIVAddress = New System.Windows.Forms.TextBox()
        Me.lblNetAddress = New System.Windows.Forms.Label()
        Me.txtNetAddress = New System.Windows.Forms.TextBox()
        Me.lblNetPort = New System.Windows.Forms.Label()
        Me.txtNetPort = New System.Windows.Forms.TextBox()
        Me.chkAutoModes = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblRig
        '
        Me.lblRig.AutoSize = True
        Me.lblRig.Location = New System.Drawing.Point(12, 15)
        Me.lblRig.Name = "lblRig"
        Me.lblRig.TabIndex = 0
        Me.lblRig.Text = "Rig"
        '
        'cboRig
        '
        Me.cboRig.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRig.Location = New System.Drawing.Point(130, 12)
        Me.cboRig.Name = "cboRig"
        Me.cboRig.Size = New System.Drawing.Size(300, 21)
        Me.cboRig.TabIndex = 1
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(12, 42)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.TabIndex = 2
        Me.lblPort.Text = "Port"
        '
        'cboPort
        '
        Me.cboPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboPort.Location = New System.Drawing.Point(130, 39)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.Size = New System.Drawing.Size(160, 21)
        Me.cboPort.TabIndex = 3
        '
        'lblSpeed
        '
        Me.lblSpeed.AutoSize = True
        Me.lblSpeed.Location = New System.Drawing.Point(12, 69)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.TabIndex = 4
        Me.lblSpeed.Text = "Serial speed"
        '
        'cboSpeed
        '
        Me.cboSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboSpeed.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.cboSpeed.Location = New System.Drawing.Point(130, 66)
        Me.cboSpeed.Name = "cboSpeed"
        Me.cboSpeed.Size = New System.Drawing.Size(160, 21)
        Me.cboSpeed.TabIndex = 5
        '
        'lblDataBits
        '
        Me.lblDataBits.AutoSize = True
        Me.lblDataBits.Location = New System.Drawing.Point(12, 96)
        Me.lblDataBits.Name = "lblDataBits"
        Me.lblDataBits.TabIndex = 6
        Me.lblDataBits.Text = "Data bits"
        '
        'cboDataBits
        '
        Me.cboDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataBits.Items.AddRange(New Object() {"7", "8"})
        Me.cboDataBits.Location = New System.Drawing.Point(130, 93)
        Me.cboDataBits.Name = "cboDataBits"
        Me.cboDataBits.Size = New System.Drawing.Size(160, 21)
        Me.cboDataBits.TabIndex = 7
        '
        'lblStopBits
        '
        Me.lblStopBits.AutoSize = True
        Me.lblStopBits.Location = New System.Drawing.Point(12, 123)
        Me.lblStopBits.Name = "lblStopBits"
        Me.lblStopBits.TabIndex = 8
        Me.lblStopBits.Text = "Stop bits"
        '
        'cboStopBits
        '
        Me.cboStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopBits.Items.AddRange(New Object() {"1", "2"})
        Me.cboStopBits.Location = New System.Drawing.Point(130, 120)
        Me.cboStopBits.Name = "cboStopBits"
        Me.cboStopBits.Size = New System.Drawing.Size(160, 21)
        Me.cboStopBits.TabIndex = 9
        '
        'lblParity
        '
        Me.lblParity.AutoSize = True
        Me.lblParity.Location = New System.Drawing.Point(12, 150)
        Me.lblParity.Name = "lblParity"
        Me.lblParity.TabIndex = 10
        Me.lblParity.Text = "Parity"
        '
        'cboParity
        '
        Me.cboParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParity.Items.AddRange(New Object() {"None", "Odd", "Even", "Mark", "Space"})
        Me.cboParity.Location = New System.Drawing.Point(130, 147)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(160, 21)
        Me.cboParity.TabIndex = 11
        '
        'lblHandshake
        '
        Me.lblHandshake.AutoSize = True
        Me.lblHandshake.Location = New System.Drawing.Point(12, 177)
        Me.lblHandshake.Name = "lblHandshake"
        Me.lblHandshake.TabIndex = 12
        Me.lblHandshake.Text = "Handshake"
        '
        'cboHandshake
        '
        Me.cboHandshake.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHandshake.Items.AddRange(New Object() {"None", "XONXOFF", "Hardware"})
        Me.cboHandshake.Location = New System.Drawing.Point(130, 174)
        Me.cboHandshake.Name = "cboHandshake"
        Me.cboHandshake.Size = New System.Drawing.Size(160, 21)
        Me.cboHandshake.TabIndex = 13
        '
        'lblDTR
        '
        Me.lblDTR.AutoSize = True
        Me.lblDTR.Location = New System.Drawing.Point(12, 204)
        Me.lblDTR.Name = "lblDTR"
        Me.lblDTR.TabIndex = 14
        Me.lblDTR.Text = "DTR"
        '
        'cboDTR
        '
        Me.cboDTR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDTR.Items.AddRange(New Object() {"Unset", "ON", "OFF"})
        Me.cboDTR.Location = New System.Drawing.Point(130, 201)
        Me.cboDTR.Name = "cboDTR"
        Me.cboDTR.Size = New System.Drawing.Size(160, 21)
        Me.cboDTR.TabIndex = 15
        '
        'lblRTS
        '
        Me.lblRTS.AutoSize = True
        Me.lblRTS.Location = New System.Drawing.Point(12, 231)
        Me.lblRTS.Name = "lblRTS"
        Me.lblRTS.TabIndex = 16
        Me.lblRTS.Text = "RTS"
        '
        'cboRTS
        '
        Me.cboRTS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRTS.Items.AddRange(New Object() {"Unset", "ON", "OFF"})
        Me.cboRTS.Location = New System.Drawing.Point(130, 228)
        Me.cboRTS.Name = "cboRTS"
        Me.cboRTS.Size = New System.Drawing.Size(160, 21)
        Me.cboRTS.TabIndex = 17
        '
        'lblWriteDelay
        '
        Me.lblWriteDelay.AutoSize = True
        Me.lblWriteDelay.Location = New System.Drawing.Point(12, 258)
        Me.lblWriteDelay.Name = "lblWriteDelay"
        Me.lblWriteDelay.TabIndex = 18
        Me.lblWriteDelay.Text = "Write delay (ms)"
        '
        'txtWriteDelay
        '
        Me.txtWriteDelay.Location = New System.Drawing.Point(130, 255)
        Me.txtWriteDelay.Name = "txtWriteDelay"
        Me.txtWriteDelay.Size = New System.Drawing.Size(160, 21)
        Me.txtWriteDelay.TabIndex = 19
        '
        'lblPacing
        '
        Me.lblPacing.AutoSize = True
        Me.lblPacing.Location = New System.Drawing.Point(12, 285)
        Me.lblPacing.Name = "lblPacing"
        Me.lblPacing.TabIndex = 20
        Me.lblPacing.Text = "Pacing (ms)"
        '
        'txtPacing
        '
        Me.txtPacing.Location = New System.Drawing.Point(130, 282)
        Me.txtPacing.Name = "txtPacing"
        Me.txtPacing.Size = New System.Drawing.Size(160, 21)
        Me.txtPacing.TabIndex = 21
        '
        'lblCIVAddress
        '
        Me.lblCIVAddress.AutoSize = True
        Me.lblCIVAddress.Location = New System.Drawing.Point(12, 312)
        Me.lblCIVAddress.Name = "lblCIVAddress"
        Me.lblCIVAddress.TabIndex = 22
        Me.lblCIVAddress.Text = "CI-V address (hex)"
        '
        'txtCIVAddress
        '
        Me.txtCIVAddress.Location = New System.Drawing.Point(130, 309)
        Me.txtCIVAddress.Name = "txtCIVAddress"
        Me.txtCIVAddress.Size = New System.Drawing.Size(160, 21)
        Me.txtCIVAddress.TabIndex = 23
        '
        'lblNetAddress
        '
        Me.lblNetAddress.AutoSize = True
        Me.lblNetAddress.Location = New System.Drawing.Point(12, 339)
        Me.lblNetAddress.Name = "lblNetAddress"
        Me.lblNetAddress.TabIndex = 24
        Me.lblNetAddress.Text = "Network address"
        '
        'txtNetAddress
        '
        Me.txtNetAddress.Location = New System.Drawing.Point(130, 336)
        Me.txtNetAddress.Name = "txtNetAddress"
        Me.txtNetAddress.Size = New System.Drawing.Size(160, 21)
        Me.txtNetAddress.TabIndex = 25
        '
        'lblNetPort
        '
        Me.lblNetPort.AutoSize = True
        Me.lblNetPort.Location = New System.Drawing.Point(12, 366)
        Me.lblNetPort.Name = "lblNetPort"
        Me.lblNetPort.TabIndex = 26
        Me.lblNetPort.Text = "Network port"
        '
        'txtNetPort
        '
        Me.txtNetPort.Location = New System.Drawing.Point(130, 363)
        Me.txtNetPort.Name = "txtNetPort"
        Me.txtNetPort.Size = New System.Drawing.Size(160, 21)
        Me.txtNetPort.TabIndex = 27
        '
        'chkAutoModes
        '
        Me.chkAutoModes.AutoSize = True
        Me.chkAutoModes.Location = New System.Drawing.Point(130, 390)
        Me.chkAutoModes.Name = "chkAutoModes"
        Me.chkAutoModes.TabIndex = 28
        Me.chkAutoModes.Text = "Auto modes"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(130, 425)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 29
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(211, 425)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(292, 425)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 31
        Me.btnHelp.Text = "Help"
        '
        'Config
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(444, 460)
        Me.Controls.Add(Me.lblRig)
        Me.Controls.Add(Me.cboRig)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.cboPort)
        Me.Controls.Add(Me.lblSpeed)
        Me.Controls.Add(Me.cboSpeed)
        Me.Controls.Add(Me.lblDataBits)
        Me.Controls.Add(Me.cboDataBits)
        Me.Controls.Add(Me.lblStopBits)
        Me.Controls.Add(Me.cboStopBits)
        Me.Controls.Add(Me.lblParity)
        Me.Controls.Add(Me.cboParity)
        Me.Controls.Add(Me.lblHandshake)
        Me.Controls.Add(Me.cboHandshake)
        Me.Controls.Add(Me.lblDTR)
        Me.Controls.Add(Me.cboDTR)
        Me.Controls.Add(Me.lblRTS)
        Me.Controls.Add(Me.cboRTS)
        Me.Controls.Add(Me.lblWriteDelay)
        Me.Controls.Add(Me.txtWriteDelay)
        Me.Controls.Add(Me.lblPacing)
        Me.Controls.Add(Me.txtPacing)
        Me.Controls.Add(Me.lblCIVAddress)
        Me.Controls.Add(Me.txtCIVAddress)
        Me.Controls.Add(Me.lblNetAddress)
        Me.Controls.Add(Me.txtNetAddress)
        Me.Controls.Add(Me.lblNetPort)
        Me.Controls.Add(Me.txtNetPort)
        Me.Controls.Add(Me.chkAutoModes)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rig Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRig As System.Windows.Forms.Label
    Friend WithEvents cboRig As System.Windows.Forms.ComboBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents cboSpeed As System.Windows.Forms.ComboBox
    Friend WithEvents lblDataBits As System.Windows.Forms.Label
    Friend WithEvents cboDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopBits As System.Windows.Forms.Label
    Friend WithEvents cboStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents lblParity As System.Windows.Forms.Label
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents lblHandshake As System.Windows.Forms.Label
    Friend WithEvents cboHandshake As System.Windows.Forms.ComboBox
    Friend WithEvents lblDTR As System.Windows.Forms.Label
    Friend WithEvents cboDTR As System.Windows.Forms.ComboBox
    Friend WithEvents lblRTS As System.Windows.Forms.Label
    Friend WithEvents cboRTS As System.Windows.Forms.ComboBox
    Friend WithEvents lblWriteDelay As System.Windows.Forms.Label
    Friend WithEvents txtWriteDelay As System.Windows.Forms.TextBox
    Friend WithEvents lblPacing As System.Windows.Forms.Label
    Friend WithEvents txtPacing As System.Windows.Forms.TextBox
    Friend WithEvents lblCIVAddress As System.Windows.Forms.Label
    Friend WithEvents txtCIVAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblNetAddress As System.Windows.Forms.Label
    Friend WithEvents txtNetAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblNetPort As System.Windows.Forms.Label
    Friend WithEvents txtNetPort As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoModes As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
