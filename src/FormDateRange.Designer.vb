<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDateRange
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
        Me.lblAxis = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.dateTimePickerMin = New System.Windows.Forms.DateTimePicker()
        Me.dateTimePickerMax = New System.Windows.Forms.DateTimePicker()
        Me.SuspendLayout()
        '
        'lblAxis
        '
        Me.lblAxis.AutoSize = True
        Me.lblAxis.Location = New System.Drawing.Point(16, 43)
        Me.lblAxis.Name = "lblAxis"
        Me.lblAxis.Size = New System.Drawing.Size(36, 13)
        Me.lblAxis.TabIndex = 5
        Me.lblAxis.Text = "X Axis"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(92, 16)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(24, 13)
        Me.label2.TabIndex = 6
        Me.label2.Text = "Min"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(201, 16)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(27, 13)
        Me.label3.TabIndex = 7
        Me.label3.Text = "Max"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(165, 77)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        AddHandler Me.btnOK.Click, AddressOf Me.BtnOK_Click
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(53, 77)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'dateTimePickerMin
        '
        Me.dateTimePickerMin.CustomFormat = ""
        Me.dateTimePickerMin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateTimePickerMin.Location = New System.Drawing.Point(68, 39)
        Me.dateTimePickerMin.Name = "dateTimePickerMin"
        Me.dateTimePickerMin.Size = New System.Drawing.Size(89, 20)
        Me.dateTimePickerMin.TabIndex = 0
        '
        'dateTimePickerMax
        '
        Me.dateTimePickerMax.CustomFormat = ""
        Me.dateTimePickerMax.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dateTimePickerMax.Location = New System.Drawing.Point(174, 39)
        Me.dateTimePickerMax.Name = "dateTimePickerMax"
        Me.dateTimePickerMax.Size = New System.Drawing.Size(89, 20)
        Me.dateTimePickerMax.TabIndex = 1
        '
        'FormDateRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 111)
        Me.Controls.Add(Me.dateTimePickerMax)
        Me.Controls.Add(Me.dateTimePickerMin)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.lblAxis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormDateRange"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Axis Range"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private lblAxis As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private btnOK As System.Windows.Forms.Button
    Private btnCancel As System.Windows.Forms.Button
    Private dateTimePickerMin As System.Windows.Forms.DateTimePicker
    Private dateTimePickerMax As System.Windows.Forms.DateTimePicker
End Class
