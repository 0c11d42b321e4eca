<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FactoryForm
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
        Me.components = New System.ComponentModel.Container()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lvwTypes = New System.Windows.Forms.ListView()
        Me.cohType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imlTypeImages = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(104, 257)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(24, 257)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(72, 23)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lvwTypes
        '
        Me.lvwTypes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cohType})
        Me.lvwTypes.FullRowSelect = True
        Me.lvwTypes.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwTypes.Location = New System.Drawing.Point(8, 8)
        Me.lvwTypes.Name = "lvwTypes"
        Me.lvwTypes.Size = New System.Drawing.Size(168, 240)
        Me.lvwTypes.SmallImageList = Me.imlTypeImages
        Me.lvwTypes.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwTypes.TabIndex = 3
        Me.lvwTypes.UseCompatibleStateImageBehavior = False
        Me.lvwTypes.View = System.Windows.Forms.View.Details
        '
        'cohType
        '
        Me.cohType.Text = "Type"
        Me.cohType.Width = 164
        '
        'imlTypeImages
        '
        Me.imlTypeImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlTypeImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlTypeImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'FactoryForm
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(184, 287)
        Me.Controls.Add(Me.lvwTypes)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MinimumSize = New System.Drawing.Size(190, 311)
        Me.Name = "FactoryForm"
        Me.Text = "Choose Item..."
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lvwTypes As System.Windows.Forms.ListView
    Friend WithEvents cohType As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlTypeImages As System.Windows.Forms.ImageList
End Class
