Option Strict On
Option Explicit On 

Imports System.Windows.Forms

Partial Class ccWorkstream2Box
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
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
    Friend WithEvents mLblName As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.mLblName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mLblName
        '
        Me.mLblName.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblName.Location = New System.Drawing.Point(8, 8)
        Me.mLblName.Name = "mLblName"
        Me.mLblName.Size = New System.Drawing.Size(304, 32)
        Me.mLblName.TabIndex = 2
        Me.mLblName.Text = "Work Streams"
        '
        'ccWorkstream2Box
        '
        Me.Controls.Add(Me.mLblName)
        Me.Name = "ccWorkstream2Box"
        Me.Size = New System.Drawing.Size(336, 208)
        Me.ResumeLayout(False)

    End Sub

End Class
