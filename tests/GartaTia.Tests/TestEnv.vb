Imports GartaTia

''' <summary>
''' Shared set-up for the tests: the style, a fresh database, and answering modal dialogs.
''' </summary>
Public Module TestEnv
    ''' <summary>
    ''' Runs answer on the first visible open form of type T while the code under test waits in a
    ''' modal loop (ShowDialog), then stops looking. Returns the timer so a test can stop it.
    ''' </summary>
    Public Function WhenDialog(Of T As Form)(ByVal answer As Action(Of T)) As Timer
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        tm.Stop()
                                        answer(DirectCast(f, T))
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function
End Module
