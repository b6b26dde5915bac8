Partial Class cpStageSliderDates
    Inherits ciFormPopUpSmallINfo

    Friend WithEvents mLabelDates As System.Windows.Forms.Label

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mLabelDates = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mLabelDates
        '
        Me.mLabelDates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mLabelDates.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLabelDates.Location = New System.Drawing.Point(0, 0)
        Me.mLabelDates.Name = "mLabelDates"
        Me.mLabelDates.Size = New System.Drawing.Size(246, 54)
        Me.mLabelDates.TabIndex = 0
        Me.mLabelDates.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cpStageSliderDates
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(246, 54)
        Me.Controls.Add(Me.mLabelDates)
        Me.Name = "cpStageSliderDates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)

    End Sub

End Class
