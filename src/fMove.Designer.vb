Option Strict On
Option Explicit On 

Partial Public Class fMove
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents mBtnOk As System.Windows.Forms.Button
    Friend WithEvents mBtnCancel As System.Windows.Forms.Button
    Friend WithEvents mLblDesc As System.Windows.Forms.Label
    Friend WithEvents mCmbWorkstream As System.Windows.Forms.ComboBox
    Friend WithEvents mLblWorkstream As System.Windows.Forms.Label
    Friend WithEvents mLblCurrentWorkstream As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fMove))
        Me.mBtnOk = New System.Windows.Forms.Button
        Me.mBtnCancel = New System.Windows.Forms.Button
        Me.mLblDesc = New System.Windows.Forms.Label
        Me.mCmbWorkstream = New System.Windows.Forms.ComboBox
        Me.mLblWorkstream = New System.Windows.Forms.Label
        Me.mLblCurrentWorkstream = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'mBtnOk
        '
        Me.mBtnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnOk.Location = New System.Drawing.Point(144, 104)
        Me.mBtnOk.Name = "mBtnOk"
        Me.mBtnOk.TabIndex = 0
        Me.mBtnOk.Text = "OK"
        '
        'mBtnCancel
        '
        Me.mBtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.mBtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnCancel.Location = New System.Drawing.Point(240, 104)
        Me.mBtnCancel.Name = "mBtnCancel"
        Me.mBtnCancel.TabIndex = 1
        Me.mBtnCancel.Text = "Cancel"
        '
        'mLblDesc
        '
        Me.mLblDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblDesc.Location = New System.Drawing.Point(24, 24)
        Me.mLblDesc.Name = "mLblDesc"
        Me.mLblDesc.Size = New System.Drawing.Size(192, 23)
        Me.mLblDesc.TabIndex = 3
        Me.mLblDesc.Text = "Current Work Stream:"
        '
        'mCmbWorkstream
        '
        Me.mCmbWorkstream.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mCmbWorkstream.Location = New System.Drawing.Point(232, 56)
        Me.mCmbWorkstream.Name = "mCmbWorkstream"
        Me.mCmbWorkstream.Size = New System.Drawing.Size(160, 21)
        Me.mCmbWorkstream.TabIndex = 7
        '
        'mLblWorkstream
        '
        Me.mLblWorkstream.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblWorkstream.Location = New System.Drawing.Point(24, 56)
        Me.mLblWorkstream.Name = "mLblWorkstream"
        Me.mLblWorkstream.Size = New System.Drawing.Size(192, 23)
        Me.mLblWorkstream.TabIndex = 6
        Me.mLblWorkstream.Text = "New Work Stream:"
        '
        'mLblCurrentWorkstream
        '
        Me.mLblCurrentWorkstream.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mLblCurrentWorkstream.Location = New System.Drawing.Point(232, 24)
        Me.mLblCurrentWorkstream.Name = "mLblCurrentWorkstream"
        Me.mLblCurrentWorkstream.Size = New System.Drawing.Size(160, 23)
        Me.mLblCurrentWorkstream.TabIndex = 8
        Me.mLblCurrentWorkstream.Text = "Current Work Stream:"
        '
        'fMove
        '
        Me.AcceptButton = Me.mBtnOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.mBtnCancel
        Me.ClientSize = New System.Drawing.Size(448, 165)
        Me.Controls.Add(Me.mLblCurrentWorkstream)
        Me.Controls.Add(Me.mCmbWorkstream)
        Me.Controls.Add(Me.mLblWorkstream)
        Me.Controls.Add(Me.mLblDesc)
        Me.Controls.Add(Me.mBtnCancel)
        Me.Controls.Add(Me.mBtnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fMove"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Move"
        Me.ResumeLayout(False)

    End Sub

End Class
