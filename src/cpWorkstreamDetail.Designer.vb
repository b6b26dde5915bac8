Partial Class cpWorkstreamDetail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents mButtonOK As System.Windows.Forms.Button
    Friend WithEvents mTextName As System.Windows.Forms.TextBox
    Friend WithEvents mLabelCalcBasis As System.Windows.Forms.Label
    Friend WithEvents cmbCalcBasis As System.Windows.Forms.ComboBox
    Friend WithEvents mButtonColor As System.Windows.Forms.Button
    Friend WithEvents mPanelColor As System.Windows.Forms.Panel
    Friend WithEvents mLabelColor As System.Windows.Forms.Label
    Friend WithEvents mColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents mPanelStages As System.Windows.Forms.Panel
    Friend WithEvents mLabelStages As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cpWorkstreamDetail))
        Me.mButtonOK = New System.Windows.Forms.Button
        Me.mTextName = New System.Windows.Forms.TextBox
        Me.mLabelCalcBasis = New System.Windows.Forms.Label
        Me.cmbCalcBasis = New System.Windows.Forms.ComboBox
        Me.mButtonColor = New System.Windows.Forms.Button
        Me.mPanelColor = New System.Windows.Forms.Panel
        Me.mLabelColor = New System.Windows.Forms.Label
        Me.mColorDialog = New System.Windows.Forms.ColorDialog
        Me.mPanelStages = New System.Windows.Forms.Panel
        Me.mLabelStages = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mButtonOK
        '
        Me.mButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mButtonOK.Location = New System.Drawing.Point(207, 304)
        Me.mButtonOK.Name = "mButtonOK"
        Me.mButtonOK.Size = New System.Drawing.Size(47, 23)
        Me.mButtonOK.TabIndex = 0
        Me.mButtonOK.Text = "OK"
        '
        'mTextName
        '
        Me.mTextName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTextName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTextName.Location = New System.Drawing.Point(16, 16)
        Me.mTextName.Name = "mTextName"
        Me.mTextName.Size = New System.Drawing.Size(237, 21)
        Me.mTextName.TabIndex = 6
        Me.mTextName.Text = "name"
        '
        'mLabelCalcBasis
        '
        Me.mLabelCalcBasis.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelCalcBasis.Location = New System.Drawing.Point(16, 48)
        Me.mLabelCalcBasis.Name = "mLabelCalcBasis"
        Me.mLabelCalcBasis.Size = New System.Drawing.Size(232, 24)
        Me.mLabelCalcBasis.TabIndex = 8
        Me.mLabelCalcBasis.Text = "Calculation Basis:"
        Me.mLabelCalcBasis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbCalcBasis
        '
        Me.cmbCalcBasis.Location = New System.Drawing.Point(16, 72)
        Me.cmbCalcBasis.Name = "cmbCalcBasis"
        Me.cmbCalcBasis.Size = New System.Drawing.Size(237, 21)
        Me.cmbCalcBasis.TabIndex = 7
        '
        'mButtonColor
        '
        Me.mButtonColor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.mButtonColor.Location = New System.Drawing.Point(213, 104)
        Me.mButtonColor.Name = "mButtonColor"
        Me.mButtonColor.Size = New System.Drawing.Size(40, 24)
        Me.mButtonColor.TabIndex = 11
        Me.mButtonColor.Text = "..."
        '
        'mPanelColor
        '
        Me.mPanelColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelColor.Location = New System.Drawing.Point(113, 104)
        Me.mPanelColor.Name = "mPanelColor"
        Me.mPanelColor.Size = New System.Drawing.Size(80, 24)
        Me.mPanelColor.TabIndex = 10
        '
        'mLabelColor
        '
        Me.mLabelColor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelColor.Location = New System.Drawing.Point(16, 104)
        Me.mLabelColor.Name = "mLabelColor"
        Me.mLabelColor.Size = New System.Drawing.Size(57, 21)
        Me.mLabelColor.TabIndex = 9
        Me.mLabelColor.Text = "Color:"
        Me.mLabelColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mPanelStages
        '
        Me.mPanelStages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelStages.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mPanelStages.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mPanelStages.Location = New System.Drawing.Point(16, 176)
        Me.mPanelStages.Name = "mPanelStages"
        Me.mPanelStages.Size = New System.Drawing.Size(237, 112)
        Me.mPanelStages.TabIndex = 13
        '
        'mLabelStages
        '
        Me.mLabelStages.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelStages.Location = New System.Drawing.Point(16, 152)
        Me.mLabelStages.Name = "mLabelStages"
        Me.mLabelStages.Size = New System.Drawing.Size(57, 17)
        Me.mLabelStages.TabIndex = 12
        Me.mLabelStages.Text = "Stages:"
        '
        'cpWorkstreamDetail
        '
        Me.AcceptButton = Me.mButtonOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(271, 333)
        Me.Controls.Add(Me.mPanelStages)
        Me.Controls.Add(Me.mLabelStages)
        Me.Controls.Add(Me.mButtonColor)
        Me.Controls.Add(Me.mPanelColor)
        Me.Controls.Add(Me.mLabelColor)
        Me.Controls.Add(Me.mLabelCalcBasis)
        Me.Controls.Add(Me.cmbCalcBasis)
        Me.Controls.Add(Me.mTextName)
        Me.Controls.Add(Me.mButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "cpWorkstreamDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
