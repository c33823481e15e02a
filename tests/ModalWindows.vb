<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module ModalWindows
    ''' <summary>
    ''' Runs the action while a timer closes the first modal window that it opens; returns that
    ''' window, or Nothing when none opened.
    ''' </summary>
    Function CloseModal(ByVal action As Action) As Form
        Dim seen As Form = Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms
                                           If f.Modal AndAlso seen Is Nothing Then seen = f : f.Close() : Exit For
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return seen
    End Function
End Module
