''' <summary>
''' Closes the modal windows that the code under test opens: once a window is open, act runs on
''' it on the window's own thread.
''' </summary>
Friend Module Dialogs
    Sub WhenShown(ByVal act As Action(Of Form))
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim open = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                               If open.Count = 0 Then Return
                               t.Stop()
                               t.Dispose()
                               act(open.Last())
                           End Sub
        t.Start()
    End Sub
End Module
