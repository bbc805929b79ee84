''' <summary>
''' Program, Download and Recall through frmMain's buttons, against the drive stand-in on
''' /dev/ttyUSB0 (stubs/drive.py, started by run.sh), whose maximum current is 3000 mA.
''' </summary>
Public Class DriveTests

    ''' <summary>
    ''' The first test checks that this port is in the list, and ShowOnStandIn relies on that when
    ''' it selects the port.
    ''' </summary>
    Const standIn As String = "/dev/ttyUSB0"

    ''' <summary>
    ''' Shows the form before selecting the port so that the port list is already filled; the caller
    ''' owns the form and disposes it.
    ''' </summary>
    Private Function ShowOnStandIn() As frmMain
        Dim form As New frmMain
        form.Show()
        form.cmbCommPort.SelectedItem = standIn
        Return form
    End Function

    ''' <summary>
    ''' Fails the test if Recall shows any box, so a silent, successful read is needed before the
    ''' fields are returned in run, hold, delay, step-mode order.
    ''' </summary>
    Private Function Recall(ByVal form As frmMain) As String()
        Assert.Empty(CaptionsOf(Sub() form.btnRetrieve.PerformClick()))
        Return Fields(form)
    End Function

    <Fact>
    Public Sub PortListHoldsTheStandInAndIsFilledAgainOnDropDown()
        Using form As New frmMain
            form.Show()
            Assert.Contains(standIn, form.cmbCommPort.Items.Cast(Of String)())
            form.cmbCommPort.Items.Clear()
            ' OnDropDown is protected, so it is called by reflection; it raises DropDown the way
            ' opening the list would, and the list must be filled again.
            GetType(ComboBox).GetMethod("OnDropDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.cmbCommPort, {EventArgs.Empty})
            Assert.Contains(standIn, form.cmbCommPort.Items.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Public Sub ProgramThenRecallGivesBackTheProgrammedValues()
        Using form As frmMain = ShowOnStandIn()
            Enter(form, "1.5", "0.5", "0.1", "1/8")
            Assert.Equal({"Programming Complete"}, CaptionsOf(Sub() form.btnBurn.PerformClick()))
            ' The fields are reset to the startup defaults, so the recall can only match if the
            ' drive sends back what was programmed.
            Enter(form, "0", "0", "0.05", "Full")
            Assert.Equal({"1.5", "0.5", "0.1", "1/8"}, Recall(form))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadThenRecallGivesBackTheDownloadedValues()
        Using form As frmMain = ShowOnStandIn()
            Enter(form, "2.25", "1", "0.255", "1/64")
            Assert.Equal({"Download Complete"}, CaptionsOf(Sub() form.btnDownload.PerformClick()))
            ' The same reset as in the programming test, so the recalled values must come from the
            ' drive.
            Enter(form, "0", "0", "0.05", "Full")
            Assert.Equal({"2.25", "1", "0.255", "1/64"}, Recall(form))
        End Using
    End Sub

    <Fact>
    Public Sub NoPortSelectedSendsNothing()
        Using form As frmMain = ShowOnStandIn()
            ' The drive's settings are read first, so the last line can show that none of the
            ' three clicks changed them.
            Dim before As String() = Recall(form)
            Enter(form, "0.25", "0.25", "0.01", "Half")
            ' Index -1 clears the selection, which every button must catch before it sends
            ' anything.
            form.cmbCommPort.SelectedIndex = -1
            For Each button As Button In {form.btnBurn, form.btnDownload, form.btnRetrieve}
                Assert.Equal({"No Comm Port Selected"}, CaptionsOf(Sub() button.PerformClick()))
            Next
            form.cmbCommPort.SelectedItem = standIn
            Assert.Equal(before, Recall(form))
        End Using
    End Sub

    ''' <summary>
    ''' Each case breaks one field only: 3.001 is over the drive's 3000 mA maximum, 0.004 is a delay
    ''' the form rejects, and "half" is not a number.
    ''' </summary>
    <Theory>
    <InlineData("tbRunCurrent", "3.001")>
    <InlineData("tbDelayTime", "0.004")>
    <InlineData("tbHoldCurrent", "half")>
    Public Sub AnInvalidFieldTurnsSalmonAndLeavesTheDrivesSettings(ByVal field As String, ByVal text As String)
        Using form As frmMain = ShowOnStandIn()
            Dim before As String() = Recall(form)
            Enter(form, "0.25", "0.25", "0.01", "Half")
            ' Controls(field) finds the box by its name among the form's direct children, so each
            ' InlineData name must match such a control.
            form.Controls(field).Text = text
            For Each button As Button In {form.btnBurn, form.btnDownload}
                Assert.Equal({"Invalid Settings"}, CaptionsOf(Sub() button.PerformClick()))
                Assert.Equal(Color.Salmon, form.Controls(field).BackColor)
                ' Only the broken field may be marked; the other two boxes must keep their colour
                ' after each click.
                Assert.Single({form.tbRunCurrent, form.tbHoldCurrent, form.tbDelayTime}.Where(Function(box) box.BackColor = Color.Salmon))
            Next
            Assert.Equal(before, Recall(form))
        End Using
    End Sub

    <Fact>
    Public Sub APortWhoseDriveIsGoneGivesTheErrorAndRestoresTheControls()
        Using form As New frmMain
            form.Show()
            ' The port is added to the list by hand, so every exchange on it fails and each button
            ' must report its own error box.
            form.cmbCommPort.Items.Add("/dev/ttyGONE")
            form.cmbCommPort.SelectedItem = "/dev/ttyGONE"
            Assert.Equal({"Burn Error"}, CaptionsOf(Sub() form.btnBurn.PerformClick()))
            ' After the error, both buttons must be usable again and the progress bar hidden.
            Assert.True(form.btnBurn.Enabled And form.btnRetrieve.Enabled)
            Assert.False(form.ToolStripProgressBar1.Visible)
            Assert.Equal({"Download Error"}, CaptionsOf(Sub() form.btnDownload.PerformClick()))
            Assert.Equal({"Retrieve Error"}, CaptionsOf(Sub() form.btnRetrieve.PerformClick()))
        End Using
    End Sub

End Class
