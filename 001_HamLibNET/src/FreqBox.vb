Public Class FreqBox

    ''' <summary>
    ''' The frequency in MHz as typed. Form1 checks for empty and non-numeric text itself.
    ''' </summary>
    Public ReadOnly Property Freq As String
        Get
            Return txtFreq.Text
        End Get
    End Property
End Class
