Partial Class ccProgramRow
#Region " Windows Form Designer generated code "

    'UserControl overrides dispose to clean up the component list.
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

    '-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    '-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=-=
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mLblCost = New System.Windows.Forms.Label
        Me.mLblEndDate = New System.Windows.Forms.Label
        Me.mLblStartDate = New System.Windows.Forms.Label
        Me.mLblDescription = New System.Windows.Forms.Label
        Me.mLnkProgramName = New System.Windows.Forms.LinkLabel
        Me.mLnkDelete = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'mLblCost
        '
        Me.mLblCost.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblCost.Location = New System.Drawing.Point(720, 0)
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
        Me.mLblStartDate.Location = New System.Drawing.Point(464, 0)
        Me.mLblStartDate.Name = "mLblStartDate"
        Me.mLblStartDate.Size = New System.Drawing.Size(128, 23)
        Me.mLblStartDate.TabIndex = 8
        Me.mLblStartDate.Text = "Start Date"
        Me.mLblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLblDescription
        '
        Me.mLblDescription.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblDescription.Location = New System.Drawing.Point(240, 0)
        Me.mLblDescription.Name = "mLblDescription"
        Me.mLblDescription.Size = New System.Drawing.Size(224, 23)
        Me.mLblDescription.TabIndex = 7
        Me.mLblDescription.Text = "Description"
        Me.mLblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLnkProgramName
        '
        Me.mLnkProgramName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkProgramName.Location = New System.Drawing.Point(8, 0)
        Me.mLnkProgramName.Name = "mLnkProgramName"
        Me.mLnkProgramName.Size = New System.Drawing.Size(216, 23)
        Me.mLnkProgramName.TabIndex = 11
        Me.mLnkProgramName.TabStop = True
        Me.mLnkProgramName.Text = "Program Name"
        Me.mLnkProgramName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mLnkDelete
        '
        Me.mLnkDelete.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkDelete.Location = New System.Drawing.Point(832, 0)
        Me.mLnkDelete.Name = "mLnkDelete"
        Me.mLnkDelete.Size = New System.Drawing.Size(48, 23)
        Me.mLnkDelete.TabIndex = 12
        Me.mLnkDelete.TabStop = True
        Me.mLnkDelete.Text = "delete"
        Me.mLnkDelete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ccProgramRow
        '
        Me.Controls.Add(Me.mLnkDelete)
        Me.Controls.Add(Me.mLnkProgramName)
        Me.Controls.Add(Me.mLblCost)
        Me.Controls.Add(Me.mLblEndDate)
        Me.Controls.Add(Me.mLblStartDate)
        Me.Controls.Add(Me.mLblDescription)
        Me.Name = "ccProgramRow"
        Me.Size = New System.Drawing.Size(888, 24)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents mLblCost As System.Windows.Forms.Label
    Friend WithEvents mLblEndDate As System.Windows.Forms.Label
    Friend WithEvents mLblStartDate As System.Windows.Forms.Label
    Friend WithEvents mLblDescription As System.Windows.Forms.Label
    Friend WithEvents mLnkProgramName As System.Windows.Forms.LinkLabel
    Friend WithEvents mLnkDelete As System.Windows.Forms.LinkLabel

#End Region
End Class
