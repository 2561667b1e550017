''' <summary>Import, block definition, Process and its errors, and the last folder at start.</summary>
Public Class DataTests
    Inherits FormTests

    ' Clicks Process and returns the error message it shows, if any.
    Private Function Process() As String
        Dim message As String = Nothing
        ' Using disposes the timer when no Error box comes, so it cannot answer a box opened later
        ' by another step.
        Using WhenShown("Error", Sub(box)
                                     message = MessageText(box)
                                     ClickButton(box, "OK")
                                 End Sub)
            form.butProcess.PerformClick()
        End Using
        Return message
    End Function

    Private Function Blocks() As String()
        ' Spaces around the commas are trimmed, so an output line such as "1,  1" compares as
        ' "1,1".
        Return File.ReadAllLines(form.txtOutput.Text).Select(Function(l) String.Join(",", l.Split(","c).Select(Function(f) f.Trim()))).ToArray()
    End Function

    <Test>
    Public Sub ImportFillsInputAndOutputAndRemembersTheFile()
        ' A first file with a title line and no reading is read too.
        Import(form.butImpDataFile, "flow.csv", "Time,Flow")
        ' A file with only a title line still reaches the ready state.
        Assert.That(form.lblStatusDisplay.Text, [Is].EqualTo("Initialisation Complete!" & vbLf & "Process When Ready..."))

        Dim file As String = Import(form.butImpDataFile, "flow.csv", "Time,Flow", "1,2.5", "2,3.5")

        Assert.That(form.txtInput.Text, [Is].EqualTo(file))
        ' The output goes to the input's folder under the same name with the extension ".out".
        Assert.That(form.txtOutput.Text, [Is].EqualTo(Path.Combine(folder, "flow.out")))
        Assert.That(form.lblStatusDisplay.Text, [Is].EqualTo("Initialisation Complete!" & vbLf & "Process When Ready..."))
        Assert.That(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(MainKey).GetValue("LastFile"), [Is].EqualTo(file))
    End Sub

    <Test>
    Public Sub AutomaticWritesTheBlocksFoundWithNumberAndTolerance()
        ' There are ten space-separated readings: four of 1, then six of 5. With Number 2 and
        ' Tolerance 1, the blocks are times 1 to 4 (mean 1) and times 5 to 10 (mean 5).
        Import(form.butImpDataFile, "flow.txt", "1 1", "2 1", "3 1", "4 1", "5 5", "6 5", "7 5", "8 5", "9 5", "10 5")
        form.txtNum.Text = "2"
        form.txtTol.Text = "1"

        Assert.That(Process(), [Is].Null)

        ' Each block is written as two lines: its first time with the mean, then its last time
        ' with the mean.
        Assert.That(Blocks(), [Is].EqualTo({"1,1", "4,1", "5,5", "10,5"}))
        Assert.That(form.lblStatusDisplay.Text, [Is].EqualTo("Computations Complete"))

        ' An odd Number steps by half of it rounded up, whatever the decimal separator.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' The German culture uses a comma as its decimal separator. The result must still match,
        ' so the parsing of Number and the readings must not depend on the culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ' There are five readings of 1, then five of 5. An odd Number of 5 is used here.
            Import(form.butImpDataFile, "flow.txt", "1 1", "2 1", "3 1", "4 1", "5 1", "6 5", "7 5", "8 5", "9 5", "10 5")
            form.txtNum.Text = "5"
            Assert.That(Process(), [Is].Null)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        Assert.That(Blocks(), [Is].EqualTo({"1,1", "5,1", "6,5", "10,5"}))
    End Sub

    <Test>
    Public Sub SpecifiedWritesTheBlocksEndingAtTheDriverTimes()
        ' The driver ends blocks at times 3 and 5. That gives times 1 to 3 with mean (1+2+3)/3 =
        ' 2, and times 4 to 5 with mean (4+8)/2 = 6.
        Import(form.butImpDataFile, "flow.csv", "1,1", "2,2", "3,3", "4,4", "5,8")
        form.radSpec.Checked = True
        Import(form.butImpBlkDriverFile, "ends.csv", "3", "5")

        Assert.That(Process(), [Is].Null)

        Assert.That(Blocks(), [Is].EqualTo({"1,2", "3,2", "4,6", "5,6"}))

        ' A cancelled driver dialog keeps the driver's times, though the data file was chosen last.
        Import(form.butImpDataFile, "flow.csv", "1,1", "2,2", "3,3", "4,4", "5,8")
        ' The open-file dialog is cancelled, so no new driver file is chosen.
        WhenShown("Open", Sub(f) ClickButton(f, "Cancel"))
        form.butImpBlkDriverFile.PerformClick()
        Assert.That(Process(), [Is].Null)
        Assert.That(Blocks(), [Is].EqualTo({"1,2", "3,2", "4,6", "5,6"}))
    End Sub

    <Test>
    Public Sub ProcessErrorsAreShownAndTheWindowStaysUsable()
        ' The reading "x" cannot be read as a number. Process must report an error numbered 13
        ' that ends with the file-format hint.
        Import(form.butImpDataFile, "flow.csv", "1,1", "2,x", "3,3")
        Dim message As String = Process()
        StringAssert.StartsWith("Error # 13 ", message)
        StringAssert.EndsWith(vbCr & "Check file format (I15)", message)

        Import(form.butImpDataFile, "flow.csv", "1,1", "2,2", "3,3")
        form.radSpec.Checked = True
        ' A driver time of 4 lies after the last reading at time 3. This gives an error numbered
        ' 9.
        Import(form.butImpBlkDriverFile, "ends.csv", "4")
        StringAssert.StartsWith("Error # 9 ", Process())

        ' The output path is a folder, so writing the result fails with some error.
        form.txtOutput.Text = folder
        StringAssert.StartsWith("Error #", Process())

        ' After the three errors, the cursor must be back to the arrow, and a valid Process must
        ' still succeed.
        Assert.That(form.Cursor, [Is].EqualTo(Cursors.Arrow))
        form.txtOutput.Text = Path.Combine(folder, "flow.out")
        Import(form.butImpBlkDriverFile, "ends.csv", "3")
        Assert.That(Process(), [Is].Null)
    End Sub

    <Test>
    Public Sub BlockDefinitionSwitchesBetweenParametersAndDriverFile()
        ' Choosing a driver file disables the Number and Tolerance options. Choosing automatic
        ' blocks enables them again.
        form.radSpec.Checked = True
        Assert.That(form.fmeAutoOptions.Enabled, [Is].False)

        form.radAuto.Checked = True
        Assert.That(form.fmeAutoOptions.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub StartMakesTheRememberedFilesFolderTheWorkingFolder()
        ' The form from SetUp is replaced by a fresh one that is really shown, so the start code
        ' runs.
        form.Dispose()
        form = New Form1
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(MainKey)
        Dim before As String = Environment.CurrentDirectory
        key.SetValue("LastFile", Path.Combine(folder, "flow.csv"))
        WhenShown("Enter a valid Block Averaging license key",
            Sub(dlg)
                ' The licence is cancelled to end the start. The working folder is still read
                ' after Show returns.
                WhenShown("License Check", Sub(box) ClickButton(box, "OK"))
                ClickButton(dlg, "Cancel")
            End Sub)

        form.Show()
        Dim after As String = Environment.CurrentDirectory
        ' The working folder is restored so that later tests do not run in a folder about to be
        ' deleted.
        Environment.CurrentDirectory = before

        Assert.That(after, [Is].EqualTo(folder))
    End Sub

End Class
