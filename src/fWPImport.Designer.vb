Partial Class fWPImport
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents mWorkStreamName As System.Windows.Forms.Label
    Friend WithEvents mImport As System.Windows.Forms.Button
    Friend WithEvents mGrid As System.Windows.Forms.DataGrid
    Friend WithEvents mBtnValidateRows As System.Windows.Forms.Button
    Friend WithEvents mBtnCancel As System.Windows.Forms.Button
    Friend WithEvents mBtnPasteClipboard As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fWPImport))
        Me.mWorkStreamName = New System.Windows.Forms.Label
        Me.mImport = New System.Windows.Forms.Button
        Me.mGrid = New System.Windows.Forms.DataGrid
        Me.mBtnValidateRows = New System.Windows.Forms.Button
        Me.mBtnCancel = New System.Windows.Forms.Button
        Me.mBtnPasteClipboard = New System.Windows.Forms.Button
        DirectCast(Me.mGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mWorkStreamName
        '
        Me.mWorkStreamName.Location = New System.Drawing.Point(48, 16)
        Me.mWorkStreamName.Name = "mWorkStreamName"
        Me.mWorkStreamName.Size = New System.Drawing.Size(192, 40)
        Me.mWorkStreamName.TabIndex = 0
        Me.mWorkStreamName.Text = "Work Stream Name"
        '
        'mImport
        '
        Me.mImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.mImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mImport.Location = New System.Drawing.Point(448, 288)
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(112, 23)
        Me.mImport.TabIndex = 1
        Me.mImport.Text = "Import"
        '
        'mGrid
        '
        Me.mGrid.AllowDrop = True
        Me.mGrid.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.mGrid.BackColor = System.Drawing.Color.OldLace
        Me.mGrid.BackgroundColor = System.Drawing.Color.Tan
        Me.mGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.mGrid.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.mGrid.CaptionForeColor = System.Drawing.Color.OldLace
        Me.mGrid.DataMember = ""
        Me.mGrid.FlatMode = True
        Me.mGrid.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.mGrid.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.mGrid.GridLineColor = System.Drawing.Color.Tan
        Me.mGrid.HeaderBackColor = System.Drawing.Color.Wheat
        Me.mGrid.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.mGrid.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.mGrid.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.mGrid.Location = New System.Drawing.Point(48, 56)
        Me.mGrid.Name = "mGrid"
        Me.mGrid.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.mGrid.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.mGrid.PreferredColumnWidth = 100
        Me.mGrid.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.mGrid.SelectionForeColor = System.Drawing.Color.White
        Me.mGrid.Size = New System.Drawing.Size(512, 200)
        Me.mGrid.TabIndex = 2
        '
        'mBtnValidateRows
        '
        Me.mBtnValidateRows.Cursor = System.Windows.Forms.Cursors.Default
        Me.mBtnValidateRows.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnValidateRows.Location = New System.Drawing.Point(320, 288)
        Me.mBtnValidateRows.Name = "mBtnValidateRows"
        Me.mBtnValidateRows.Size = New System.Drawing.Size(112, 23)
        Me.mBtnValidateRows.TabIndex = 3
        Me.mBtnValidateRows.Text = "Validate Rows"
        '
        'mBtnCancel
        '
        Me.mBtnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.mBtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnCancel.Location = New System.Drawing.Point(48, 288)
        Me.mBtnCancel.Name = "mBtnCancel"
        Me.mBtnCancel.Size = New System.Drawing.Size(112, 23)
        Me.mBtnCancel.TabIndex = 4
        Me.mBtnCancel.Text = "Cancel"
        '
        'mBtnPasteClipboard
        '
        Me.mBtnPasteClipboard.Cursor = System.Windows.Forms.Cursors.Default
        Me.mBtnPasteClipboard.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnPasteClipboard.Location = New System.Drawing.Point(448, 16)
        Me.mBtnPasteClipboard.Name = "mBtnPasteClipboard"
        Me.mBtnPasteClipboard.Size = New System.Drawing.Size(112, 23)
        Me.mBtnPasteClipboard.TabIndex = 5
        Me.mBtnPasteClipboard.Text = "Paste Clipboard"
        '
        'fWPImport
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Wheat
        Me.ClientSize = New System.Drawing.Size(608, 341)
        Me.Controls.Add(Me.mBtnPasteClipboard)
        Me.Controls.Add(Me.mBtnCancel)
        Me.Controls.Add(Me.mBtnValidateRows)
        Me.Controls.Add(Me.mGrid)
        Me.Controls.Add(Me.mImport)
        Me.Controls.Add(Me.mWorkStreamName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fWPImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Work Products"
        DirectCast(Me.mGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
