''' <summary>
''' Draws the readings and the block means. Form1 opens it with ">>" and calls SetData again when
''' the data or the blocks change.
''' </summary>
Public Class Chart

    Public mainForm As Form1

    Dim XType As Form1.E_XType

    Public Sub SetData(recInput As Form1.RecordList, recOutput As Form1.RecordList, XAxis As String, YAxis As String, XType As Form1.E_XType, Title As String)
        Me.XType = XType
        TChart1.Header.Text = Title
        TChart1.Axes.Bottom.Title.Text = XAxis
        TChart1.Axes.Left.Title.Text = YAxis
        TChart1.Axes.Bottom.Automatic = True

        AddPoints(lineData, recInput, recInput)
        AddPoints(lineBlocks, recOutput, recInput)
    End Sub

    ' Dates go on a date axis and numbers on a number axis. Other x values are placed in reading
    ' order with their text as labels, and a block point at the place of its reading. Points whose
    ' values cannot be read are left out.
    Private Sub AddPoints(series As Steema.TeeChart.Styles.Line, rec As Form1.RecordList, recInput As Form1.RecordList)
        Dim dtX As DateTime
        Dim dX, dY As Double

        series.Clear()
        series.XValues.DateTime = (XType = Form1.E_XType.XTYPE_DATE)
        For i As Integer = 0 To rec.x.Count - 1
            If Not Double.TryParse(rec.y(i), dY) Then Continue For
            If XType = Form1.E_XType.XTYPE_DATE Then
                If DateTime.TryParse(rec.x(i), dtX) Then series.Add(dtX, dY)
            ElseIf XType = Form1.E_XType.XTYPE_TIME Then
                If Double.TryParse(rec.x(i), dX) Then series.Add(dX, dY)
            ElseIf rec Is recInput Then
                series.Add(dY, rec.x(i))
            Else
                series.Add(CDbl(recInput.x.IndexOf(rec.x(i))), dY)
            End If
        Next i
    End Sub

    ' A click on the date axis sets its range.
    Private Sub TChart1_ClickAxis(sender As Object, e As MouseEventArgs) Handles TChart1.ClickAxis
        If sender Is TChart1.Axes.Bottom AndAlso XType = Form1.E_XType.XTYPE_DATE Then
            Using dlg As New FormDateRange(TChart1.Axes.Bottom)
                dlg.ShowDialog(Me)
            End Using
        End If
    End Sub

    Private Sub Chart_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        mainForm.ResetShowChartButton()
    End Sub

End Class
