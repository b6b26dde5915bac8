Partial Public Class ccStageRow
    Inherits System.Windows.Forms.UserControl

#Region " Component Designer generated code "

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''NOTE: The following procedure is required by the Component Designer
    ''It can be modified using the Component Designer.  Do not modify it
    ''using the code editor.
    Friend WithEvents mLblStartDate As System.Windows.Forms.Label
    Friend WithEvents mLblEndDate As System.Windows.Forms.Label
    Friend WithEvents mTxtDuration As System.Windows.Forms.TextBox
    Friend WithEvents mLblDuration As System.Windows.Forms.Label
    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend WithEvents mBtnDown As System.Windows.Forms.Button
    Friend WithEvents mBtnUp As System.Windows.Forms.Button
    Friend WithEvents mCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents mStageLabel As ciStageLabel
    Friend WithEvents mStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents mEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents mBtnSetDriverStart As System.Windows.Forms.Button
    Friend WithEvents mBtnSetDriverEnd As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ccStageRow))
        Me.mStartDate = New System.Windows.Forms.DateTimePicker
        Me.mEndDate = New System.Windows.Forms.DateTimePicker
        Me.mLblStartDate = New System.Windows.Forms.Label
        Me.mLblEndDate = New System.Windows.Forms.Label
        Me.mTxtDuration = New System.Windows.Forms.TextBox
        Me.mLblDuration = New System.Windows.Forms.Label
        Me.mPanel = New System.Windows.Forms.Panel
        Me.mBtnSetDriverEnd = New System.Windows.Forms.Button
        Me.mBtnSetDriverStart = New System.Windows.Forms.Button
        Me.mBtnDown = New System.Windows.Forms.Button
        Me.mBtnUp = New System.Windows.Forms.Button
        Me.mCheckBox = New System.Windows.Forms.CheckBox
        Me.mPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'mStartDate
        '
        Me.mStartDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.mStartDate.Location = New System.Drawing.Point(448, 8)
        Me.mStartDate.Name = "mStartDate"
        Me.mStartDate.Size = New System.Drawing.Size(144, 24)
        Me.mStartDate.TabIndex = 2
        '
        'mEndDate
        '
        Me.mEndDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.mEndDate.Location = New System.Drawing.Point(448, 32)
        Me.mEndDate.Name = "mEndDate"
        Me.mEndDate.Size = New System.Drawing.Size(144, 24)
        Me.mEndDate.TabIndex = 3
        '
        'mLblStartDate
        '
        Me.mLblStartDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblStartDate.Location = New System.Drawing.Point(360, 8)
        Me.mLblStartDate.Name = "mLblStartDate"
        Me.mLblStartDate.Size = New System.Drawing.Size(80, 24)
        Me.mLblStartDate.TabIndex = 5
        Me.mLblStartDate.Text = "Start Date"
        '
        'mLblEndDate
        '
        Me.mLblEndDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblEndDate.Location = New System.Drawing.Point(360, 32)
        Me.mLblEndDate.Name = "mLblEndDate"
        Me.mLblEndDate.Size = New System.Drawing.Size(80, 24)
        Me.mLblEndDate.TabIndex = 6
        Me.mLblEndDate.Text = "End Date"
        '
        'mTxtDuration
        '
        Me.mTxtDuration.AutoSize = False
        Me.mTxtDuration.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtDuration.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mTxtDuration.Location = New System.Drawing.Point(192, 32)
        Me.mTxtDuration.Name = "mTxtDuration"
        Me.mTxtDuration.TabIndex = 1
        Me.mTxtDuration.Text = "(Duration)"
        '
        'mLblDuration
        '
        Me.mLblDuration.BackColor = System.Drawing.Color.Transparent
        Me.mLblDuration.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblDuration.Location = New System.Drawing.Point(192, 8)
        Me.mLblDuration.Name = "mLblDuration"
        Me.mLblDuration.Size = New System.Drawing.Size(160, 24)
        Me.mLblDuration.TabIndex = 10
        Me.mLblDuration.Text = "Duration (weeks)"
        '
        'mPanel
        '
        Me.mPanel.BackColor = System.Drawing.Color.Transparent
        Me.mPanel.Controls.Add(Me.mTxtDuration)
        Me.mPanel.Controls.Add(Me.mBtnSetDriverEnd)
        Me.mPanel.Controls.Add(Me.mBtnSetDriverStart)
        Me.mPanel.Controls.Add(Me.mBtnDown)
        Me.mPanel.Controls.Add(Me.mBtnUp)
        Me.mPanel.Controls.Add(Me.mCheckBox)
        Me.mPanel.Controls.Add(Me.mLblEndDate)
        Me.mPanel.Controls.Add(Me.mLblStartDate)
        Me.mPanel.Controls.Add(Me.mEndDate)
        Me.mPanel.Controls.Add(Me.mStartDate)
        Me.mPanel.Controls.Add(Me.mLblDuration)
        Me.mPanel.Location = New System.Drawing.Point(0, 0)
        Me.mPanel.Name = "mPanel"
        Me.mPanel.Size = New System.Drawing.Size(644, 64)
        Me.mPanel.TabIndex = 0
        '
        'mBtnSetDriverEnd
        '
        Me.mBtnSetDriverEnd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnSetDriverEnd.ForeColor = System.Drawing.Color.Transparent
        Me.mBtnSetDriverEnd.Image = CType(resources.GetObject("mBtnSetDriverEnd.Image"), System.Drawing.Image)
        Me.mBtnSetDriverEnd.Location = New System.Drawing.Point(592, 32)
        Me.mBtnSetDriverEnd.Name = "mBtnSetDriverEnd"
        Me.mBtnSetDriverEnd.Size = New System.Drawing.Size(24, 23)
        Me.mBtnSetDriverEnd.TabIndex = 5
        '
        'mBtnSetDriverStart
        '
        Me.mBtnSetDriverStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnSetDriverStart.ForeColor = System.Drawing.Color.Transparent
        Me.mBtnSetDriverStart.Image = CType(resources.GetObject("mBtnSetDriverStart.Image"), System.Drawing.Image)
        Me.mBtnSetDriverStart.Location = New System.Drawing.Point(592, 8)
        Me.mBtnSetDriverStart.Name = "mBtnSetDriverStart"
        Me.mBtnSetDriverStart.Size = New System.Drawing.Size(24, 23)
        Me.mBtnSetDriverStart.TabIndex = 4
        '
        'mBtnDown
        '
        Me.mBtnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnDown.ForeColor = System.Drawing.Color.Transparent
        Me.mBtnDown.Image = CType(resources.GetObject("mBtnDown.Image"), System.Drawing.Image)
        Me.mBtnDown.Location = New System.Drawing.Point(24, 32)
        Me.mBtnDown.Name = "mBtnDown"
        Me.mBtnDown.Size = New System.Drawing.Size(24, 23)
        Me.mBtnDown.TabIndex = 7
        '
        'mBtnUp
        '
        Me.mBtnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnUp.ForeColor = System.Drawing.Color.Transparent
        Me.mBtnUp.Image = CType(resources.GetObject("mBtnUp.Image"), System.Drawing.Image)
        Me.mBtnUp.Location = New System.Drawing.Point(24, 8)
        Me.mBtnUp.Name = "mBtnUp"
        Me.mBtnUp.Size = New System.Drawing.Size(24, 23)
        Me.mBtnUp.TabIndex = 6
        '
        'mCheckBox
        '
        Me.mCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mCheckBox.Location = New System.Drawing.Point(8, 16)
        Me.mCheckBox.Name = "mCheckBox"
        Me.mCheckBox.Size = New System.Drawing.Size(16, 24)
        Me.mCheckBox.TabIndex = 8
        '
        'ccStageRow
        '
        Me.Controls.Add(Me.mPanel)
        Me.Name = "ccStageRow"
        Me.Size = New System.Drawing.Size(644, 64)
        Me.mPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
