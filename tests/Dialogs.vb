''' <summary>
''' Works a modal dialog from a timer of the test's own message loop, as a user would.
''' </summary>
Public Module Dialogs

    ''' <summary>
    ''' Runs act once on the first visible open form of type T.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(act As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                If f IsNot Nothing Then
                                    tm.Dispose()
                                    act(f)
                                End If
                            End Sub
        tm.Start()
    End Sub

    Public Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function
End Module
