' Stand-in for Steema TeeChart's TChart control, which no registry serves here. It holds only the
' members that the program calls and hands the drawing on to ZedGraph.
Public Class TChart
    Inherits ZedGraph.ZedGraphControl

    ''' <summary>Raised with the Axis as sender when the user clicks the bottom or left axis.</summary>
    Public Event ClickAxis As MouseEventHandler

    Public ReadOnly Property Header As Title
    Public ReadOnly Property Axes As Axes
    Public ReadOnly Property Series As SeriesCollection

    Private m_Labels As List(Of String)

    Public Sub New()
        Header = New Title(GraphPane.Title)
        Axes = New Axes(Me)
        Series = New SeriesCollection(GraphPane)
        AddHandler GraphPane.XAxis.ScaleFormatEvent, AddressOf FormatLabel
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' The bottom axis shows dates when a series holds dates, and the text labels of a series
        ' whose points were added with labels.
        With GraphPane.XAxis
            .Type = If(Series.Any(Function(s) s.XValues.DateTime), ZedGraph.AxisType.Date, ZedGraph.AxisType.Linear)
        End With
        m_Labels = Series.Select(Function(s) s.Labels).FirstOrDefault(Function(l) l.Count > 0)
        GraphPane.AxisChange()
        MyBase.OnPaint(e)
    End Sub

    Private Function FormatLabel(pane As ZedGraph.GraphPane, axis As ZedGraph.Axis, value As Double, index As Integer) As String
        If m_Labels Is Nothing Then Return Nothing
        If value <> Math.Floor(value) OrElse value < 0 OrElse value >= m_Labels.Count Then Return ""
        Return m_Labels(CInt(value))
    End Function

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim r As RectangleF = GraphPane.Chart.Rect
        If e.Y > r.Bottom AndAlso e.X >= r.Left AndAlso e.X <= r.Right Then
            RaiseEvent ClickAxis(Axes.Bottom, e)
        ElseIf e.X < r.Left AndAlso e.Y >= r.Top AndAlso e.Y <= r.Bottom Then
            RaiseEvent ClickAxis(Axes.Left, e)
        End If
    End Sub

End Class

Public Class Title

    Private ReadOnly m_Label As ZedGraph.Label

    Friend Sub New(label As ZedGraph.Label)
        m_Label = label
    End Sub

    Public Property Text As String
        Get
            Return m_Label.Text
        End Get
        Set(value As String)
            m_Label.Text = value
        End Set
    End Property

End Class

Public Class Axes

    Public ReadOnly Property Bottom As Axis
    Public ReadOnly Property Left As Axis

    Friend Sub New(chart As TChart)
        Bottom = New Axis(chart, chart.GraphPane.XAxis)
        Left = New Axis(chart, chart.GraphPane.YAxis)
    End Sub

End Class

''' <summary>An axis of the chart. Its limits are OLE Automation dates on a date axis.</summary>
Public Class Axis

    Private ReadOnly m_Chart As TChart
    Private ReadOnly m_Axis As ZedGraph.Axis

    Public ReadOnly Property Title As Title

    Friend Sub New(chart As TChart, axis As ZedGraph.Axis)
        m_Chart = chart
        m_Axis = axis
        Title = New Title(axis.Title)
    End Sub

    Public ReadOnly Property Horizontal As Boolean
        Get
            Return TypeOf m_Axis Is ZedGraph.XAxis
        End Get
    End Property

    Public ReadOnly Property Minimum As Double
        Get
            Return m_Axis.Scale.Min
        End Get
    End Property

    Public ReadOnly Property Maximum As Double
        Get
            Return m_Axis.Scale.Max
        End Get
    End Property

    ''' <summary>True when the limits follow the data.</summary>
    Public Property Automatic As Boolean
        Get
            Return m_Axis.Scale.MinAuto AndAlso m_Axis.Scale.MaxAuto
        End Get
        Set(value As Boolean)
            m_Axis.Scale.MinAuto = value
            m_Axis.Scale.MaxAuto = value
            m_Chart.Invalidate()
        End Set
    End Property

    Public Sub SetMinMax(min As DateTime, max As DateTime)
        m_Axis.Scale.Min = min.ToOADate()
        m_Axis.Scale.Max = max.ToOADate()
        m_Chart.Invalidate()
    End Sub

End Class

Public Class SeriesCollection
    Inherits ObjectModel.Collection(Of Styles.Line)

    Private ReadOnly m_Pane As ZedGraph.GraphPane

    Friend Sub New(pane As ZedGraph.GraphPane)
        m_Pane = pane
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As Styles.Line)
        MyBase.InsertItem(index, item)
        m_Pane.CurveList.Insert(index, item.Curve)
    End Sub

End Class
