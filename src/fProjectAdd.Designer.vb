<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fProjectAdd
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents mTxtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mBtnSave As System.Windows.Forms.Button
    Friend WithEvents mBtnCancel As System.Windows.Forms.Button
    Friend WithEvents oFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mTxtTemplate As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fProjectAdd))
        Me.mTxtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mBtnSave = New System.Windows.Forms.Button()
        Me.mBtnCancel = New System.Windows.Forms.Button()
        Me.oFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.mTxtTemplate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'mTxtName
        '
        Me.mTxtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtName.Location = New System.Drawing.Point(152, 40)
        Me.mTxtName.Name = "mTxtName"
        Me.mTxtName.Size = New System.Drawing.Size(384, 21)
        Me.mTxtName.TabIndex = 0
        Me.mTxtName.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(72, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Name"
        '
        'mBtnSave
        '
        Me.mBtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnSave.Location = New System.Drawing.Point(224, 104)
        Me.mBtnSave.Name = "mBtnSave"
        Me.mBtnSave.TabIndex = 2
        Me.mBtnSave.Text = "OK"
        '
        'mBtnCancel
        '
        Me.mBtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.mBtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnCancel.Location = New System.Drawing.Point(312, 104)
        Me.mBtnCancel.Name = "mBtnCancel"
        Me.mBtnCancel.TabIndex = 3
        Me.mBtnCancel.Text = "Cancel"
        '
        'oFileDialog
        '
        Me.oFileDialog.DefaultExt = "tpt"
        Me.oFileDialog.Filter = "Cydetec Planner Documents|*.tpd|Cydetec Planner Templates|*.tpt|All Files|*.*"
        Me.oFileDialog.FilterIndex = 2
        Me.oFileDialog.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        Me.oFileDialog.Title = "Open project template"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(392, 64)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(144, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Select Template"
        '
        'mTxtTemplate
        '
        Me.mTxtTemplate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mTxtTemplate.Enabled = False
        Me.mTxtTemplate.Location = New System.Drawing.Point(152, 64)
        Me.mTxtTemplate.Name = "mTxtTemplate"
        Me.mTxtTemplate.Size = New System.Drawing.Size(232, 21)
        Me.mTxtTemplate.TabIndex = 5
        Me.mTxtTemplate.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(72, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 40)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Template (optional)"
        '
        'fProjectAdd
        '
        Me.AcceptButton = Me.mBtnSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.Color.Wheat
        Me.CancelButton = Me.mBtnCancel
        Me.ClientSize = New System.Drawing.Size(656, 149)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.mTxtTemplate)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.mBtnCancel)
        Me.Controls.Add(Me.mBtnSave)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mTxtName)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fProjectAdd"
        Me.Text = "Add Project"
        Me.ResumeLayout(False)

    End Sub

End Class
