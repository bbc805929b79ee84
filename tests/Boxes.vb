<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a click that may show modal boxes (message boxes, the About dialog), closes each box it
''' shows and returns their captions in order.
''' </summary>
Module Boxes

    Function CaptionsOf(ByVal click As Action) As List(Of String)
        Dim captions As New List(Of String)
        Dim closed As New List(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If box.Modal AndAlso Not closed.Contains(box) Then
                                           closed.Add(box)
                                           captions.Add(box.Text)
                                           box.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        click()
        timer.Dispose()
        Return captions
    End Function

    ''' <summary>
    ''' Calls WriteSettings or ReadSettings, the methods that File > Save and File > Open hand the
    ''' chosen file name to.
    ''' </summary>
    Function Invoke(ByVal form As frmMain, ByVal method As String, ByVal fname As String) As Object
        Return GetType(frmMain).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {fname})
    End Function

End Module
