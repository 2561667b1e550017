' Reads a two-column series from a comma- or space-separated text file, averages it over
' consecutive blocks, writes each block's first and last x with its mean to a ".out" file, and can
' show input and result in a chart window. Importing fills the shared arrData, recInput, XType and
' axis labels; importing a driver file fills arrEndTimes instead. Processing opens output file
' number 2 and runs the automatic or the manual block calculation, depending on radAuto. Both
' calculations read arrData and append to recOutput, so a data import must come first, and manual
' mode also needs a driver file. The last data path is kept in the current user's registry and
' restores the working folder at start.
Option Strict Off
Option Explicit On
Imports System
Imports System.IO
Imports System.Reflection
Imports System.Deployment
Imports System.Deployment.Application
Imports Microsoft.Win32
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart.Tools

Public Class Form1

    Dim XAxis As String = ""
    Dim YAxis As String = ""
    Dim Title As String = ""
    ''' <summary>
    ''' Subkey under the current user's registry hive. "LastFile" is read from it at load and
    ''' written on every txtInput change. It is also handed to ELDETIALicense.
    ''' </summary>
    Dim strMainRegKey As String = "Software\QUARINIA_Models\BA"

    Public Shared ReadOnly Property AssemblyName() As String
        Get
            Return Assembly.GetEntryAssembly().GetName().Name
        End Get
    End Property

    Public ReadOnly Property AssemblyVersion() As String
        Get
            ' A ClickOnce deployment reports its deployment version; any other launch falls back
            ' to the executing assembly's version.
            If ApplicationDeployment.IsNetworkDeployed Then
                With ApplicationDeployment.CurrentDeployment.CurrentVersion
                    Return String.Format("{0}.{1}.{2}.{3}", .Major, .Minor, .Build, .Revision)
                End With
            End If
            Return Assembly.GetExecutingAssembly().GetName().Version.ToString()
        End Get
    End Property

    Private Sub Form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim RegKey As RegistryKey
        Dim iState As Integer
        Dim bGotError As Integer 'True or False
        Dim ErrorMsg As String
        Dim l As ELDETIALicense = New ELDETIALicense(ELDETIALicense.ModelType.BAv1, 0, strMainRegKey)

        ' When Check returns False, the user is told and the form is closed.
        If Not l.Check Then

            MessageBox.Show("License validating failed. The program will exit now.", "License Check",
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Me.Close()

        End If

        ' Any runtime error from here on jumps to the handler, and iState 1 selects its message
        ' branch.
        On Error GoTo GetINISettings_Error
        iState = 1

        RegKey = Registry.CurrentUser.OpenSubKey(strMainRegKey, False)

        ' On first run the key does not exist yet, so it is created empty and no folder is
        ' restored.
        If RegKey Is Nothing Then
            RegKey = Registry.CurrentUser.CreateSubKey(strMainRegKey)
            RegKey.Close()

        Else
            ' The default of "" means a missing value leaves the working folder unchanged.
            IniLastFile = RegKey.GetValue("LastFile", "").ToString

            RegKey.Close()
            If IniLastFile <> "" Then
                ' The directory is the text before the last path separator. It becomes the working
                ' folder, so the file dialog opens there.
                NewDir = Strings.Left(IniLastFile, InStrRev(IniLastFile, Path.DirectorySeparatorChar) - 1)
                ChDir(NewDir)
                ' For a last file of "D:\flows\site.csv", NewDir is "D:\flows" and ChDrive
                ' receives "D".
                ChDrive(Strings.Left(NewDir, 1))

            End If

        End If

        Exit Sub

GetINISettings_Error:

        ' Only the first error is reported. The hints cover VB runtime errors 13 type mismatch, 53
        ' file not found, 70 permission denied and 76 path not found. After the message the sub
        ' ends without resuming.
        If iState <> 0 And bGotError = 0 Then
            bGotError = -1 'True

            If iState = 1 Then
                Select Case Err.Number
                    Case 13
                        ErrorMsg = "Check file format (I15)"

                    Case 53
                        ErrorMsg = "Check file directory/path in INI file!"

                    Case 70
                        ErrorMsg = "Close output file!"

                    Case 76
                        ErrorMsg = "Check file directory/path in INI file!"

                End Select

                ' Str gives positive numbers a leading space, so the text reads "Error # 53.
                ' File not found." followed by the hint on a new line.
                ErrorMsg = "Error #" & Str(Err.Number) & ".   " & Err.Description & "." & vbCr & ErrorMsg
                MsgBox(ErrorMsg, vbOKOnly, "Error")

            Else
                Resume Next

            End If

        End If

        If bGotError <> 0 Then Exit Sub

    End Sub

    ''' <summary>
    ''' Stores IniLastFile, not the box text. The import sets IniLastFile before txtInput.Text, so
    ''' the saved path is the newly chosen file. The key is opened writable and created if missing.
    ''' </summary>
    Private Sub txtInput_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInput.TextChanged
        Dim RegKey As RegistryKey
        RegKey = Registry.CurrentUser.OpenSubKey(strMainRegKey, True)

        If RegKey Is Nothing Then
            RegKey = Registry.CurrentUser.CreateSubKey(strMainRegKey)
        End If

        RegKey.SetValue("LastFile", IniLastFile)
        RegKey.Close()

    End Sub

    ''' <summary>
    ''' Shared by both import buttons, which are told apart by the control's Name.
    ''' </summary>
    Private Sub ImportDataFiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butImpDataFile.Click, butImpBlkDriverFile.Click
        Dim sender As Button
        Dim senderName As String
        Dim sepArray() As String
        Dim SpaceSeparator() As Char = {" "}
        Dim CommaSeparator() As Char = {","}

        sender = CType(eventSender, Button)
        openFileDialog1.Filter = "CSV Files (*.csv)|*.csv|All Files (*.*)|*.*"
        openFileDialog1.FilterIndex = 1
        ' Cancelling leaves all previously loaded data untouched.
        If openFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        If openFileDialog1.FileName = "" Then Exit Sub


        senderName = sender.Name

        If senderName = "butImpDataFile" Then
            IniLastFile = openFileDialog1.FileName
            txtInput.Text = openFileDialog1.FileName
            ' Drops the last four characters, so "C:\d\run.csv" gives "C:\d\run.out".
            txtOutput.Text = Strings.Left(txtInput.Text, Len(txtInput.Text) - 4) & ".out"

            FileOpen(1, txtInput.Text, OpenMode.Input)
            lblStatusDisplay.Text = "Initialising Data Array..."
            lblStatusDisplay.Refresh()

            ' ReDim discards any earlier data. Records live in columns from 1 upward, and row 0
            ' and column 0 stay unused.
            N = 1
            ReDim arrData(2, 0)

            'Set the title from the file name that it comes from
            Title = System.IO.Path.GetFileNameWithoutExtension(openFileDialog1.FileName)

            'Loop through File
            If EOF(1) Then GoTo STOPLoop
            ' The first line is read on its own so it can be recognised as a header.
            InString = LineInput(1)

            ' A line containing any comma is split on commas, otherwise on spaces. Empty entries
            ' are dropped, so "1   2" yields two fields. Lines with fewer than two fields are
            ' skipped.
            If InString.Contains(","c) Then
                sepArray = InString.Split(CommaSeparator, StringSplitOptions.RemoveEmptyEntries)
            Else
                sepArray = InString.Split(SpaceSeparator, StringSplitOptions.RemoveEmptyEntries)
            End If

            If sepArray.Length > 1 Then
                varTime = sepArray(0)
                varValue = sepArray(1)

                Dim tempX As DateTime
                Dim tempY As Double
                ' A first field that parses neither as a date nor as a number marks a header. For
                ' example, "Time,Flow" sets XAxis "Time" and YAxis "Flow", and the line is not
                ' stored.
                If DateTime.TryParse(varTime, tempX) = False AndAlso Double.TryParse(varTime, tempY) = False Then

                    XAxis = varTime
                    YAxis = varValue


                Else
                    ' ReDim Preserve can only grow the last dimension, which is why each record is
                    ' a column.
                    ReDim Preserve arrData(2, N)
                    arrData(1, N) = varTime
                    arrData(2, N) = varValue
                    N = N + 1
                End If
            End If

            ' The remaining lines are stored without the header test.
            While Not EOF(1)
                InString = LineInput(1)
                If InString.Contains(","c) Then
                    sepArray = InString.Split(CommaSeparator, StringSplitOptions.RemoveEmptyEntries)
                Else
                    sepArray = InString.Split(SpaceSeparator, StringSplitOptions.RemoveEmptyEntries)
                End If

                If sepArray.Length > 1 Then
                    varTime = sepArray(0)
                    varValue = sepArray(1)

                    ReDim Preserve arrData(2, N)
                    arrData(1, N) = varTime
                    arrData(2, N) = varValue
                    N = N + 1
                End If
            End While

STOPLoop:
            recInput = New RecordList
            recOutput = New RecordList
            ' XType comes from the first stored x only: date text gives XTYPE_DATE, a number gives
            ' XTYPE_TIME, anything else XTYPE_MAX. With no records, XType keeps its earlier value.
            If arrData.GetLength(1) > 1 Then
                Dim strXValue As String = arrData(1, 1)
                Dim tempX As DateTime
                Dim tempY As Double
                If DateTime.TryParse(strXValue, tempX) Then
                    XType = E_XType.XTYPE_DATE
                ElseIf Double.TryParse(strXValue, tempY) Then
                    XType = E_XType.XTYPE_TIME
                Else
                    XType = E_XType.XTYPE_MAX
                End If
            End If

            For i As Integer = 1 To arrData.GetLength(1) - 1
                recInput.x.Add(arrData(1, i))
                recInput.y.Add(arrData(2, i))
            Next i


        ElseIf senderName = "butImpBlkDriverFile" Then
            ' The first field of each non-blank line becomes a block end time in arrEndTimes(1..).
            ' ManualBlockCalc compares these as text against the data x values, so they must be
            ' spelled identically.
            strDriverFile = openFileDialog1.FileName
            FileOpen(1, strDriverFile, OpenMode.Input)
            lblStatusDisplay.Text = "Reading Driver File Array..."
            lblStatusDisplay.Refresh()

            N = 1

            While Not EOF(1)
                InString = LineInput(1)
                If InString.Contains(","c) Then
                    sepArray = InString.Split(CommaSeparator, StringSplitOptions.RemoveEmptyEntries)
                Else
                    sepArray = InString.Split(SpaceSeparator, StringSplitOptions.RemoveEmptyEntries)
                End If

                If sepArray.Length > 0 Then
                    varEndTime = sepArray(0)

                    ReDim Preserve arrEndTimes(N)
                    arrEndTimes(N) = varEndTime
                    N = N + 1
                End If
            End While
        End If


        FileClose(1)
        lblStatusDisplay.Text = "Initialisation Complete!" & vbLf & "Process When Ready..."
        lblStatusDisplay.Refresh()

        ' An open chart window is refreshed with the new input.
        If Not chartResult Is Nothing Then
            chartResult.SetData(recInput, recOutput, XAxis, YAxis, XType, Title)
        End If


    End Sub

    Private Sub Exit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butExit.Click
        FileClose(1)
        Me.Close()
    End Sub

    Private Sub Process_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butProcess.Click
        Dim iState As Integer
        Dim bGotError As Integer 'True or False

        Me.Cursor = Cursors.WaitCursor

        On Error GoTo Process_Error
        iState = 1


        ' OpenMode.Output creates or truncates the file. If another program holds it open, error
        ' 70 results, which is why that case gets the "Close output file!" hint.
        FileOpen(2, txtOutput.Text, OpenMode.Output)

        lblStatusDisplay.Text = "Processing Data..."
        lblStatusDisplay.Refresh()

        ' A fresh list keeps repeated runs from piling up output points.
        recOutput = New RecordList
        If radAuto.Checked = True Then
            AutomaticBlockCalc()
        Else
            ManualBlockCalc()
        End If

        If Not chartResult Is Nothing Then
            chartResult.SetData(recInput, recOutput, XAxis, YAxis, XType, Title)
        End If

        ' The success path skips the handler but shares the cleanup below, which restores the
        ' cursor.
        GoTo Process_Exit

Process_Error:

        If iState <> 0 And bGotError = 0 Then
            bGotError = -1 'True

            If iState = 1 Then
                Dim ErrorMsg As String = ""
                Select Case Err.Number
                    Case 13
                        ErrorMsg = "Check file format (I15)"

                    Case 70
                        ErrorMsg = "Close output file!"

                End Select

                MsgBox("Error #" & Str(Err.Number) & " " & Err.Description & vbCr & ErrorMsg, vbOKOnly, "Error")
            Else
                Resume Next

            End If

        End If

Process_Exit:
        FileClose(2)
        Me.Cursor = Cursors.Arrow

        If bGotError <> 0 Then Exit Sub


    End Sub

    Private Sub BlkDef_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radSpec.CheckedChanged, radAuto.CheckedChanged
        Dim senderName As String
        Dim sender As Control

        ' Each change fires for both radio buttons, so only the one becoming checked acts.
        If Not CBool(eventSender.Checked) Then Exit Sub 'Only implement on CheckChanged = True
        sender = CType(eventSender, Control)
        senderName = sender.Name

        If senderName = "radAuto" Then
            butImpBlkDriverFile.Visible = False
            fmeAutoOptions.Enabled = True
        ElseIf senderName = "radSpec" Then
            butImpBlkDriverFile.Visible = True
            fmeAutoOptions.Enabled = False
        End If


    End Sub
    Function Round(ByRef NumberArg As System.Object) As Short

        ' Adds 0.5 only when the number ends in one decimal digit after the decimal separator, which
        ' is the only fraction MP / 2 can have. 2.5 becomes 3, and 2 stays 2.
        If Strings.Left(Strings.Right(NumberArg, 2), 1) = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator Then
            Round = NumberArg + 0.5

        Else
            Round = NumberArg
        End If

    End Function

    ''' <summary>
    ''' Grows a block while successive overlapping windows of MP points stay within TOL of the
    ''' block's running mean. A failing window closes the block, and the next block starts right
    ''' after it. When a window would pass NTOTAL, all remaining points join the last block.
    ''' </summary>
    Sub AutomaticBlockCalc()
        MP = CLng(txtNum.Text)
        TOL = CDbl(txtTol.Text)
        ' Because column 0 is unused, the upper bound equals the record count.
        NTOTAL = UBound(arrData, 2) 'Total number of elements

        ' For MP 5, MP / 2 is 2.5, giving BlockOffset 3 and NumOverlap 2. For MP 4, both are 2.
        BlockOffset = Round(MP / 2)
        NumOverlap = MP - BlockOffset

        S1 = 1
MainLoop:
        ComeFromMainLoop = True
        Sum1 = 0
        ' If fewer than MP points remain from S1, Sum1 is still 0 and the tail handler sums
        ' everything from S1.
        E1 = S1 + MP - 1

        If (E1 > NTOTAL) Then GoTo TOLoop
        For N = S1 To E1
            Sum1 = Sum1 + arrData(2, N)
        Next N
        Avg1 = Sum1 / MP

        ' The next window starts BlockOffset later, so its first NumOverlap points are the
        ' previous window's last ones.
        S2 = S1 + BlockOffset
InLoop:
        ComeFromMainLoop = False
        E2 = S2 + MP - 1
        If E2 > NTOTAL Then GoTo TOLoop
        Sum2 = 0
        For N = S2 To E2
            Sum2 = Sum2 + arrData(2, N)
        Next N
        Avg2 = Sum2 / MP

        If Math.Abs(Avg1 - Avg2) >= TOL Then GoTo OUTLoop

        'Prepare for new block
        OverlapSum = 0
        ' The overlap points are already in Sum1, so only the window's new points are added. With
        ' MP 4, S1 1 and S2 3, points 3 and 4 are removed from Sum2, points 5 and 6 are added, and
        ' Avg1 becomes Sum1 / 6.
        For N = S2 To S2 + (NumOverlap - 1)
            OverlapSum = OverlapSum + CDbl(arrData(2, N))
        Next N

        Sum1 = Sum1 + (Sum2 - OverlapSum)
        Avg1 = (Sum1) / (E2 - S1 + 1)
        ' A window ending exactly at the last record leaves no tail to fold in.
        If E2 = NTOTAL Then GoTo FINISH

        S2 = S2 + BlockOffset

        GoTo InLoop
OUTLoop:
        'Output of the *regular* blocks has been completed

        PrintLine(2, arrData(1, S1), ",", Avg1)
        ' The block ends at the last accepted window, E2 - BlockOffset. With S2 3, E2 6 and
        ' BlockOffset 2 that is record 4, and each block is written as two points at the same
        ' level.
        PrintLine(2, arrData(1, E2 - BlockOffset), ",", Avg1)

        'Save results for chart
        recOutput.x.Add(arrData(1, S1))
        recOutput.y.Add(Avg1.ToString)

        recOutput.x.Add(arrData(1, E2 - BlockOffset))
        recOutput.y.Add(Avg1.ToString)

        ' Under Option Strict Off the Mod result acts as a Boolean, so odd MP takes the first
        ' branch. Both branches land right after the block end: MP 4, S2 3 gives 5, and MP 5, S2 4
        ' gives 6.
        If MP Mod 2 Then S1 = S2 + (BlockOffset - 1) Else S1 = S2 + BlockOffset

        GoTo MainLoop

TOLoop:
        'Last value
        If ComeFromMainLoop = True Then

            ' Arriving from the main loop, nothing from S1 onward has been summed yet.
            For N = S1 To NTOTAL
                Sum1 = Sum1 + arrData(2, N)
            Next N

            Avg1 = Sum1 / (NTOTAL - S1 + 1)

        Else

            ' Arriving from the inner loop, Sum1 already covers S1 through S2 + NumOverlap - 1.
            ' With S2 5 and NumOverlap 2, only points 7 to NTOTAL are added.
            Sum2 = 0

            For N = S2 + NumOverlap To NTOTAL
                Sum2 = Sum2 + arrData(2, N)
            Next N
            Sum1 = Sum1 + Sum2
            Avg1 = (Sum1) / (NTOTAL - S1 + 1)

        End If
        'Output to files are moved to the final part of the code

FINISH:
        ' The final block runs from S1 to the last record.
        PrintLine(2, arrData(1, S1), ",", Avg1)
        PrintLine(2, arrData(1, NTOTAL), ",", Avg1)

        'Save results for chart
        recOutput.x.Add(arrData(1, S1))
        recOutput.y.Add(Avg1.ToString)

        recOutput.x.Add(arrData(1, NTOTAL))
        recOutput.y.Add(Avg1.ToString)


        FileClose(2)
        lblStatusDisplay.Text = "Computations Complete"
        lblStatusDisplay.Refresh()

        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Blocks are consecutive runs of records. Each one starts just after the previous block's end
    ''' and runs to the first record whose x text equals the next end time. With x values 1 to 6 and
    ''' end times "3" and "5", the blocks are 1–3 and 4–5.
    ''' </summary>
    Sub ManualBlockCalc()
        NBLOCKS = UBound(arrEndTimes)
        N = 0

        For X = 1 To NBLOCKS
            Sum1 = 0
            N = N + 1
            JC = N

SumLoop:
            Sum1 = Sum1 + arrData(2, N)
            ' Exact text match, so "3" and "3.0" differ.
            If arrData(1, N) = arrEndTimes(X) Then GoTo BlockEnd
            N = N + 1
            GoTo SumLoop

BlockEnd:
            ' Nm counts both end records, for example JC 4 and N 5 give 2.
            Nm = N - JC + 1
            Avg1 = Sum1 / Nm
            PrintLine(2, arrData(1, JC), ",", Avg1)
            PrintLine(2, arrData(1, N), ",", Avg1)

            recOutput.x.Add(arrData(1, JC))
            recOutput.y.Add(Avg1.ToString)

            recOutput.x.Add(arrData(1, N))
            recOutput.y.Add(Avg1.ToString)
        Next X

        FileClose(2)
        lblStatusDisplay.Text = "Computations Complete"
        lblStatusDisplay.Refresh()

        Me.Cursor = Cursors.Arrow
    End Sub

    Public Sub ResetShowChartButton()
        ' Clearing the reference makes the next click build a new chart and stops imports and
        ' processing from updating the discarded one.
        chartResult = Nothing
        butShowChart.Text = ">>"
    End Sub

    'Variables
    Dim IniLastFile As String
    Dim NewDir As String

    ''' <summary>
    ''' Row 1 holds x text and row 2 holds y text, both kept as strings.
    ''' </summary>
    Dim arrData(,) As String
    Dim arrEndTimes() As String
    Dim varValue As String
    Dim varTime As String
    Dim varEndTime As String
    Dim strDriverFile As String
    Dim InString As String

    'Long variables
    Dim N, MP, NTOTAL, NBLOCKS As Long
    Dim JC, Nm As Long

    'Integers
    Dim X As Integer
    Dim ComeFromMainLoop As Boolean
    Dim TOL As Double

    'Objects (Not sure of variable type)
    Dim Sum2 As System.Object
    Dim Sum1 As System.Object
    Dim Avg1 As System.Object
    Dim Avg2 As Double
    Dim S2 As System.Object
    Dim S1 As System.Object
    Dim E1 As System.Object
    Dim E2 As Integer
    Dim BlockOffset As System.Object

    Dim NumOverlap As Integer
    Dim OverlapSum As Double

    Dim chartResult As Chart

    ''' <summary>
    ''' Passed to the chart with the data to describe how the x values read.
    ''' </summary>
    Public Enum E_XType As Integer
        XTYPE_DATE
        XTYPE_TIME
        XTYPE_MAX
    End Enum
    Dim XType As E_XType
    ''' <summary>
    ''' Two parallel lists, where x(i) pairs with y(i), both as text.
    ''' </summary>
    Public Class RecordList
        Public x As List(Of String)
        Public y As List(Of String)

        Public Sub New()
            x = New List(Of String)
            y = New List(Of String)
        End Sub
    End Class
    Dim recInput As New RecordList
    Dim recOutput As New RecordList
    ''' <summary>
    ''' The button toggles between creating and showing a chart and hiding and disposing of it, and
    ''' its caption shows which click comes next.
    ''' </summary>
    Private Sub ButShowChart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butShowChart.Click


        If chartResult Is Nothing Then


            chartResult = New Chart
            chartResult.mainForm = Me
            chartResult.SetData(recInput, recOutput, XAxis, YAxis, XType, Title)

            chartResult.Show()
            butShowChart.Text = "<<"

        Else
            chartResult.Hide()

            chartResult.Dispose()
            ResetShowChartButton()

        End If
    End Sub

    Private Sub aboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles aboutToolStripMenuItem.Click
        MessageBox.Show(AssemblyName & " - " & AssemblyVersion & vbCrLf & vbCrLf & "Developed by Northwind Hydrology 2020", "About")


    End Sub

End Class
