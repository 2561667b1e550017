<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ELDETIALicenseDlg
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
        Me.lblIntroText = New System.Windows.Forms.Label()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.txtboxLicense4 = New System.Windows.Forms.TextBox()
        Me.txtboxLicense3 = New System.Windows.Forms.TextBox()
        Me.txtboxLicense1 = New System.Windows.Forms.TextBox()
        Me.txtboxLicense2 = New System.Windows.Forms.TextBox()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtboxProdID = New System.Windows.Forms.TextBox()
        Me.label6 = New System.Windows.Forms.Label()
        Me.txtboxProductKey = New System.Windows.Forms.TextBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.btnCreateEmail = New System.Windows.Forms.Button()
        Me.lnklblContact = New System.Windows.Forms.LinkLabel()
        Me.label4 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.panel1.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblIntroText
        '
        Me.lblIntroText.Location = New System.Drawing.Point(23, 9)
        Me.lblIntroText.Name = "lblIntroText"
        Me.lblIntroText.Size = New System.Drawing.Size(454, 46)
        Me.lblIntroText.TabIndex = 0
        Me.lblIntroText.Text = "Intro text..."
        '
        'panel1
        '
        Me.panel1.Controls.Add(Me.label3)
        Me.panel1.Controls.Add(Me.label2)
        Me.panel1.Controls.Add(Me.label1)
        Me.panel1.Controls.Add(Me.txtboxLicense4)
        Me.panel1.Controls.Add(Me.txtboxLicense3)
        Me.panel1.Controls.Add(Me.txtboxLicense1)
        Me.panel1.Controls.Add(Me.txtboxLicense2)
        Me.panel1.Location = New System.Drawing.Point(74, 58)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(354, 60)
        Me.panel1.TabIndex = 1
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(247, 24)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(10, 13)
        Me.label3.TabIndex = 6
        Me.label3.Text = "-"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(170, 24)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(10, 13)
        Me.label2.TabIndex = 5
        Me.label2.Text = "-"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(93, 24)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(10, 13)
        Me.label1.TabIndex = 4
        Me.label1.Text = "-"
        '
        'txtboxLicense4
        '
        Me.txtboxLicense4.Location = New System.Drawing.Point(262, 21)
        Me.txtboxLicense4.Name = "txtboxLicense4"
        Me.txtboxLicense4.Size = New System.Drawing.Size(55, 20)
        Me.txtboxLicense4.TabIndex = 3
        Me.txtboxLicense4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        AddHandler Me.txtboxLicense4.KeyPress, AddressOf Me.txtboxLicense4_KeyPress
        '
        'txtboxLicense3
        '
        Me.txtboxLicense3.Location = New System.Drawing.Point(186, 21)
        Me.txtboxLicense3.Name = "txtboxLicense3"
        Me.txtboxLicense3.Size = New System.Drawing.Size(55, 20)
        Me.txtboxLicense3.TabIndex = 2
        Me.txtboxLicense3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        AddHandler Me.txtboxLicense3.KeyPress, AddressOf Me.txtboxLicense3_KeyPress
        '
        'txtboxLicense1
        '
        Me.txtboxLicense1.Location = New System.Drawing.Point(32, 21)
        Me.txtboxLicense1.Name = "txtboxLicense1"
        Me.txtboxLicense1.Size = New System.Drawing.Size(55, 20)
        Me.txtboxLicense1.TabIndex = 0
        Me.txtboxLicense1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        AddHandler Me.txtboxLicense1.TextChanged, AddressOf Me.txtboxLicense1_TextChanged
        AddHandler Me.txtboxLicense1.KeyPress, AddressOf Me.txtboxLicense1_KeyPress
        '
        'txtboxLicense2
        '
        Me.txtboxLicense2.Location = New System.Drawing.Point(109, 21)
        Me.txtboxLicense2.Name = "txtboxLicense2"
        Me.txtboxLicense2.Size = New System.Drawing.Size(55, 20)
        Me.txtboxLicense2.TabIndex = 1
        Me.txtboxLicense2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        AddHandler Me.txtboxLicense2.KeyPress, AddressOf Me.txtboxLicense2_KeyPress
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.txtboxProdID)
        Me.groupBox1.Controls.Add(Me.label6)
        Me.groupBox1.Controls.Add(Me.txtboxProductKey)
        Me.groupBox1.Controls.Add(Me.label5)
        Me.groupBox1.Controls.Add(Me.btnCreateEmail)
        Me.groupBox1.Controls.Add(Me.lnklblContact)
        Me.groupBox1.Controls.Add(Me.label4)
        Me.groupBox1.Location = New System.Drawing.Point(33, 142)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(429, 148)
        Me.groupBox1.TabIndex = 2
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "License Update"
        '
        'txtboxProdID
        '
        Me.txtboxProdID.Location = New System.Drawing.Point(120, 22)
        Me.txtboxProdID.Name = "txtboxProdID"
        Me.txtboxProdID.Size = New System.Drawing.Size(255, 20)
        Me.txtboxProdID.TabIndex = 6
        Me.txtboxProdID.Text = "TRIAL"
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(38, 25)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(58, 13)
        Me.label6.TabIndex = 5
        Me.label6.Text = "Product ID"
        '
        'txtboxProductKey
        '
        Me.txtboxProductKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtboxProductKey.Location = New System.Drawing.Point(269, 122)
        Me.txtboxProductKey.Name = "txtboxProductKey"
        Me.txtboxProductKey.ReadOnly = True
        Me.txtboxProductKey.Size = New System.Drawing.Size(130, 20)
        Me.txtboxProductKey.TabIndex = 4
        Me.txtboxProductKey.Text = "PRODUCT KEY"
        Me.txtboxProductKey.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(19, 125)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(244, 13)
        Me.label5.TabIndex = 3
        Me.label5.Text = "The product key for this model on this computer is:"
        '
        'btnCreateEmail
        '
        Me.btnCreateEmail.Location = New System.Drawing.Point(293, 77)
        Me.btnCreateEmail.Name = "btnCreateEmail"
        Me.btnCreateEmail.Size = New System.Drawing.Size(106, 24)
        Me.btnCreateEmail.TabIndex = 2
        Me.btnCreateEmail.Text = "&Create Email"
        Me.btnCreateEmail.UseVisualStyleBackColor = True
        AddHandler Me.btnCreateEmail.Click, AddressOf Me.btnCreateEmail_Click
        '
        'lnklblContact
        '
        Me.lnklblContact.AutoSize = True
        Me.lnklblContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lnklblContact.Location = New System.Drawing.Point(88, 83)
        Me.lnklblContact.Name = "lnklblContact"
        Me.lnklblContact.Size = New System.Drawing.Size(106, 13)
        Me.lnklblContact.TabIndex = 1
        Me.lnklblContact.TabStop = True
        Me.lnklblContact.Text = "LICENSE CONTACT"
        Me.lnklblContact.TextAlign = System.Drawing.ContentAlignment.TopRight
        AddHandler Me.lnklblContact.LinkClicked, AddressOf Me.lnklblContact_LinkClicked
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(19, 51)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(360, 13)
        Me.label4.TabIndex = 0
        Me.label4.Text = "To get a new or updated license, please email the following product key to:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(314, 296)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 20)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(391, 295)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(71, 21)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        AddHandler Me.btnOk.Click, AddressOf Me.btnOk_Click
        '
        'ELDETIALicenseDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(497, 335)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.lblIntroText)
        Me.Name = "ELDETIALicenseDlg"
        Me.Text = "Enter a valid Software license key"
        AddHandler Me.Load, AddressOf Me.ELDETIALicenseDlg_Load
        Me.panel1.ResumeLayout(False)
        Me.panel1.PerformLayout()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private lblIntroText As System.Windows.Forms.Label
    Private panel1 As System.Windows.Forms.Panel
    Private label3 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private label1 As System.Windows.Forms.Label
    Private txtboxLicense4 As System.Windows.Forms.TextBox
    Private txtboxLicense3 As System.Windows.Forms.TextBox
    Private txtboxLicense2 As System.Windows.Forms.TextBox
    Private txtboxLicense1 As System.Windows.Forms.TextBox
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private label5 As System.Windows.Forms.Label
    Private btnCreateEmail As System.Windows.Forms.Button
    Private lnklblContact As System.Windows.Forms.LinkLabel
    Private label4 As System.Windows.Forms.Label
    Private btnCancel As System.Windows.Forms.Button
    Private btnOk As System.Windows.Forms.Button
    Private txtboxProductKey As System.Windows.Forms.TextBox
    Private label6 As System.Windows.Forms.Label
    Private txtboxProdID As System.Windows.Forms.TextBox
End Class
