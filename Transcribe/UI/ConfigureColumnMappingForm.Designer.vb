<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigureColumnMappingForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSourceTable = New System.Windows.Forms.TextBox
        Me.txtSourceField = New System.Windows.Forms.TextBox
        Me.tbcMapping = New System.Windows.Forms.TabControl
        Me.tbpStandard = New System.Windows.Forms.TabPage
        Me.txtStandardDefaultValue = New System.Windows.Forms.TextBox
        Me.cboStandardTargetField = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.tbpLookup = New System.Windows.Forms.TabPage
        Me.txtLookupDefaultValue = New System.Windows.Forms.TextBox
        Me.cboLookupTargetField = New System.Windows.Forms.ComboBox
        Me.cboLookupValueField = New System.Windows.Forms.ComboBox
        Me.cboLookupField = New System.Windows.Forms.ComboBox
        Me.cboLookupSource = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.tbpIncrement = New System.Windows.Forms.TabPage
        Me.nudIncrementStep = New System.Windows.Forms.NumericUpDown
        Me.nudIncrementStart = New System.Windows.Forms.NumericUpDown
        Me.txtIncrementDefault = New System.Windows.Forms.TextBox
        Me.cboIncrementTargetField = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtTargetEntity = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.tbcMapping.SuspendLayout()
        Me.tbpStandard.SuspendLayout()
        Me.tbpLookup.SuspendLayout()
        Me.tbpIncrement.SuspendLayout()
        CType(Me.nudIncrementStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIncrementStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Source Table:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Source Field:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSourceTable
        '
        Me.txtSourceTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSourceTable.Location = New System.Drawing.Point(104, 8)
        Me.txtSourceTable.Name = "txtSourceTable"
        Me.txtSourceTable.ReadOnly = True
        Me.txtSourceTable.Size = New System.Drawing.Size(488, 20)
        Me.txtSourceTable.TabIndex = 2
        '
        'txtSourceField
        '
        Me.txtSourceField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSourceField.Location = New System.Drawing.Point(104, 32)
        Me.txtSourceField.Name = "txtSourceField"
        Me.txtSourceField.ReadOnly = True
        Me.txtSourceField.Size = New System.Drawing.Size(488, 20)
        Me.txtSourceField.TabIndex = 3
        '
        'tbcMapping
        '
        Me.tbcMapping.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcMapping.Controls.Add(Me.tbpStandard)
        Me.tbcMapping.Controls.Add(Me.tbpLookup)
        Me.tbcMapping.Controls.Add(Me.tbpIncrement)
        Me.tbcMapping.Location = New System.Drawing.Point(8, 88)
        Me.tbcMapping.Name = "tbcMapping"
        Me.tbcMapping.SelectedIndex = 0
        Me.tbcMapping.Size = New System.Drawing.Size(584, 216)
        Me.tbcMapping.TabIndex = 4
        '
        'tbpStandard
        '
        Me.tbpStandard.Controls.Add(Me.txtStandardDefaultValue)
        Me.tbpStandard.Controls.Add(Me.cboStandardTargetField)
        Me.tbpStandard.Controls.Add(Me.Label4)
        Me.tbpStandard.Controls.Add(Me.Label3)
        Me.tbpStandard.Location = New System.Drawing.Point(4, 22)
        Me.tbpStandard.Name = "tbpStandard"
        Me.tbpStandard.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpStandard.Size = New System.Drawing.Size(576, 190)
        Me.tbpStandard.TabIndex = 0
        Me.tbpStandard.Text = "Standard"
        Me.tbpStandard.UseVisualStyleBackColor = True
        '
        'txtStandardDefaultValue
        '
        Me.txtStandardDefaultValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStandardDefaultValue.Location = New System.Drawing.Point(96, 40)
        Me.txtStandardDefaultValue.Name = "txtStandardDefaultValue"
        Me.txtStandardDefaultValue.Size = New System.Drawing.Size(472, 20)
        Me.txtStandardDefaultValue.TabIndex = 5
        '
        'cboStandardTargetField
        '
        Me.cboStandardTargetField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStandardTargetField.FormattingEnabled = True
        Me.cboStandardTargetField.Location = New System.Drawing.Point(96, 8)
        Me.cboStandardTargetField.Name = "cboStandardTargetField"
        Me.cboStandardTargetField.Size = New System.Drawing.Size(472, 21)
        Me.cboStandardTargetField.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 23)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Default Value:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 23)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Target Field:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbpLookup
        '
        Me.tbpLookup.Controls.Add(Me.txtLookupDefaultValue)
        Me.tbpLookup.Controls.Add(Me.cboLookupTargetField)
        Me.tbpLookup.Controls.Add(Me.cboLookupValueField)
        Me.tbpLookup.Controls.Add(Me.cboLookupField)
        Me.tbpLookup.Controls.Add(Me.cboLookupSource)
        Me.tbpLookup.Controls.Add(Me.Label10)
        Me.tbpLookup.Controls.Add(Me.Label9)
        Me.tbpLookup.Controls.Add(Me.Label8)
        Me.tbpLookup.Controls.Add(Me.Label7)
        Me.tbpLookup.Controls.Add(Me.Label6)
        Me.tbpLookup.Location = New System.Drawing.Point(4, 22)
        Me.tbpLookup.Name = "tbpLookup"
        Me.tbpLookup.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpLookup.Size = New System.Drawing.Size(576, 190)
        Me.tbpLookup.TabIndex = 1
        Me.tbpLookup.Text = "Lookup"
        Me.tbpLookup.UseVisualStyleBackColor = True
        '
        'txtLookupDefaultValue
        '
        Me.txtLookupDefaultValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLookupDefaultValue.Location = New System.Drawing.Point(96, 136)
        Me.txtLookupDefaultValue.Name = "txtLookupDefaultValue"
        Me.txtLookupDefaultValue.Size = New System.Drawing.Size(472, 20)
        Me.txtLookupDefaultValue.TabIndex = 9
        '
        'cboLookupTargetField
        '
        Me.cboLookupTargetField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLookupTargetField.FormattingEnabled = True
        Me.cboLookupTargetField.Location = New System.Drawing.Point(96, 104)
        Me.cboLookupTargetField.Name = "cboLookupTargetField"
        Me.cboLookupTargetField.Size = New System.Drawing.Size(472, 21)
        Me.cboLookupTargetField.TabIndex = 8
        '
        'cboLookupValueField
        '
        Me.cboLookupValueField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLookupValueField.FormattingEnabled = True
        Me.cboLookupValueField.Location = New System.Drawing.Point(96, 72)
        Me.cboLookupValueField.Name = "cboLookupValueField"
        Me.cboLookupValueField.Size = New System.Drawing.Size(472, 21)
        Me.cboLookupValueField.TabIndex = 7
        '
        'cboLookupField
        '
        Me.cboLookupField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLookupField.FormattingEnabled = True
        Me.cboLookupField.Location = New System.Drawing.Point(96, 40)
        Me.cboLookupField.Name = "cboLookupField"
        Me.cboLookupField.Size = New System.Drawing.Size(472, 21)
        Me.cboLookupField.TabIndex = 6
        '
        'cboLookupSource
        '
        Me.cboLookupSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLookupSource.FormattingEnabled = True
        Me.cboLookupSource.Location = New System.Drawing.Point(96, 8)
        Me.cboLookupSource.Name = "cboLookupSource"
        Me.cboLookupSource.Size = New System.Drawing.Size(472, 21)
        Me.cboLookupSource.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 136)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 23)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Default Value:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 23)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Target Field:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 23)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Value Field:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 23)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Lookup Field:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 23)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Source:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbpIncrement
        '
        Me.tbpIncrement.Controls.Add(Me.nudIncrementStep)
        Me.tbpIncrement.Controls.Add(Me.nudIncrementStart)
        Me.tbpIncrement.Controls.Add(Me.txtIncrementDefault)
        Me.tbpIncrement.Controls.Add(Me.cboIncrementTargetField)
        Me.tbpIncrement.Controls.Add(Me.Label13)
        Me.tbpIncrement.Controls.Add(Me.Label14)
        Me.tbpIncrement.Controls.Add(Me.Label12)
        Me.tbpIncrement.Controls.Add(Me.Label11)
        Me.tbpIncrement.Location = New System.Drawing.Point(4, 22)
        Me.tbpIncrement.Name = "tbpIncrement"
        Me.tbpIncrement.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpIncrement.Size = New System.Drawing.Size(576, 190)
        Me.tbpIncrement.TabIndex = 2
        Me.tbpIncrement.Text = "Auto-Increment"
        Me.tbpIncrement.UseVisualStyleBackColor = True
        '
        'nudIncrementStep
        '
        Me.nudIncrementStep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudIncrementStep.Location = New System.Drawing.Point(104, 40)
        Me.nudIncrementStep.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.nudIncrementStep.Minimum = New Decimal(New Integer() {-2147483648, 0, 0, -2147483648})
        Me.nudIncrementStep.Name = "nudIncrementStep"
        Me.nudIncrementStep.Size = New System.Drawing.Size(464, 20)
        Me.nudIncrementStep.TabIndex = 11
        Me.nudIncrementStep.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudIncrementStart
        '
        Me.nudIncrementStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudIncrementStart.Location = New System.Drawing.Point(104, 8)
        Me.nudIncrementStart.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.nudIncrementStart.Minimum = New Decimal(New Integer() {-2147483648, 0, 0, -2147483648})
        Me.nudIncrementStart.Name = "nudIncrementStart"
        Me.nudIncrementStart.Size = New System.Drawing.Size(464, 20)
        Me.nudIncrementStart.TabIndex = 10
        '
        'txtIncrementDefault
        '
        Me.txtIncrementDefault.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIncrementDefault.Location = New System.Drawing.Point(104, 100)
        Me.txtIncrementDefault.Name = "txtIncrementDefault"
        Me.txtIncrementDefault.Size = New System.Drawing.Size(464, 20)
        Me.txtIncrementDefault.TabIndex = 9
        '
        'cboIncrementTargetField
        '
        Me.cboIncrementTargetField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboIncrementTargetField.FormattingEnabled = True
        Me.cboIncrementTargetField.Location = New System.Drawing.Point(104, 68)
        Me.cboIncrementTargetField.Name = "cboIncrementTargetField"
        Me.cboIncrementTargetField.Size = New System.Drawing.Size(464, 21)
        Me.cboIncrementTargetField.TabIndex = 8
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 23)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "Default Value:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 68)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 23)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Target Field:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 23)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Increment Step:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 23)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Start Value:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(512, 308)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtTargetEntity
        '
        Me.txtTargetEntity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTargetEntity.Location = New System.Drawing.Point(104, 56)
        Me.txtTargetEntity.Name = "txtTargetEntity"
        Me.txtTargetEntity.ReadOnly = True
        Me.txtTargetEntity.Size = New System.Drawing.Size(488, 20)
        Me.txtTargetEntity.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 23)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Target Entity:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(424, 308)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 23)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ConfigureColumnMappingForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(602, 338)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtTargetEntity)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.tbcMapping)
        Me.Controls.Add(Me.txtSourceField)
        Me.Controls.Add(Me.txtSourceTable)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfigureColumnMappingForm"
        Me.ShowInTaskbar = False
        Me.Text = "Configure Column Mapping"
        Me.tbcMapping.ResumeLayout(False)
        Me.tbpStandard.ResumeLayout(False)
        Me.tbpStandard.PerformLayout()
        Me.tbpLookup.ResumeLayout(False)
        Me.tbpLookup.PerformLayout()
        Me.tbpIncrement.ResumeLayout(False)
        Me.tbpIncrement.PerformLayout()
        CType(Me.nudIncrementStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIncrementStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSourceTable As System.Windows.Forms.TextBox
    Friend WithEvents txtSourceField As System.Windows.Forms.TextBox
    Friend WithEvents tbcMapping As System.Windows.Forms.TabControl
    Friend WithEvents tbpStandard As System.Windows.Forms.TabPage
    Friend WithEvents txtStandardDefaultValue As System.Windows.Forms.TextBox
    Friend WithEvents cboStandardTargetField As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbpLookup As System.Windows.Forms.TabPage
    Friend WithEvents tbpIncrement As System.Windows.Forms.TabPage
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtTargetEntity As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboLookupTargetField As System.Windows.Forms.ComboBox
    Friend WithEvents cboLookupValueField As System.Windows.Forms.ComboBox
    Friend WithEvents cboLookupField As System.Windows.Forms.ComboBox
    Friend WithEvents cboLookupSource As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLookupDefaultValue As System.Windows.Forms.TextBox
    Friend WithEvents txtIncrementDefault As System.Windows.Forms.TextBox
    Friend WithEvents cboIncrementTargetField As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudIncrementStep As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudIncrementStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
