' The form edits four drive settings (run current, hold current, delay time and step mode) and
' moves them to and from a device through the cComm port object, or to and from a text file.
' Download and burn first ask the device for its maximum current and store it in maxCurrent, and
' ValidateSettings uses that value as the upper current limit, so retrieving it must come before
' validating. Values go out multiplied by 1000 in a comma-separated line that starts with D or B
' and ends in a carriage return, and retrieve divides by 1000 to undo this. Step mode travels as a
' step size, which ConvertIndexToStep and ConvertStepToIndex map to and from the dropdown index.
#Region "Imports"

Imports System.IO

#End Region

Public Class frmMain

#Region "Constants"
    'Maximum and minimum values that are acceptable
    Const minDelay As Double = 5 / 1000
    Const maxDelay As Double = 255 / 1000

#End Region

#Region "Form Variables"

    'The maximum current
    Dim maxCurrent As Double
    'Used for form validation
    Dim normColor, errColor As Color
    'Class to communicate with comm port
    Dim commPort As New cComm

#End Region

    'Initialization of the windows form
#Region "On Form Load"
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Set the default dropdown selections
        cmbStepMode.SelectedIndex = 0

        'Anchor the logo to the top right corner
        PictureBox1.BackColor = MenuStrip1.BackColor
        PictureBox1.Image = ImageList1.Images.Item(0)
        PictureBox1.Size = New Size(162, 22)
        ' The position is worked out once, at load, from the form width at that moment: for a form
        ' 800 wide the logo sits at x = 618.
        PictureBox1.Location = New Point(Me.Size.Width - 182, 2)

        'Initialize the colors used for validation
        normColor = tbRunCurrent.BackColor
        ' normColor is the text box's starting colour, so ValidateSettings can put fields back to
        ' it before it marks errors again.
        errColor = Color.Salmon

        'Setup the tool tips
        ToolTip1.SetToolTip(tbRunCurrent, "The RMS current when stepping")
        ToolTip1.SetToolTip(tbHoldCurrent, "The RMS current when not stepping")
        ToolTip1.SetToolTip(cmbStepMode, "The step mode")
        ToolTip1.SetToolTip(tbDelayTime, "The delay between when a step is taken and" & vbCr & _
                            "when the current is changed to the hold value" & vbCr & _
                            "Range: " & minDelay.ToString & " to " & maxDelay.ToString & " seconds")

        'Populate the comm port list from using the comm port
        PopulateCommPorts()
        ' When no port is found the list is empty, and setting SelectedIndex to 0 on an empty list
        ' would throw, so the selection is skipped.
        If cmbCommPort.Items.Count > 0 Then
            cmbCommPort.SelectedIndex = 0
        End If
        tbRunCurrent.Text = "0"
        tbHoldCurrent.Text = "0"
        ' These defaults pass validation once a maximum is known: 0 is inside 0..maxCurrent, and
        ' 0.05 is inside 0.005..0.255.
        tbDelayTime.Text = "0.05"
    End Sub
#End Region

