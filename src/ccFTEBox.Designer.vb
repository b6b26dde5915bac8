Partial Class ccFTEBox
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents mLblName As System.Windows.Forms.Label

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mLblName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'mLblName
        '
        Me.mLblName.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblName.Location = New System.Drawing.Point(8, 0)
        Me.mLblName.Name = "mLblName"
        Me.mLblName.Size = New System.Drawing.Size(384, 32)
        Me.mLblName.TabIndex = 0
        Me.mLblName.Text = "Skill Set Detail"
        Me.mLblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccFTEBox
        '
        Me.Controls.Add(Me.mLblName)
        Me.Name = "ccFTEBox"
        Me.Size = New System.Drawing.Size(790, 136)
        Me.ResumeLayout(False)

    End Sub

End Class
