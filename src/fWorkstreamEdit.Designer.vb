Partial Class fWorkstreamEdit
    Inherits ciFormPopUp

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents mTextName As System.Windows.Forms.TextBox
    Friend WithEvents mLabelCalcBasis As System.Windows.Forms.Label
    Friend WithEvents cmbCalcBasis As System.Windows.Forms.ComboBox
    Friend WithEvents mLabelColor As System.Windows.Forms.Label
    Friend WithEvents mPanelColor As System.Windows.Forms.Panel
    Friend WithEvents mButtonColor As System.Windows.Forms.Button
    Friend WithEvents mColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents mLabelStages As System.Windows.Forms.Label
    Friend WithEvents mPanelStages As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.mTextName = New System.Windows.Forms.TextBox
        Me.mLabelCalcBasis = New System.Windows.Forms.Label
        Me.cmbCalcBasis = New System.Windows.Forms.ComboBox
        Me.mLabelColor = New System.Windows.Forms.Label
        Me.mPanelColor = New System.Windows.Forms.Panel
        Me.mButtonColor = New System.Windows.Forms.Button
        Me.mColorDialog = New System.Windows.Forms.ColorDialog
        Me.mLabelStages = New System.Windows.Forms.Label
        Me.mPanelStages = New System.Windows.Forms.Panel
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(8, 40)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(113, 21)
        Me.lblName.TabIndex = 6
        Me.lblName.Text = "Name"
        '
        'mTextName
        '
        Me.mTextName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTextName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTextName.Location = New System.Drawing.Point(128, 40)
        Me.mTextName.Name = "mTextName"
        Me.mTextName.Size = New System.Drawing.Size(208, 21)
        Me.mTextName.TabIndex = 0
        Me.mTextName.Text = ""
        '
        'mLabelCalcBasis
        '
        Me.mLabelCalcBasis.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelCalcBasis.Location = New System.Drawing.Point(8, 72)
        Me.mLabelCalcBasis.Name = "mLabelCalcBasis"
        Me.mLabelCalcBasis.Size = New System.Drawing.Size(113, 21)
        Me.mLabelCalcBasis.TabIndex = 7
        Me.mLabelCalcBasis.Text = "Calculation Basis"
        '
        'cmbCalcBasis
        '
        Me.cmbCalcBasis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCalcBasis.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCalcBasis.Location = New System.Drawing.Point(128, 72)
        Me.cmbCalcBasis.Name = "cmbCalcBasis"
        Me.cmbCalcBasis.Size = New System.Drawing.Size(208, 21)
        Me.cmbCalcBasis.TabIndex = 1
        '
        'mLabelColor
        '
        Me.mLabelColor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelColor.Location = New System.Drawing.Point(8, 104)
        Me.mLabelColor.Name = "mLabelColor"
        Me.mLabelColor.Size = New System.Drawing.Size(113, 21)
        Me.mLabelColor.TabIndex = 8
        Me.mLabelColor.Text = "Color"
        '
        'mPanelColor
        '
        Me.mPanelColor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mPanelColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelColor.Location = New System.Drawing.Point(128, 104)
        Me.mPanelColor.Name = "mPanelColor"
        Me.mPanelColor.Size = New System.Drawing.Size(80, 24)
        Me.mPanelColor.TabIndex = 9
        '
        'mButtonColor
        '
        Me.mButtonColor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.mButtonColor.Location = New System.Drawing.Point(216, 104)
        Me.mButtonColor.Name = "mButtonColor"
        Me.mButtonColor.Size = New System.Drawing.Size(40, 24)
        Me.mButtonColor.TabIndex = 2
        Me.mButtonColor.Text = "..."
        '
        'mLabelStages
        '
        Me.mLabelStages.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelStages.Location = New System.Drawing.Point(8, 136)
        Me.mLabelStages.Name = "mLabelStages"
        Me.mLabelStages.Size = New System.Drawing.Size(113, 21)
        Me.mLabelStages.TabIndex = 10
        Me.mLabelStages.Text = "Stages"
        '
        'mPanelStages
        '
        Me.mPanelStages.AutoScroll = True
        Me.mPanelStages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelStages.Location = New System.Drawing.Point(128, 136)
        Me.mPanelStages.Name = "mPanelStages"
        Me.mPanelStages.Size = New System.Drawing.Size(208, 112)
        Me.mPanelStages.TabIndex = 3
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(128, 264)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 26)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(248, 264)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'fWorkstreamEdit
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(367, 304)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.mPanelStages)
        Me.Controls.Add(Me.mLabelStages)
        Me.Controls.Add(Me.mButtonColor)
        Me.Controls.Add(Me.mPanelColor)
        Me.Controls.Add(Me.mLabelColor)
        Me.Controls.Add(Me.cmbCalcBasis)
        Me.Controls.Add(Me.mLabelCalcBasis)
        Me.Controls.Add(Me.mTextName)
        Me.Controls.Add(Me.lblName)
        Me.Name = "fWorkstreamEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Work Stream"
        Me.ResumeLayout(False)

    End Sub

End Class
