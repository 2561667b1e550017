' Stand-in for Steema TeeChart's Line series, which no registry serves here. Its points are those of
' a ZedGraph curve.
Namespace Styles

    Public Class Line

        Friend ReadOnly Curve As New ZedGraph.LineItem("", New ZedGraph.PointPairList(), Color.Blue, ZedGraph.SymbolType.None)
        Friend ReadOnly Labels As New List(Of String)

        Public ReadOnly Property XValues As New ValueList

        Public Property Title As String
            Get
                Return Curve.Label.Text
            End Get
            Set(value As String)
                Curve.Label.Text = value
            End Set
        End Property

        Public Property Color As Color
            Get
                Return Curve.Color
            End Get
            Set(value As Color)
                Curve.Color = value
            End Set
        End Property

        Public Sub Add(x As Double, y As Double)
            Curve.AddPoint(x, y)
        End Sub

        Public Sub Add(x As DateTime, y As Double)
            Curve.AddPoint(x.ToOADate(), y)
        End Sub

        ''' <summary>Adds y at the next x index, with text as its label on the bottom axis.</summary>
        Public Sub Add(y As Double, text As String)
            Curve.AddPoint(Labels.Count, y)
            Labels.Add(text)
        End Sub

        Public Sub Clear()
            Curve.Clear()
            Labels.Clear()
        End Sub

    End Class

    Public Class ValueList
        ''' <summary>True when the values are dates.</summary>
        Public Property DateTime As Boolean
    End Class

End Namespace
