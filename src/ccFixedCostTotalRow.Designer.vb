Partial Class ccFixedCostTotalRow
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    Friend WithEvents mLblStage1 As System.Windows.Forms.Label
    Friend WithEvents mPanelStage As System.Windows.Forms.Panel
    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mLblDesc As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mPanelTitle = New System.Windows.Forms.Panel()
        Me.mLblDesc = New System.Windows.Forms.Label()
        Me.mPanelStage = New System.Windows.Forms.Panel()
        Me.mLblStage1 = New System.Windows.Forms.Label()
        Me.mPanelTitle.SuspendLayout()
        Me.mPanelStage.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanelTitle
        '
        Me.mPanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelTitle.Controls.Add(Me.mLblDesc)
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(312, 20)
        Me.mPanelTitle.TabIndex = 0
        '
        'mLblDesc
        '
        Me.mLblDesc.Location = New System.Drawing.Point(32, 0)
        Me.mLblDesc.Name = "mLblDesc"
        Me.mLblDesc.Size = New System.Drawing.Size(280, 20)
        Me.mLblDesc.TabIndex = 0
        Me.mLblDesc.Text = "TOTALS"
        Me.mLblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'ccFixedCostTotalRow
        '
        Me.Controls.Add(Me.mPanelStage)
        Me.Controls.Add(Me.mPanelTitle)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ccFixedCostTotalRow"
        Me.Size = New System.Drawing.Size(448, 20)
        Me.mPanelTitle.ResumeLayout(False)
        Me.mPanelStage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
