''' <summary>
''' Runs every test's Windows Forms work on one UI thread, as the programs do, and pumps its
''' messages while a test waits for something to happen.
''' </summary>
Module UI
    Private ReadOnly work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private ReadOnly thread As Threading.Thread = StartThread()

    Private Function StartThread() As Threading.Thread
        Dim t As New Threading.Thread(Sub()
                                          For Each a As Action In work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
        t.IsBackground = True
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Runs the action on the UI thread and rethrows what it threw.</summary>
    Public Sub Run(action As Action)
        Dim failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim done As New Threading.ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Pumps messages until the condition holds or the seconds run out; answers the condition.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until condition() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return condition()
    End Function
End Module

''' <summary>Finds the program's forms and controls as a user sees them.</summary>
Module Find
    ''' <summary>Runs the action on the first shown form of type T once it appears (a modal dialog included).</summary>
    Public Sub WhenShown(Of T As Form)(action As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is T AndAlso f.Visible Then
                                           timer.Stop()
                                           timer.Dispose()
                                           action(CType(f, T))
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub
End Module
