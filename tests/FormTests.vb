''' <summary>
''' Checks frmMain without a drive: its defaults at startup, saving and opening settings files, the
''' Help menu and closing the window. A settings file holds four labelled lines in run, hold, delay,
''' step-mode order. WriteSettings and ReadSettings are reached by reflection through Boxes.Invoke,
''' and CaptionsOf catches and closes any boxes they show.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub MainWindowOpensWithItsDefaults()
        Using form As New frmMain
            form.Show()
            Assert.Equal("Lanvidor Zalmezo PDE User Interface", form.Text)
            Assert.Equal({"0", "0", "0.05", "Full"}, Fields(form))
            ' The list must equal GetPortNames in the same order, and the first port must be
            ' selected.
            Assert.Equal(IO.Ports.SerialPort.GetPortNames(), form.cmbCommPort.Items.Cast(Of String)())
            Assert.Equal(0, form.cmbCommPort.SelectedIndex)
            Assert.Equal("The RMS current when stepping", form.ToolTip1.GetToolTip(form.tbRunCurrent))
            Assert.Equal(New Size(162, 22), form.PictureBox1.Image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesTheFourLinesAndOpenReadsThemBack()
        ' GetTempFileName creates an empty file, so this Save overwrites a file that already
        ' exists.
        Dim fname As String = IO.Path.GetTempFileName()
        Using form As New frmMain
            form.Show()
            Enter(form, "1.5", "0.5", "0.1", "1/8")
            Invoke(form, "WriteSettings", fname)
        End Using
        ' Each line is a label, a colon and a space, then the field's text exactly as entered.
        Assert.Equal({"Run Current: 1.5", "Hold Current: 0.5", "Delay Time: 0.1", "Step Mode: 1/8"}, IO.File.ReadAllLines(fname))
        Using form As New frmMain
            form.Show()
            Invoke(form, "ReadSettings", fname)
            Assert.Equal({"1.5", "0.5", "0.1", "1/8"}, Fields(form))
        End Using
    End Sub

    <Fact>
    Public Sub OpenWithAnUnlistedStepModeSelectsFullAndOneTooShortLeavesTheFileClosed()
        Dim fname As String = IO.Path.GetTempFileName()
        ' Only the step mode is bad here; the other three lines hold acceptable values.
        IO.File.WriteAllLines(fname, {"Run Current: 1", "Hold Current: 0.5", "Delay Time: 0.1", "Step Mode: 1/3"})
        Using form As New frmMain
            form.Show()
            form.cmbStepMode.Text = "1/8"
            ' ReadSettings reports the unlisted mode in one box and falls back to Full instead of
            ' keeping the earlier 1/8.
            Assert.Equal({"Invalid File"}, CaptionsOf(Sub() Invoke(form, "ReadSettings", fname)))
            Assert.Equal("Full", form.cmbStepMode.Text)
        End Using
        ' Open fails on a file of two lines; File > Save to that file then works.
        IO.File.WriteAllLines(fname, {"Run Current: 1", "Hold Current: 0.5"})
        Using form As New frmMain
            form.Show()
            ' A two-line file makes ReadSettings throw, and reflection wraps the error in its own
            ' exception type, so ThrowsAny accepts any type; the write that follows must still
            ' succeed.
            Assert.ThrowsAny(Of Exception)(Function() Invoke(form, "ReadSettings", fname))
            Invoke(form, "WriteSettings", fname)
        End Using
        ' The write must replace the two short lines with the full four.
        Assert.Equal(4, IO.File.ReadAllLines(fname).Length)
    End Sub

    <Fact>
    Public Sub HelpAboutOpensTheAboutDialog()
        Using form As New frmMain
            form.Show()
            Assert.Equal({"About"}, CaptionsOf(Sub() form.AboutToolStripMenuItem.PerformClick()))
        End Using
    End Sub

    ' The program opens the manuals from its own folder (My.Application.Info.DirectoryPath); the
    ' tests' entry program is the test runner, so the folder is taken from frmMain's assembly.
    <Fact>
    Public Sub HelpManualsLieInTheProgramsFolder()
        Dim folder As String = IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
        Assert.True(IO.File.Exists(IO.Path.Combine(folder, "DCM4826X manual.pdf")))
        Assert.True(IO.File.Exists(IO.Path.Combine(folder, "Size 17 integrated PDE manual.pdf")))
    End Sub

    <Fact>
    Public Sub CloseButtonAndFileExitCloseTheWindow()
        ' No Using block here, because the click itself must dispose the form, and IsDisposed
        ' confirms that it did.
        Dim form As New frmMain
        form.Show()
        form.btnClose.PerformClick()
        Assert.True(form.IsDisposed)
        form = New frmMain
        form.Show()
        form.ExitToolStripMenuItem.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

End Class
