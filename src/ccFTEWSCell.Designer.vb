Partial Class ccFTEWSCell
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents mTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ccFTEWSCell))
        Me.mTextBox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'mTextBox
        '
        Me.mTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mTextBox.Location = New System.Drawing.Point(0, 0)
        Me.mTextBox.Name = "mTextBox"
        Me.mTextBox.Size = New System.Drawing.Size(128, 20)
        Me.mTextBox.TabIndex = 1
        Me.mTextBox.Text = ""
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(108, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 20)
        Me.Button1.TabIndex = 2
        '
        'ccFTEWSCell
        '
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.mTextBox)
        Me.Name = "ccFTEWSCell"
        Me.Size = New System.Drawing.Size(128, 20)
        Me.ResumeLayout(False)

    End Sub

End Class
