<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.fmeInput = New System.Windows.Forms.GroupBox()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.butImpDataFile = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fmeBlockDef = New System.Windows.Forms.GroupBox()
        Me.radSpec = New System.Windows.Forms.RadioButton()
        Me.radAuto = New System.Windows.Forms.RadioButton()
        Me.butImpBlkDriverFile = New System.Windows.Forms.Button()
        Me.fmeAutoOptions = New System.Windows.Forms.GroupBox()
        Me.txtTol = New System.Windows.Forms.TextBox()
        Me.txtNum = New System.Windows.Forms.TextBox()
        Me.lblTol = New System.Windows.Forms.Label()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.lblStatusDisplay = New System.Windows.Forms.Label()
        Me.butProcess = New System.Windows.Forms.Button()
        Me.butExit = New System.Windows.Forms.Button()
        Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.butShowChart = New System.Windows.Forms.Button()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.aboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.fmeInput.SuspendLayout()
        Me.fmeBlockDef.SuspendLayout()
        Me.fmeAutoOptions.SuspendLayout()
        Me.menuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fmeInput
        '
        Me.fmeInput.Controls.Add(Me.txtOutput)
        Me.fmeInput.Controls.Add(Me.txtInput)
        Me.fmeInput.Controls.Add(Me.butImpDataFile)
        Me.fmeInput.Controls.Add(Me.Label1)
        Me.fmeInput.Location = New System.Drawing.Point(13, 27)
        Me.fmeInput.Name = "fmeInput"
        Me.fmeInput.Size = New System.Drawing.Size(285, 84)
        Me.fmeInput.TabIndex = 0
        Me.fmeInput.TabStop = False
        Me.fmeInput.Text = "Input/Output Files"
        '
        'txtOutput
        '
        Me.txtOutput.Location = New System.Drawing.Point(116, 50)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.Size = New System.Drawing.Size(163, 20)
        Me.txtOutput.TabIndex = 3
        '
        'txtInput
        '
        Me.txtInput.Location = New System.Drawing.Point(116, 21)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.ReadOnly = True
        Me.txtInput.Size = New System.Drawing.Size(163, 20)
        Me.txtInput.TabIndex = 2
        '
        'butImpDataFile
        '
        Me.butImpDataFile.Location = New System.Drawing.Point(6, 19)
        Me.butImpDataFile.Name = "butImpDataFile"
        Me.butImpDataFile.Size = New System.Drawing.Size(92, 23)
        Me.butImpDataFile.TabIndex = 1
        Me.butImpDataFile.Text = "Import Data File"
        Me.butImpDataFile.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Output File"
        '
        'fmeBlockDef
        '
        Me.fmeBlockDef.Controls.Add(Me.radSpec)
        Me.fmeBlockDef.Controls.Add(Me.radAuto)
        Me.fmeBlockDef.Controls.Add(Me.butImpBlkDriverFile)
        Me.fmeBlockDef.Location = New System.Drawing.Point(13, 129)
        Me.fmeBlockDef.Name = "fmeBlockDef"
        Me.fmeBlockDef.Size = New System.Drawing.Size(285, 84)
        Me.fmeBlockDef.TabIndex = 1
        Me.fmeBlockDef.TabStop = False
        Me.fmeBlockDef.Text = "Block Definition"
        '
        'radSpec
        '
        Me.radSpec.AutoSize = True
        Me.radSpec.Location = New System.Drawing.Point(23, 51)
        Me.radSpec.Name = "radSpec"
        Me.radSpec.Size = New System.Drawing.Size(69, 17)
        Me.radSpec.TabIndex = 1
        Me.radSpec.Text = "Specified"
        Me.radSpec.UseVisualStyleBackColor = True
        '
        'radAuto
        '
        Me.radAuto.AutoSize = True
        Me.radAuto.Checked = True
        Me.radAuto.Location = New System.Drawing.Point(23, 24)
        Me.radAuto.Name = "radAuto"
        Me.radAuto.Size = New System.Drawing.Size(72, 17)
        Me.radAuto.TabIndex = 1
        Me.radAuto.TabStop = True
        Me.radAuto.Text = "Automatic"
        Me.radAuto.UseVisualStyleBackColor = True
        '
        'butImpBlkDriverFile
        '
        Me.butImpBlkDriverFile.Location = New System.Drawing.Point(136, 48)
        Me.butImpBlkDriverFile.Name = "butImpBlkDriverFile"
        Me.butImpBlkDriverFile.Size = New System.Drawing.Size(128, 23)
        Me.butImpBlkDriverFile.TabIndex = 2
        Me.butImpBlkDriverFile.Text = "Import Driver File"
        Me.butImpBlkDriverFile.UseVisualStyleBackColor = True
        Me.butImpBlkDriverFile.Visible = False
        '
        'fmeAutoOptions
        '
        Me.fmeAutoOptions.Controls.Add(Me.txtTol)
        Me.fmeAutoOptions.Controls.Add(Me.txtNum)
        Me.fmeAutoOptions.Controls.Add(Me.lblTol)
        Me.fmeAutoOptions.Controls.Add(Me.lblNum)
        Me.fmeAutoOptions.Location = New System.Drawing.Point(13, 233)
        Me.fmeAutoOptions.Name = "fmeAutoOptions"
        Me.fmeAutoOptions.Size = New System.Drawing.Size(285, 84)
        Me.fmeAutoOptions.TabIndex = 2
        Me.fmeAutoOptions.TabStop = False
        Me.fmeAutoOptions.Text = "Input Parameters"
        '
        'txtTol
        '
        Me.txtTol.Location = New System.Drawing.Point(116, 51)
        Me.txtTol.Name = "txtTol"
        Me.txtTol.Size = New System.Drawing.Size(163, 20)
        Me.txtTol.TabIndex = 2
        Me.txtTol.Text = "0.2"
        Me.txtTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNum
        '
        Me.txtNum.Location = New System.Drawing.Point(116, 27)
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(163, 20)
        Me.txtNum.TabIndex = 1
        Me.txtNum.Text = "1"
        Me.txtNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTol
        '
        Me.lblTol.AutoSize = True
        Me.lblTol.Location = New System.Drawing.Point(23, 54)
        Me.lblTol.Name = "lblTol"
        Me.lblTol.Size = New System.Drawing.Size(55, 13)
        Me.lblTol.TabIndex = 0
        Me.lblTol.Text = "Tolerance"
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.Location = New System.Drawing.Point(23, 30)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(44, 13)
        Me.lblNum.TabIndex = 0
        Me.lblNum.Text = "Number"
        '
        'lblStatusDisplay
        '
        Me.lblStatusDisplay.AutoSize = True
        Me.lblStatusDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusDisplay.ForeColor = System.Drawing.Color.Red
        Me.lblStatusDisplay.Location = New System.Drawing.Point(16, 337)
        Me.lblStatusDisplay.Name = "lblStatusDisplay"
        Me.lblStatusDisplay.Size = New System.Drawing.Size(0, 13)
        Me.lblStatusDisplay.TabIndex = 0
        Me.lblStatusDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'butProcess
        '
        Me.butProcess.Location = New System.Drawing.Point(51, 364)
        Me.butProcess.Name = "butProcess"
        Me.butProcess.Size = New System.Drawing.Size(75, 23)
        Me.butProcess.TabIndex = 3
        Me.butProcess.Text = "&Process"
        Me.butProcess.UseVisualStyleBackColor = True
        '
        'butExit
        '
        Me.butExit.Location = New System.Drawing.Point(182, 364)
        Me.butExit.Name = "butExit"
        Me.butExit.Size = New System.Drawing.Size(75, 23)
        Me.butExit.TabIndex = 4
        Me.butExit.Text = "&Exit"
        Me.butExit.UseVisualStyleBackColor = True
        '
        'openFileDialog1
        '
        '
        'butShowChart
        '
        Me.butShowChart.Location = New System.Drawing.Point(267, 331)
        Me.butShowChart.Name = "butShowChart"
        Me.butShowChart.Size = New System.Drawing.Size(31, 24)
        Me.butShowChart.TabIndex = 5
        Me.butShowChart.Text = ">>"
        Me.butShowChart.UseVisualStyleBackColor = True
        '
        'menuStrip1
        '
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.aboutToolStripMenuItem})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Size = New System.Drawing.Size(310, 24)
        Me.menuStrip1.TabIndex = 6
        Me.menuStrip1.Text = "menuStrip1"
        '
        'aboutToolStripMenuItem
        '
        Me.aboutToolStripMenuItem.Name = "aboutToolStripMenuItem"
        Me.aboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.aboutToolStripMenuItem.Text = "About"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 401)
        Me.Controls.Add(Me.butShowChart)
        Me.Controls.Add(Me.butExit)
        Me.Controls.Add(Me.butProcess)
        Me.Controls.Add(Me.lblStatusDisplay)
        Me.Controls.Add(Me.fmeAutoOptions)
        Me.Controls.Add(Me.fmeBlockDef)
        Me.Controls.Add(Me.fmeInput)
        Me.Controls.Add(Me.menuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.menuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Block Averaging"
        Me.fmeInput.ResumeLayout(False)
        Me.fmeInput.PerformLayout()
        Me.fmeBlockDef.ResumeLayout(False)
        Me.fmeBlockDef.PerformLayout()
        Me.fmeAutoOptions.ResumeLayout(False)
        Me.fmeAutoOptions.PerformLayout()
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fmeInput As System.Windows.Forms.GroupBox
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents txtInput As System.Windows.Forms.TextBox
    Friend WithEvents butImpDataFile As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fmeBlockDef As System.Windows.Forms.GroupBox
    Friend WithEvents radSpec As System.Windows.Forms.RadioButton
    Friend WithEvents radAuto As System.Windows.Forms.RadioButton
    Friend WithEvents butImpBlkDriverFile As System.Windows.Forms.Button
    Friend WithEvents fmeAutoOptions As System.Windows.Forms.GroupBox
    Friend WithEvents txtTol As System.Windows.Forms.TextBox
    Friend WithEvents txtNum As System.Windows.Forms.TextBox
    Friend WithEvents lblTol As System.Windows.Forms.Label
    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents lblStatusDisplay As System.Windows.Forms.Label
    Friend WithEvents butProcess As System.Windows.Forms.Button
    Friend WithEvents butExit As System.Windows.Forms.Button
    Friend WithEvents openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents butShowChart As Button
    Friend WithEvents menuStrip1 As MenuStrip
    Friend WithEvents aboutToolStripMenuItem As ToolStripMenuItem
End Class
