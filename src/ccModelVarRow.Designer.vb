Partial Class ccModelVarRow
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend WithEvents mPanelTitle As System.Windows.Forms.Panel
    Friend WithEvents mLblExpand As System.Windows.Forms.Label
    Friend WithEvents mLblWorkstream As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mPanel = New System.Windows.Forms.Panel
        Me.mPanelTitle = New System.Windows.Forms.Panel
        Me.mLblExpand = New System.Windows.Forms.Label
        Me.mLblWorkstream = New System.Windows.Forms.Label
        Me.mPanelTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanel
        '
        Me.mPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.mPanel.Location = New System.Drawing.Point(0, 30)
        Me.mPanel.Name = "mPanel"
        Me.mPanel.Size = New System.Drawing.Size(800, 120)
        Me.mPanel.TabIndex = 0
        '
        'mPanelTitle
        '
        Me.mPanelTitle.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mPanelTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanelTitle.Controls.Add(Me.mLblExpand)
        Me.mPanelTitle.Controls.Add(Me.mLblWorkstream)
        Me.mPanelTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.mPanelTitle.Location = New System.Drawing.Point(0, 0)
        Me.mPanelTitle.Name = "mPanelTitle"
        Me.mPanelTitle.Size = New System.Drawing.Size(800, 32)
        Me.mPanelTitle.TabIndex = 1
        '
        'mLblExpand
        '
        Me.mLblExpand.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mLblExpand.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblExpand.Location = New System.Drawing.Point(0, 0)
        Me.mLblExpand.Name = "mLblExpand"
        Me.mLblExpand.Size = New System.Drawing.Size(32, 32)
        Me.mLblExpand.TabIndex = 1
        Me.mLblExpand.Text = "+"
        Me.mLblExpand.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mLblWorkstream
        '
        Me.mLblWorkstream.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblWorkstream.Location = New System.Drawing.Point(32, 0)
        Me.mLblWorkstream.Name = "mLblWorkstream"
        Me.mLblWorkstream.Size = New System.Drawing.Size(232, 32)
        Me.mLblWorkstream.TabIndex = 3
        Me.mLblWorkstream.Text = "Workstream Name"
        Me.mLblWorkstream.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mLblWorkstream.UseMnemonic = False
        '
        'ccModelVarRow
        '
        Me.Controls.Add(Me.mPanelTitle)
        Me.Controls.Add(Me.mPanel)
        Me.Name = "ccModelVarRow"
        Me.Size = New System.Drawing.Size(800, 150)
        Me.mPanelTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
