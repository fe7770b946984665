<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btnConfig = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblRadioMFR = New System.Windows.Forms.Label()
        Me.lblRadioModel = New System.Windows.Forms.Label()
        Me.lblRadioStatus = New System.Windows.Forms.Label()
        Me.lblRadioVersion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.lblFreqA = New System.Windows.Forms.Label()
        Me.lblModeA = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTXRX = New System.Windows.Forms.Label()
        Me.lblSplit = New System.Windows.Forms.Label()
        Me.lblVFO = New System.Windows.Forms.Label()
        Me.lblFreqB = New System.Windows.Forms.Label()
        Me.lblModeB = New System.Windows.Forms.Label()
        Me.lblvfo1 = New System.Windows.Forms.Label()
        Me.lblvfo2 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnA2B = New System.Windows.Forms.Button()
        Me.btnb2a = New System.Windows.Forms.Button()
        Me.btnSwap = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.st_date = New System.Windows.Forms.ToolStripStatusLabel()
        Me.st_time = New System.Windows.Forms.ToolStripStatusLabel()
        Me.st_dllversion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.st_appversion = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnRigCaps = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnConfig
        '
        Me.btnConfig.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfig.Location = New System.Drawing.Point(140, 7)
        Me.btnConfig.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(102, 29)
        Me.btnConfig.TabIndex = 0
        Me.btnConfig.Text = "Config"
        Me.btnConfig.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblRadioMFR, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRadioModel, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRadioStatus, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblRadioVersion, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(250, 19)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(426, 49)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'lblRadioMFR
        '
        Me.lblRadioMFR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRadioMFR.AutoSize = True
        Me.lblRadioMFR.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRadioMFR.ForeColor = System.Drawing.Color.Blue
        Me.lblRadioMFR.Location = New System.Drawing.Point(27, 26)
        Me.lblRadioMFR.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRadioMFR.Name = "lblRadioMFR"
        Me.lblRadioMFR.Size = New System.Drawing.Size(62, 19)
        Me.lblRadioMFR.TabIndex = 0
        Me.lblRadioMFR.Text = "Hamlib"
        '
        'lblRadioModel
        '
        Me.lblRadioModel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRadioModel.AutoSize = True
        Me.lblRadioModel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRadioModel.ForeColor = System.Drawing.Color.Blue
        Me.lblRadioModel.Location = New System.Drawing.Point(120, 26)
        Me.lblRadioModel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRadioModel.Name = "lblRadioModel"
        Me.lblRadioModel.Size = New System.Drawing.Size(68, 19)
        Me.lblRadioModel.TabIndex = 1
        Me.lblRadioModel.Text = "Dummy"
        '
        'lblRadioStatus
        '
        Me.lblRadioStatus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRadioStatus.AutoSize = True
        Me.lblRadioStatus.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRadioStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblRadioStatus.Location = New System.Drawing.Point(199, 26)
        Me.lblRadioStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRadioStatus.Name = "lblRadioStatus"
        Me.lblRadioStatus.Size = New System.Drawing.Size(57, 19)
        Me.lblRadioStatus.TabIndex = 2
        Me.lblRadioStatus.Text = "Stable"
        '
        'lblRadioVersion
        '
        Me.lblRadioVersion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRadioVersion.AutoSize = True
        Me.lblRadioVersion.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRadioVersion.ForeColor = System.Drawing.Color.Blue
        Me.lblRadioVersion.Location = New System.Drawing.Point(309, 26)
        Me.lblRadioVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRadioVersion.Name = "lblRadioVersion"
        Me.lblRadioVersion.Size = New System.Drawing.Size(67, 19)
        Me.lblRadioVersion.TabIndex = 3
        Me.lblRadioVersion.Text = "2022.01"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 19)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Manufacture"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(126, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 19)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Model"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(198, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 19)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Status"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(273, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(139, 19)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Software Version"
        '
        'btnConnect
        '
        Me.btnConnect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnConnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnect.Location = New System.Drawing.Point(140, 44)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(102, 29)
        Me.btnConnect.TabIndex = 2
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = False
        '
        'lblFreqA
        '
        Me.lblFreqA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFreqA.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFreqA.Location = New System.Drawing.Point(104, 82)
        Me.lblFreqA.Name = "lblFreqA"
        Me.lblFreqA.Size = New System.Drawing.Size(248, 65)
        Me.lblFreqA.TabIndex = 3
        Me.lblFreqA.Text = "  "
        Me.lblFreqA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblModeA
        '
        Me.lblModeA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblModeA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModeA.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModeA.Location = New System.Drawing.Point(439, 82)
        Me.lblModeA.Name = "lblModeA"
        Me.lblModeA.Size = New System.Drawing.Size(317, 65)
        Me.lblModeA.TabIndex = 4
        Me.lblModeA.Text = "  "
        Me.lblModeA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblTXRX, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblSplit, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblVFO, 0, 2)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(361, 100)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(72, 100)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'lblTXRX
        '
        Me.lblTXRX.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTXRX.AutoSize = True
        Me.lblTXRX.BackColor = System.Drawing.Color.LimeGreen
        Me.lblTXRX.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTXRX.Location = New System.Drawing.Point(2, 2)
        Me.lblTXRX.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTXRX.Name = "lblTXRX"
        Me.lblTXRX.Size = New System.Drawing.Size(68, 30)
        Me.lblTXRX.TabIndex = 0
        Me.lblTXRX.Text = "TX/RX"
        Me.lblTXRX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSplit
        '
        Me.lblSplit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSplit.AutoSize = True
        Me.lblSplit.BackColor = System.Drawing.Color.LimeGreen
        Me.lblSplit.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplit.Location = New System.Drawing.Point(2, 34)
        Me.lblSplit.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSplit.Name = "lblSplit"
        Me.lblSplit.Size = New System.Drawing.Size(68, 30)
        Me.lblSplit.TabIndex = 1
        Me.lblSplit.Text = "Split"
        Me.lblSplit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVFO
        '
        Me.lblVFO.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVFO.AutoSize = True
        Me.lblVFO.BackColor = System.Drawing.Color.LimeGreen
        Me.lblVFO.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVFO.Location = New System.Drawing.Point(2, 66)
        Me.lblVFO.Margin = New System.Windows.Forms.Padding(0)
        Me.lblVFO.Name = "lblVFO"
        Me.lblVFO.Size = New System.Drawing.Size(68, 32)
        Me.lblVFO.TabIndex = 2
        Me.lblVFO.Text = "VFO"
        Me.lblVFO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFreqB
        '
        Me.lblFreqB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFreqB.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFreqB.Location = New System.Drawing.Point(104, 148)
        Me.lblFreqB.Name = "lblFreqB"
        Me.lblFreqB.Size = New System.Drawing.Size(248, 65)
        Me.lblFreqB.TabIndex = 9
        Me.lblFreqB.Text = "  "
        Me.lblFreqB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblModeB
        '
        Me.lblModeB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblModeB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModeB.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModeB.Location = New System.Drawing.Point(439, 148)
        Me.lblModeB.Name = "lblModeB"
        Me.lblModeB.Size = New System.Drawing.Size(317, 65)
        Me.lblModeB.TabIndex = 10
        Me.lblModeB.Text = "  "
        Me.lblModeB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblvfo1
        '
        Me.lblvfo1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblvfo1.AutoSize = True
        Me.lblvfo1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblvfo1.Location = New System.Drawing.Point(39, 4)
        Me.lblvfo1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblvfo1.Name = "lblvfo1"
        Me.lblvfo1.Size = New System.Drawing.Size(59, 19)
        Me.lblvfo1.TabIndex = 11
        Me.lblvfo1.Text = "  VFO1"
        Me.lblvfo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblvfo2
        '
        Me.lblvfo2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblvfo2.AutoSize = True
        Me.lblvfo2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblvfo2.Location = New System.Drawing.Point(39, 107)
        Me.lblvfo2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblvfo2.Name = "lblvfo2"
        Me.lblvfo2.Size = New System.Drawing.Size(59, 19)
        Me.lblvfo2.TabIndex = 12
        Me.lblvfo2.Text = "  VFO2"
        Me.lblvfo2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(59, 45)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 28)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(185, 222)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(415, 19)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Double click  Frequency or Mode to enter a new value"
        Me.Label5.Visible = False
        '
        'btnA2B
        '
        Me.btnA2B.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnA2B.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnA2B.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnA2B.Location = New System.Drawing.Point(23, 28)
        Me.btnA2B.Margin = New System.Windows.Forms.Padding(0)
        Me.btnA2B.Name = "btnA2B"
        Me.btnA2B.Size = New System.Drawing.Size(75, 25)
        Me.btnA2B.TabIndex = 15
        Me.btnA2B.Text = "A >> B"
        Me.btnA2B.UseVisualStyleBackColor = False
        '
        'btnb2a
        '
        Me.btnb2a.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnb2a.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnb2a.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnb2a.Location = New System.Drawing.Point(23, 53)
        Me.btnb2a.Margin = New System.Windows.Forms.Padding(0)
        Me.btnb2a.Name = "btnb2a"
        Me.btnb2a.Size = New System.Drawing.Size(75, 25)
        Me.btnb2a.TabIndex = 16
        Me.btnb2a.Text = "B >> A"
        Me.btnb2a.UseVisualStyleBackColor = False
        '
        'btnSwap
        '
        Me.btnSwap.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSwap.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSwap.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSwap.Location = New System.Drawing.Point(23, 78)
        Me.btnSwap.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSwap.Name = "btnSwap"
        Me.btnSwap.Size = New System.Drawing.Size(75, 25)
        Me.btnSwap.TabIndex = 17
        Me.btnSwap.Text = "Swap"
        Me.btnSwap.UseVisualStyleBackColor = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.st_date, Me.st_time, Me.st_dllversion, Me.st_appversion})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 255)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 26)
        Me.StatusStrip1.TabIndex = 18
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'st_date
        '
        Me.st_date.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.st_date.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.st_date.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.st_date.Name = "st_date"
        Me.st_date.Size = New System.Drawing.Size(20, 21)
        Me.st_date.Text = "  "
        '
        'st_time
        '
        Me.st_time.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.st_time.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.st_time.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.st_time.Name = "st_time"
        Me.st_time.Size = New System.Drawing.Size(20, 21)
        Me.st_time.Text = "  "
        '
        'st_dllversion
        '
        Me.st_dllversion.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.st_dllversion.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.st_dllversion.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.st_dllversion.Name = "st_dllversion"
        Me.st_dllversion.Size = New System.Drawing.Size(20, 21)
        Me.st_dllversion.Text = "  "
        '
        'st_appversion
        '
        Me.st_appversion.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.st_appversion.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.st_appversion.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.st_appversion.Name = "st_appversion"
        Me.st_appversion.Size = New System.Drawing.Size(709, 21)
        Me.st_appversion.Spring = True
        Me.st_appversion.Text = "  "
        Me.st_appversion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'btnRigCaps
        '
        Me.btnRigCaps.BackColor = System.Drawing.SystemColors.Control
        Me.btnRigCaps.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRigCaps.Location = New System.Drawing.Point(0, 221)
        Me.btnRigCaps.Name = "btnRigCaps"
        Me.btnRigCaps.Size = New System.Drawing.Size(179, 29)
        Me.btnRigCaps.TabIndex = 19
        Me.btnRigCaps.Text = "Show Rig Caps"
        Me.btnRigCaps.UseVisualStyleBackColor = False
        Me.btnRigCaps.Visible = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblvfo1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.lblvfo2, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.btnA2B, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnSwap, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.btnb2a, 0, 2)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 82)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(98, 131)
        Me.TableLayoutPanel3.TabIndex = 20
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Location = New System.Drawing.Point(59, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 29)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "Test"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Bisque
        Me.ClientSize = New System.Drawing.Size(784, 281)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.btnRigCaps)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblModeB)
        Me.Controls.Add(Me.lblFreqB)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.lblModeA)
        Me.Controls.Add(Me.lblFreqA)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.btnConfig)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "Form1"
        Me.Text = "Hamlib Rig Control Test"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnConfig As Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblRadioMFR As Label
    Friend WithEvents lblRadioModel As Label
    Friend WithEvents lblRadioStatus As Label
    Friend WithEvents lblRadioVersion As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents btnConnect As Button
    Friend WithEvents lblFreqA As Label
    Friend WithEvents lblModeA As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblTXRX As Label
    Friend WithEvents lblSplit As Label
    Friend WithEvents lblVFO As Label
    Friend WithEvents lblFreqB As Label
    Friend WithEvents lblModeB As Label
    Friend WithEvents lblvfo1 As Label
    Friend WithEvents lblvfo2 As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents btnA2B As Button
    Friend WithEvents btnb2a As Button
    Friend WithEvents btnSwap As Button
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents st_date As ToolStripStatusLabel
    Friend WithEvents st_time As ToolStripStatusLabel
    Friend WithEvents st_dllversion As ToolStripStatusLabel
    Friend WithEvents st_appversion As ToolStripStatusLabel
    Friend WithEvents Timer1 As Timer
    Friend WithEvents btnRigCaps As Button
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Button1 As Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
