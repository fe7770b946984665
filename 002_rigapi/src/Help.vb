Public Class Help

    ''' <summary>
    ''' The relative file name resolves against the working directory, and a missing file throws
    ''' here.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        RichTextBox1.LoadFile("Rig Setup Help File.rtf")
    End Sub
End Class
