Partial Class ccFixedCostBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents mLblTitle As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mLblTitle = New System.Windows.Forms.Label()

        Me.SuspendLayout()
        '
        'mLblTitle
        '
        Me.mLblTitle.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblTitle.Location = New System.Drawing.Point(8, 8)
        Me.mLblTitle.Name = "mLblTitle"
        Me.mLblTitle.Size = New System.Drawing.Size(368, 23)
        Me.mLblTitle.TabIndex = 1
        Me.mLblTitle.Text = "Fixed Costs"
        Me.mLblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccFixedCostBox
        '
        Me.Controls.Add(Me.mLblTitle)
        Me.Name = "ccFixedCostBox"
        Me.Size = New System.Drawing.Size(448, 72)
        Me.ResumeLayout(False)

    End Sub

End Class
