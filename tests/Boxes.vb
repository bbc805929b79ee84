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

    ''' <summary>
    ''' Enter fills the four settings fields (run, hold, delay, step mode); Fields reads them in that order.
    ''' </summary>
    Sub Enter(ByVal form As frmMain, ByVal run As String, ByVal hold As String, ByVal delay As String, ByVal stepMode As String)
        form.tbRunCurrent.Text = run
        form.tbHoldCurrent.Text = hold
        form.tbDelayTime.Text = delay
        form.cmbStepMode.Text = stepMode
    End Sub

    Function Fields(ByVal form As frmMain) As String()
        Return {form.tbRunCurrent.Text, form.tbHoldCurrent.Text, form.tbDelayTime.Text, form.cmbStepMode.Text}
    End Function

End Module
