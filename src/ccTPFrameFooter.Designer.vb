Option Strict On
Option Explicit On 
Option Compare Binary

Partial Class ccTPFrameFooter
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'ccTPFrameBoxRows
        '
        Me.AutoScroll = True
        Me.Name = "ccTPFrameBoxRows"
        Me.Size = New System.Drawing.Size(512, 150)

    End Sub

End Class