#Region "Close Button"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Download Settings"
    ''' <summary>
    ''' Sends the settings for a "D" download. Three checks must pass first: a port is chosen, the
    ''' device reports a non-zero maximum current, and every field validates. Any exception along
    ''' the way, including a parse failure, ends up in the single Catch.
    ''' </summary>
    Private Sub DownloadSettings()
        'Attempt to download the settings from the drive
        Try
            If cmbCommPort.Text = "" Then
                MessageBox.Show("You must select a comm port", "No Comm Port Selected", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The device reports its maximum in thousandths, so a reply of 2500 gives maxCurrent =
            ' 2.5, the same unit as the text boxes.
            maxCurrent = commPort.RetrieveMaxCurrent(cmbCommPort.Text) / 1000

            ' A maximum of exactly zero is taken to mean no usable reply. It also has to stop
            ' here, because with maxCurrent = 0 only currents of 0 could pass validation.
            If maxCurrent = 0.0 Then
                MessageBox.Show("Download Failure, check all connections and try again.", "Download Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If ValidateSettings() Then

                'Format the string
                Dim sInputString As String = "D"
                ' Worked example: run 1.5, hold 0.5, delay 0.05 and step index 2 build the string
                ' "D1500,500,50,16" followed by a carriage return.
                Dim runValue As Double = Double.Parse(tbRunCurrent.Text) * 1000
                sInputString &= runValue.ToString & ","

                Dim holdValue As Double = Double.Parse(tbHoldCurrent.Text) * 1000
                sInputString &= holdValue.ToString & ","

                Dim delayValue As Double = Double.Parse(tbDelayTime.Text) * 1000
                sInputString &= delayValue.ToString & ","

                ' The device receives the step size, not the dropdown index: index 2 is sent as
                ' 16.
                sInputString &= ConvertIndexToStep(cmbStepMode.SelectedIndex) & vbCr

                Dim ret As Boolean = commPort.SendDownload(cmbCommPort.Text, sInputString)
                If ret Then
                    MessageBox.Show("Download Completed successfully", "Download Complete", MessageBoxButtons.OK, MessageBoxIcon.None)
                Else
                    MessageBox.Show("Download Failure, check all connections and try again.", "Download Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Fields in red are invalid, please correct and try again.", "Invalid Settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("An error occured when attempting to download the program.", "Download Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
#End Region

#Region "Burn Settings"
    ''' <summary>
    ''' Sends the settings for a "B" burn. It runs the same checks and builds the same string as
    ''' DownloadSettings, but also shows progress. btnBurn and btnRetrieve are disabled after the
    ''' port check and turned back on at every later exit: the zero-maximum exit, the normal end and
    ''' the Catch.
    ''' </summary>
    Private Sub BurnSettings()
        'Attempt to download the settings from the drive
        Try
            If cmbCommPort.Text = "" Then
                MessageBox.Show("You must select a comm port", "No Comm Port Selected", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ToolStripStatusLabel1.Text = "Downloading Program"
            'Fix the gui controls
            btnBurn.Enabled = False
            btnRetrieve.Enabled = False
            ' The bar runs from 0 to 7. It moves to 1 through 4 as each field is added, then jumps
            ' to 7 once SendBurn returns.
            ToolStripProgressBar1.Maximum = 7
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Step = 1
            ToolStripProgressBar1.Style = ProgressBarStyle.Continuous
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Visible = True
            ' The work runs on the UI thread and never yields, so each Refresh is what makes the
            ' status text and the bar repaint before the next blocking step.
            Me.Refresh()

            maxCurrent = commPort.RetrieveMaxCurrent(cmbCommPort.Text) / 1000

            If maxCurrent = 0.0 Then
                MessageBox.Show("Burn Failure, check all connections and try again.", "Burn Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ToolStripStatusLabel1.Text = "Ready..."
                btnBurn.Enabled = True
                btnRetrieve.Enabled = True
                ToolStripProgressBar1.Visible = False
                Me.Refresh()
                Exit Sub
            End If

            If ValidateSettings() Then

                'Format the string
                Dim sInputString As String = "B"
                ToolStripProgressBar1.Value = 1
                Me.Refresh()
                Dim runValue As Double = Double.Parse(tbRunCurrent.Text) * 1000
                sInputString &= runValue.ToString & ","
                ToolStripProgressBar1.Value = 2
                Me.Refresh()
                Dim holdValue As Double = Double.Parse(tbHoldCurrent.Text) * 1000
                sInputString &= holdValue.ToString & ","
                ToolStripProgressBar1.Value = 3
                Me.Refresh()
                Dim delayValue As Double = Double.Parse(tbDelayTime.Text) * 1000
                sInputString &= delayValue.ToString & ","
                ToolStripProgressBar1.Value = 4
                Me.Refresh()
                sInputString &= ConvertIndexToStep(cmbStepMode.SelectedIndex) & vbCr


                Dim ret As Boolean = commPort.SendBurn(cmbCommPort.Text, sInputString)
                ToolStripProgressBar1.Value = 7
                Me.Refresh()
                If ret Then
                    MessageBox.Show("Program Completed successfully", "Programming Complete", MessageBoxButtons.OK, MessageBoxIcon.None)
                Else
                    MessageBox.Show("Program Failure, check all connections and try again.", "Program Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Fields in red are invalid, please correct and try again.", "Invalid Settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            'Reset the controls
            ToolStripStatusLabel1.Text = "Ready..."
            btnBurn.Enabled = True
            btnRetrieve.Enabled = True
            ToolStripProgressBar1.Visible = False
            Me.Refresh()
        Catch ex As Exception
            MessageBox.Show("An error occured when attempting to program the drive.", "Burn Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ToolStripStatusLabel1.Text = "Ready..."
            btnBurn.Enabled = True
            btnRetrieve.Enabled = True
            ToolStripProgressBar1.Visible = False
            Me.Refresh()
        End Try


    End Sub
#End Region

#Region "Validate Settings"
    ''' <summary>
    ''' Checks all three text fields and colours every bad one, instead of stopping at the first. It
    ''' returns True only when none failed. It reads maxCurrent, so the caller must set that first.
    ''' </summary>
    Private Function ValidateSettings() As Boolean
        Try

            'Provide some error checking on the values

            'Flag indicating if its chill
            Dim bError As Boolean = False

            'First make sure that everything is color normal
            For Each ctrl In Me.Controls
                ' Only text boxes found directly in Me.Controls are reset here.
                If TypeOf ctrl Is TextBox Then ctrl.BackColor = normColor
            Next

            Dim fieldValue As Double

            'Check the RunCurrent value
            If Double.TryParse(tbRunCurrent.Text, fieldValue) Then
                ' Currents must lie in 0..maxCurrent, ends included. With maxCurrent 2.5, "2.5"
                ' passes and "3" or "-1" fails. Text that does not parse fails too, through the
                ' Else branch.
                If (fieldValue > maxCurrent) Or (fieldValue < 0) Then
                    tbRunCurrent.BackColor = errColor
                    bError = True
                End If
            Else
                tbRunCurrent.BackColor = errColor
                bError = True
            End If

            'Check the HoldCurrent value
            If Double.TryParse(tbHoldCurrent.Text, fieldValue) Then
                If (fieldValue > maxCurrent) Or (fieldValue < 0) Then
                    tbHoldCurrent.BackColor = errColor
                    bError = True
                End If
            Else
                tbHoldCurrent.BackColor = errColor
                bError = True
            End If

            'Check the DelayTime value
            If Double.TryParse(tbDelayTime.Text, fieldValue) Then
                ' The delay must lie in 0.005..0.255 seconds, ends included: "0.05" passes and
                ' "0.3" fails.
                If (fieldValue > maxDelay) Or (fieldValue < minDelay) Then
                    tbDelayTime.BackColor = errColor
                    bError = True
                End If
            Else
                tbDelayTime.BackColor = errColor
                bError = True
            End If

            'StepMode is ok provided it is in the list

            If bError Then
                ' The flag is checked only after all three fields, so every bad field is already
                ' coloured when the user sees the message.
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in Validation", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "Download Button"
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        DownloadSettings()
    End Sub
#End Region

#Region "Burn Button"
    Private Sub btnBurn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBurn.Click
        BurnSettings()
    End Sub
#End Region

#Region "Exit Menu"
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
#End Region

#Region "Comm Ports"

#Region "Populate Comm Ports"
    ''' <summary>
    ''' Rebuilds the port list from scratch each time, so ports that have disappeared drop out and
    ''' the same port is not listed twice.
    ''' </summary>
    Private Sub PopulateCommPorts()
        Dim Ports() As String = Nothing
        cmbCommPort.Items.Clear()

        Ports = commPort.FindAvailablePorts()

        For Each port In Ports
            cmbCommPort.Items.Add(port)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' The list is refreshed every time the dropdown opens, so ports plugged in after the form
    ''' loaded still show up.
    ''' </summary>
    Private Sub cmbCommPort_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCommPort.DropDown
        PopulateCommPorts()
    End Sub

#End Region

#Region "Retrieve Settings"
    ''' <summary>
    ''' Reads the settings back from the device and shows them. The fields are cleared first, so a
    ''' failed read leaves them blank instead of showing old values that could be mistaken for the
    ''' device's.
    ''' </summary>
    Private Sub btnRetrieve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetrieve.Click

        Try
            Dim values() As String = Nothing
            Dim value As String

            If cmbCommPort.Text = "" Then
                MessageBox.Show("You must select a comm port", "No Comm Port Selected", MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            tbDelayTime.Text = ""
            tbRunCurrent.Text = ""
            tbHoldCurrent.Text = ""
            cmbStepMode.Text = ""


            Me.Refresh()
            value = commPort.RetrieveSettings(cmbCommPort.Text)

            'Bit of a hack here but this solves it
            value = value.Substring(2)
            ' Together with the Substring(2) above, this removes two leading characters and one
            ' trailing one. A reply of two prefix characters, "1500,500,50,16" and a terminator
            ' therefore leaves just the four comma-separated numbers.
            value = value.Substring(0, value.Length - 1)
            values = value.Split(","c)


            'Correct for scaling
            tbRunCurrent.Text = CStr(Double.Parse(values(0)) / 1000)
            tbHoldCurrent.Text = CStr(Double.Parse(values(1)) / 1000)
            tbDelayTime.Text = CStr(Double.Parse(values(2)) / 1000)

            ' The step size is parsed as a Double and then CInt, so "16" and "16.0" both give
            ' index 2. A size that is not in the table maps to index 0.
            cmbStepMode.SelectedIndex = ConvertStepToIndex(CInt(Double.Parse(values(3))))

        Catch ex As Exception
            ' A short reply, a missing field or text that does not parse all land here, and the
            ' fields stay blank.
            MessageBox.Show("An error occured in retreiving the settings, check all connections", "Retrieve Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Save Settings"
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Try
            SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
            SaveFileDialog1.FileName = ""
            Dim fname As String

            If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                fname = SaveFileDialog1.FileName
                'Do what ever you need here to put your data in the file
                WriteSettings(fname)
            End If
        Catch ex As Exception
            ' If the exception message says the file name is invalid, the FileName is cleared and
            ' the dialog is shown once more. Any other error just shows a message.
            If ex.Message.Contains("is not a valid file name.") Then
                SaveFileDialog1.FileName = ""
                Dim fname As String

                If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                    fname = SaveFileDialog1.FileName
                    'Do what ever you need here to put your data in the file
                    WriteSettings(fname)
                End If
            Else
                MessageBox.Show("An error occurred when attempting to save the file.", "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes one "Label: value" line per setting, taking the text straight from the controls
    ''' without validating it. Step mode is written as the dropdown's text so that ReadSettings can
    ''' find it again by item text.
    ''' </summary>
    Private Sub WriteSettings(ByVal fname As String)
        ' StreamWriter with only a path replaces any existing file of that name.
        Dim w As New StreamWriter(fname)

        'The text in the beginning of the line should always be aligned so it can be skipped like convert below
        w.WriteLine("Run Current: " & tbRunCurrent.Text)
        w.WriteLine("Hold Current: " & tbHoldCurrent.Text)
        w.WriteLine("Delay Time: " & tbDelayTime.Text)
        w.WriteLine("Step Mode: " & cmbStepMode.Text)
        w.Close()
    End Sub

    ''' <summary>
    ''' Reads the four lines in the order WriteSettings writes them. Each value is the text starting
    ''' two characters after the last colon, skipping ": ", so "Run Current: 1.5" gives "1.5". With
    ''' fewer than four lines ReadLine returns Nothing and Substring throws; the caller's Catch
    ''' reports that.
    ''' </summary>
    Private Sub ReadSettings(ByVal fname As String)

        Dim sText As String

        Using r As New StreamReader(fname)

            sText = r.ReadLine()
            ' A line with no colon gives LastIndexOf = -1 and a start of 1, so only its first
            ' character is dropped.
            sText = sText.Substring(sText.LastIndexOf(":") + 2)

            tbRunCurrent.Text = sText

            sText = r.ReadLine()
            sText = sText.Substring(sText.LastIndexOf(":") + 2)

            tbHoldCurrent.Text = sText

            sText = r.ReadLine()
            sText = sText.Substring(sText.LastIndexOf(":") + 2)

            tbDelayTime.Text = sText

            sText = r.ReadLine()
            sText = sText.Substring(sText.LastIndexOf(":") + 2)

            'check to make sure value exists
            If cmbStepMode.Items.IndexOf(sText) = -1 Then
                ' A step mode text that matches no item falls back to the first item, after a
                ' warning.
                MessageBox.Show("Invalid Step mode in file", "Invalid File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cmbStepMode.SelectedIndex = 0
            Else
                cmbStepMode.SelectedIndex = cmbStepMode.Items.IndexOf(sText)
            End If


        End Using

    End Sub

    ''' <summary>
    ''' Maps indexes 0 to 6 to step sizes that halve from 64 down to 1, so index 3 gives 8. Any
    ''' other index, for example -1 when nothing is selected, reaches the end and returns the
    ''' Integer default of 0.
    ''' </summary>
    Private Function ConvertIndexToStep(ByVal index As Integer) As Integer

        Select Case index
            Case 0
                Return 64
            Case 1
                Return 32
            Case 2
                Return 16
            Case 3
                Return 8
            Case 4
                Return 4
            Case 5
                Return 2
            Case 6
                Return 1
        End Select

    End Function

    ''' <summary>
    ''' The reverse of ConvertIndexToStep: 8 gives 3. A step size not in the table returns the
    ''' default 0, which selects the first item.
    ''' </summary>
    Private Function ConvertStepToIndex(ByVal stepsize As Integer) As Integer

        Select Case stepsize
            Case 64
                Return 0
            Case 32
                Return 1
            Case 16
                Return 2
            Case 8
                Return 3
            Case 4
                Return 4
            Case 2
                Return 5
            Case 1
                Return 6
        End Select


    End Function

#End Region

#Region "Open Settings"
    ''' <summary>
    ''' Only the three text boxes are cleared, because ReadSettings always sets the step mode,
    ''' either from the file or to the first item.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Try
            OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"

            If (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
                Dim fname = OpenFileDialog1.FileName

                tbDelayTime.Text = ""
                tbRunCurrent.Text = ""
                tbHoldCurrent.Text = ""

                Me.Refresh()
                'Do what ever you need here to read the settings from the file
                ReadSettings(fname)
            End If
        Catch ex As Exception
            MessageBox.Show("An error occurred when attempting to open the file.", "File Open Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Help Menu"
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' ShowDialog makes the About form modal, so the main form waits until it closes.
        Dim myform As FormAbout = New FormAbout
        myform.ShowDialog()

    End Sub

    Private Sub DCM4826XToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DCM4826XToolStripMenuItem.Click
        Try
            ' The manual is a PDF in the application's own folder, opened with whatever program
            ' the system associates with it.
            Process.Start(My.Application.Info.DirectoryPath & "\DCM4826X manual.pdf")
        Catch ex As Exception
            ' Errors are told apart by exact, whole-message comparison. Any other wording,
            ' including a message with a trailing period, falls through to the generic message.
            If ex.Message = "The system cannot find the file specified" Then
                MessageBox.Show("Unable to find Hardware Manual.")
            ElseIf ex.Message = "No application is associated with the specified file for this operation" Then
                MessageBox.Show("You must have Adobe Acrobat Reader installed on your machine to view this file.")
            Else
                MessageBox.Show("Unable to display Hardware Manual.")
            End If
        End Try
    End Sub

    Private Sub Size17IntegratedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Size17IntegratedToolStripMenuItem.Click
        Try
            ' Opens the second manual the same way, with the same message-based error handling as
            ' the handler above.
            Process.Start(My.Application.Info.DirectoryPath & "\Size 17 integrated PDE manual.pdf")
        Catch ex As Exception
            If ex.Message = "The system cannot find the file specified" Then
                MessageBox.Show("Unable to find Hardware Manual.")
            ElseIf ex.Message = "No application is associated with the specified file for this operation" Then
                MessageBox.Show("You must have Adobe Acrobat Reader installed on your machine to view this file.")
            Else
                MessageBox.Show("Unable to display Hardware Manual.")
            End If
        End Try
    End Sub

#End Region

End Class
