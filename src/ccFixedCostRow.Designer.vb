Partial Class ccFixedCostRow
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mLblStage1 As System.Windows.Forms.Label
    Friend WithEvents mPanelStage As System.Windows.Forms.Panel
    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mFixedCostLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents mCheckbox As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.mFixedCostLabel = New System.Windows.Forms.LinkLabel
        Me.mCheckbox = New System.Windows.Forms.CheckBox
        Me.mPanelStage = New System.Windows.Forms.Panel
        Me.mLblStage1 = New System.Windows.Forms.Label
        Me.mPanelTitle.SuspendLayout()
        Me.mPanelStage.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelTitle
        '
        Me.mPanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelTitle.Controls.Add(Me.mFixedCostLabel)
        Me.mPanelTitle.Controls.Add(Me.mCheckbox)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(312, 20)
        Me.mPanelTitle.TabIndex = 0
        '
        'mFixedCostLabel
        '
        Me.mFixedCostLabel.LinkColor = System.Drawing.Color.DarkRed
        Me.mFixedCostLabel.Location = New System.Drawing.Point(32, 0)
        Me.mFixedCostLabel.Name = "mFixedCostLabel"
        Me.mFixedCostLabel.Size = New System.Drawing.Size(278, 20)
        Me.mFixedCostLabel.TabIndex = 1
        Me.mFixedCostLabel.TabStop = True
        Me.mFixedCostLabel.Text = "Fixed Cost"
        Me.mFixedCostLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mFixedCostLabel.UseMnemonic = False
        Me.mFixedCostLabel.VisitedLinkColor = System.Drawing.Color.DarkRed
        '
        'mCheckbox
        '
        Me.mCheckbox.Location = New System.Drawing.Point(6, 0)
        Me.mCheckbox.Name = "mCheckbox"
        Me.mCheckbox.Size = New System.Drawing.Size(32, 20)
        Me.mCheckbox.TabIndex = 0
        Me.mCheckbox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mPanelStage
        '
        Me.mPanelStage.Controls.Add(Me.mLblStage1)
        Me.mPanelStage.Location = New System.Drawing.Point(312, 0)
        Me.mPanelStage.Name = "mPanelStage"
        Me.mPanelStage.Size = New System.Drawing.Size(128, 20)
        Me.mPanelStage.TabIndex = 1
        '
        'mLblStage1
        '
        Me.mLblStage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mLblStage1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblStage1.Location = New System.Drawing.Point(0, 0)
        Me.mLblStage1.Name = "mLblStage1"
        Me.mLblStage1.Size = New System.Drawing.Size(128, 20)
        Me.mLblStage1.TabIndex = 0
        Me.mLblStage1.Text = "Stage 1"
        Me.mLblStage1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ccFixedCostRow
        '
        Me.Controls.Add(Me.mPanelStage)
        Me.Controls.Add(Me.mPanelTitle)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ccFixedCostRow"
        Me.Size = New System.Drawing.Size(440, 20)
        Me.mPanelTitle.ResumeLayout(False)
        Me.mPanelStage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
