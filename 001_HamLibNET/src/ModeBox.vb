Public Class ModeBox

    ''' <summary>
    ''' modes is Nothing until the rig has sent its mode list; the box then opens empty.
    ''' </summary>
    Public Sub New(ByVal modes As List(Of String))

        ' This call is required by the designer.
        InitializeComponent()

        If modes IsNot Nothing Then
            lstModes.Items.AddRange(modes.ToArray())
        End If
    End Sub

    Public ReadOnly Property Mode As String
        Get
            Return CStr(lstModes.SelectedItem)
        End Get
    End Property

    ''' <summary>
    ''' With no mode chosen there is nothing to set, so the box closes as Cancel.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If lstModes.SelectedItem Is Nothing Then
            DialogResult = DialogResult.Cancel
        Else
            DialogResult = DialogResult.OK
        End If
    End Sub
End Class
