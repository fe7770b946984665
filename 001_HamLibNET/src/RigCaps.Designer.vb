<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RigCaps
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
        Me.txtCaps = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtCaps
        '
        Me.txtCaps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCaps.Font = New System.Drawing.Font("Courier New", 9.0!)
        Me.txtCaps.Location = New System.Drawing.Point(0, 0)
        Me.txtCaps.Multiline = True
        Me.txtCaps.Name = "txtCaps"
        Me.txtCaps.ReadOnly = True
        Me.txtCaps.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCaps.Size = New System.Drawing.Size(800, 450)
        Me.txtCaps.TabIndex = 0
        Me.txtCaps.WordWrap = False
        '
        'RigCaps
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.txtCaps)
        Me.Name = "RigCaps"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rig Caps"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCaps As System.Windows.Forms.TextBox
End Class
