Partial Class ccStageBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        mStages = Nothing
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents mLblName As System.Windows.Forms.Label
    Friend WithEvents mLblTotalDuration As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mLblName = New System.Windows.Forms.Label()
        Me.mLblTotalDuration = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'mLblName
        '
        Me.mLblName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblName.Location = New System.Drawing.Point(8, 8)
        Me.mLblName.Name = "mLblName"
        Me.mLblName.Size = New System.Drawing.Size(304, 32)
        Me.mLblName.TabIndex = 1
        Me.mLblName.Text = "Stages"
        '
        'mLblTotalDuration
        '
        Me.mLblTotalDuration.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblTotalDuration.Location = New System.Drawing.Point(8, 72)
        Me.mLblTotalDuration.Name = "mLblTotalDuration"
        Me.mLblTotalDuration.Size = New System.Drawing.Size(304, 23)
        Me.mLblTotalDuration.TabIndex = 2
        Me.mLblTotalDuration.Text = "Total Duration:"
        '
        'ccStageBox
        '
        Me.Controls.Add(Me.mLblTotalDuration)
        Me.Controls.Add(Me.mLblName)
        Me.Name = "ccStageBox"
        Me.Size = New System.Drawing.Size(640, 104)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
