''' <summary>The chart window that Form1's ">>" opens, and its axis range dialog.</summary>
Public Class ChartTests
    Inherits FormTests

    ''' <summary>
    ''' The chart is opened before the import so that the import and Process have to update it. Six
    ''' daily readings (three of 1, then three of 5) with Number 2 and Tolerance 1 give two blocks,
    ''' each written as two points.
    ''' </summary>
    <SetUp>
    Public Sub ImportDatesWithTitles()
        form.butShowChart.PerformClick()
        Import(form.butImpDataFile, "river.csv", "Date,Flow", "2020-01-01,1", "2020-01-02,1", "2020-01-03,1", "2020-01-04,5", "2020-01-05,5", "2020-01-06,5")
        form.txtNum.Text = "2"
        form.txtTol.Text = "1"
        form.butProcess.PerformClick()
    End Sub

    Private Function OpenChart() As Chart
        ' This gives Nothing when no chart is open. If more than one chart were open it would
        ' throw, so every use also checks that there is at most one.
        Return Application.OpenForms.OfType(Of Chart)().SingleOrDefault()
    End Function

    <Test>
    Public Sub OpenChartShowsReadingsAndBlockMeansUntilClosed()
        Dim chart As Chart = OpenChart()

        Assert.That(form.butShowChart.Text, [Is].EqualTo("<<"))
        ' The title is the imported file's name without its extension, here "river" from
        ' "river.csv".
        Assert.That(chart.TChart1.Header.Text, [Is].EqualTo("river"))
        Assert.That(chart.TChart1.Axes.Bottom.Title.Text, [Is].EqualTo("Date"))
        Assert.That(chart.TChart1.Axes.Left.Title.Text, [Is].EqualTo("Flow"))
        Dim readings As ZedGraph.IPointList = chart.TChart1.GraphPane.CurveList(0).Points
        Dim blocks As ZedGraph.IPointList = chart.TChart1.GraphPane.CurveList(1).Points
        Assert.That(readings.Count, [Is].EqualTo(6))
        ' A date axis holds OLE Automation dates, so the fourth reading sits at the value for 4
        ' January.
        Assert.That(readings(3).X, [Is].EqualTo(New Date(2020, 1, 4).ToOADate()))
        ' The first block, 1 to 3 January, has mean 1. The second, 4 to 6 January, has mean 5.
        ' Each block gives one point at its first day and one at its last.
        Assert.That(Enumerable.Range(0, blocks.Count).Select(Function(i) blocks(i).Y), [Is].EqualTo({1, 1, 5, 5}))
        Assert.That(blocks(1).X, [Is].EqualTo(New Date(2020, 1, 3).ToOADate()))

        ' A second click on the same button closes the chart and puts ">>" back.
        form.butShowChart.PerformClick()
        Assert.That(chart.IsDisposed AndAlso form.butShowChart.Text = ">>", [Is].True)

        form.butShowChart.PerformClick()
        ' Closing the chart window itself must also reset the button, which happens through the
        ' chart's FormClosed handler.
        OpenChart().Close()
        Assert.That(OpenChart(), [Is].Null)
        Assert.That(form.butShowChart.Text, [Is].EqualTo(">>"))
    End Sub

    <Test>
    Public Sub ClickOnTheDateAxisSetsItsRange()
        Dim chart As Chart = OpenChart()
        ' Drawing once lays out the plot area, so Chart.Rect holds real bounds for placing the
        ' click.
        chart.Refresh()
        Dim area As Drawing.RectangleF = chart.TChart1.GraphPane.Chart.Rect
        Dim errorText As String = Nothing
        Dim keptOpen As Boolean
        ' The dialog is answered twice. First comes a minimum after the maximum, which must raise
        ' an error and keep the dialog open. Then comes a valid range, 2 to 5 January.
        WhenShown("Set Axis Range",
            Sub(dlg)
                FindControl(Of DateTimePicker)(dlg, "dateTimePickerMin").Value = New Date(2020, 1, 5)
                FindControl(Of DateTimePicker)(dlg, "dateTimePickerMax").Value = New Date(2020, 1, 2)
                WhenShown("Error", Sub(box)
                                       errorText = MessageText(box)
                                       ClickButton(box, "OK")
                                   End Sub)
                ClickButton(dlg, "OK")
                ' This lets the Error box close and the dialog settle before its visibility is
                ' read.
                Application.DoEvents()
                keptOpen = dlg.Visible
                FindControl(Of DateTimePicker)(dlg, "dateTimePickerMin").Value = New Date(2020, 1, 2)
                FindControl(Of DateTimePicker)(dlg, "dateTimePickerMax").Value = New Date(2020, 1, 5)
                ClickButton(dlg, "OK")
            End Sub)

        ' The click goes in below the plot area, where the date axis is drawn.
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(chart.TChart1, {New MouseEventArgs(MouseButtons.Left, 1, CInt(area.Left + area.Width / 2), CInt(area.Bottom + 5), 0)})

        Assert.That(errorText, [Is].EqualTo("Minimum date should less than maximum date!"))
        Assert.That(keptOpen, [Is].True)
        ' The axis limits are OLE Automation dates, so they are compared against ToOADate values.
        Assert.That(chart.TChart1.Axes.Bottom.Minimum, [Is].EqualTo(New Date(2020, 1, 2).ToOADate()))
        Assert.That(chart.TChart1.Axes.Bottom.Maximum, [Is].EqualTo(New Date(2020, 1, 5).ToOADate()))
        chart.Close()
    End Sub

End Class
