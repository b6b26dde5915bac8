Partial Class ccProjectRow
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents mLblCost As System.Windows.Forms.Label
    Friend WithEvents mLblEndDate As System.Windows.Forms.Label
    Friend WithEvents mLblStartDate As System.Windows.Forms.Label
    Friend WithEvents mLnkProgramName As System.Windows.Forms.LinkLabel
    Friend WithEvents mLnkDel As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mLblCost = New System.Windows.Forms.Label
        Me.mLblEndDate = New System.Windows.Forms.Label
        Me.mLblStartDate = New System.Windows.Forms.Label
        Me.mLnkProgramName = New System.Windows.Forms.LinkLabel
        Me.mLnkDel = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'mLblCost
        '
        Me.mLblCost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblCost.Location = New System.Drawing.Point(728, 0)
        Me.mLblCost.Name = "mLblCost"
        Me.mLblCost.Size = New System.Drawing.Size(128, 23)
        Me.mLblCost.TabIndex = 10
        Me.mLblCost.Text = "Cost"
        Me.mLblCost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblEndDate
        '
        Me.mLblEndDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblEndDate.Location = New System.Drawing.Point(592, 0)
        Me.mLblEndDate.Name = "mLblEndDate"
        Me.mLblEndDate.Size = New System.Drawing.Size(128, 23)
        Me.mLblEndDate.TabIndex = 9
        Me.mLblEndDate.Text = "End  Date"
        Me.mLblEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblStartDate
        '
        Me.mLblStartDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblStartDate.Location = New System.Drawing.Point(448, 0)
        Me.mLblStartDate.Name = "mLblStartDate"
        Me.mLblStartDate.Size = New System.Drawing.Size(128, 23)
        Me.mLblStartDate.TabIndex = 8
        Me.mLblStartDate.Text = "Start Date"
        Me.mLblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLnkProgramName
        '
        Me.mLnkProgramName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkProgramName.Location = New System.Drawing.Point(16, 0)
        Me.mLnkProgramName.Name = "mLnkProgramName"
        Me.mLnkProgramName.Size = New System.Drawing.Size(384, 23)
        Me.mLnkProgramName.TabIndex = 11
        Me.mLnkProgramName.TabStop = True
        Me.mLnkProgramName.Text = "Project Name"
        Me.mLnkProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLnkDel
        '
        Me.mLnkDel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkDel.Location = New System.Drawing.Point(848, 0)
        Me.mLnkDel.Name = "mLnkDel"
        Me.mLnkDel.Size = New System.Drawing.Size(40, 23)
        Me.mLnkDel.TabIndex = 12
        Me.mLnkDel.TabStop = True
        Me.mLnkDel.Text = "delete"
        Me.mLnkDel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ccProjectRow
        '
        Me.Controls.Add(Me.mLnkDel)
        Me.Controls.Add(Me.mLnkProgramName)
        Me.Controls.Add(Me.mLblCost)
        Me.Controls.Add(Me.mLblEndDate)
        Me.Controls.Add(Me.mLblStartDate)
        Me.Name = "ccProjectRow"
        Me.Size = New System.Drawing.Size(888, 24)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
