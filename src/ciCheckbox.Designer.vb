Partial Class ciCheckbox
    Inherits System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        '
        'ciCheckbox
        '
        Me.Size = New System.Drawing.Size(115, 24)

    End Sub

End Class
