Public Class RigCaps

    ''' <summary>
    ''' Shows the lines of the rig's capability dump, read-only.
    ''' </summary>
    Public Sub New(ByVal lines As String())

        ' This call is required by the designer.
        InitializeComponent()

        txtCaps.Lines = lines
    End Sub
End Class
