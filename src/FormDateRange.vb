''' <summary>
''' Dialog that shows and edits the date range of a TeeChart axis, converting the axis's numeric
''' limits to and from DateTime values.
''' </summary>
Public Class FormDateRange
  Private m_Axis As Steema.TeeChart.Axis

  Public Sub New(axis As Steema.TeeChart.Axis)
    m_Axis = axis
    InitializeComponent()

    If m_Axis.Horizontal Then
      lblAxis.Text = "X Axis"
    Else
      lblAxis.Text = "Y Axis"
    End If
    ' The axis stores its limits as OLE Automation date numbers.
    dateTimePickerMin.Value = DateTime.FromOADate(m_Axis.Minimum)
    dateTimePickerMax.Value = DateTime.FromOADate(m_Axis.Maximum)
  End Sub

  Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
    Dim min As DateTime = Me.dateTimePickerMin.Value
    Dim max As DateTime = Me.dateTimePickerMax.Value
    If min <= max Then
      m_Axis.SetMinMax(min, max)
    Else
      MessageBox.Show("Minimum date should less than maximum date!", "Error", _
               MessageBoxButtons.OK, MessageBoxIcon.Error)
      ' Setting None keeps the dialog open so the dates can be corrected.
      Me.DialogResult = System.Windows.Forms.DialogResult.None
    End If
  End Sub


End Class
