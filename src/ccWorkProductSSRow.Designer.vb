Option Strict On
Option Explicit On 
Option Compare Binary

Partial Class ccWorkProductSSRow
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend WithEvents mLnkName As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mPanel = New System.Windows.Forms.Panel
        Me.mLnkName = New System.Windows.Forms.Label
        Me.mPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'mPanel
        '
        Me.mPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mPanel.Controls.Add(Me.mLnkName)
        Me.mPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mPanel.Location = New System.Drawing.Point(0, 0)
        Me.mPanel.Name = "mPanel"
        Me.mPanel.Size = New System.Drawing.Size(1088, 20)
        Me.mPanel.TabIndex = 0
        '
        'mLnkName
        '
        Me.mLnkName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLnkName.Location = New System.Drawing.Point(64, 0)
        Me.mLnkName.Name = "mLnkName"
        Me.mLnkName.Size = New System.Drawing.Size(248, 20)
        Me.mLnkName.TabIndex = 3
        Me.mLnkName.Text = "Skill Set"
        Me.mLnkName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ccWorkProductSSRow
        '
        Me.Controls.Add(Me.mPanel)
        Me.Name = "ccWorkProductSSRow"
        Me.Size = New System.Drawing.Size(1088, 20)
        Me.mPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
