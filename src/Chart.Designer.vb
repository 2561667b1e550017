<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Chart
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TChart1 = New Steema.TeeChart.TChart()
        Me.lineData = New Steema.TeeChart.Styles.Line()
        Me.lineBlocks = New Steema.TeeChart.Styles.Line()
        Me.SuspendLayout()
        '
        'TChart1
        '
        Me.TChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TChart1.Location = New System.Drawing.Point(0, 0)
        Me.TChart1.Name = "TChart1"
        Me.TChart1.Size = New System.Drawing.Size(684, 461)
        Me.TChart1.TabIndex = 0
        Me.TChart1.Series.Add(Me.lineData)
        Me.TChart1.Series.Add(Me.lineBlocks)
        '
        'lineData
        '
        Me.lineData.Color = System.Drawing.Color.Blue
        Me.lineData.Title = "Data"
        '
        'lineBlocks
        '
        Me.lineBlocks.Color = System.Drawing.Color.Red
        Me.lineBlocks.Title = "Blocks"
        '
        'Chart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 461)
        Me.Controls.Add(Me.TChart1)
        Me.Name = "Chart"
        Me.Text = "Chart"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TChart1 As Steema.TeeChart.TChart
    Friend lineData As Steema.TeeChart.Styles.Line
    Friend lineBlocks As Steema.TeeChart.Styles.Line
End Class
