''' <summary>
''' Builds a header strip with one fixed-width cell per project stage plus a closing "TOTAL HOURS"
''' label, then widens the control to fit. Each stage cell holds the stage name and a small task
''' button whose Name carries the stage ID. Buttons are disabled for stages the workstream does not
''' enable. Clicking an enabled button opens a modal task dialog for that workstream and stage.
''' </summary>
Public Class ccWorkProductWSRowHead

    Friend mTPProject As sTPProject
    Friend mWorkstream As sWorkstream
    Friend mTotalLabel As System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pWorkStream As sWorkstream)
        Me.New()
        Dim vStage As sStage
        Dim vLocation As Point
        Dim vLbl As Label
        Dim vBtn As Button
        Dim vPanel As Panel
        mWorkstream = pWorkStream
        mTPProject = pTPProject
        ' With no stages the placeholder label says so; otherwise it is hidden and the generated
        ' cells take its place.
        If mTPProject.Stages.Count = 0 Then
            mLblStage1.Text = "No stages"
        Else
            mLblStage1.Visible = False
        End If
        vLocation = New Point(0, 0)
        For Each vStage In mTPProject.Stages.Stages
            vPanel = New Panel
            vPanel.Size = New Size(204, 40)
            vPanel.BorderStyle = BorderStyle.FixedSingle
            vPanel.BackColor = Color.WhiteSmoke
            vPanel.Location = vLocation

            vLbl = New Label
            vLbl.Font = New Font("Verdana", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            vLbl.Location = New Point(0, 0)
            vLbl.Size = New Size(160, 40)
            vLbl.Text = vStage.Name
            vLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight

            vBtn = New Button
            vBtn.Location = New Point(168, 12)
            vBtn.Size = New Size(16, 16)
            vBtn.FlatStyle = FlatStyle.Flat
            vBtn.Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "images", "task.gif"))
            ' The stage ID is kept in the button's Name so that HandleTaskOpen can tell which
            ' stage was clicked.
            vBtn.Name = vStage.ID
            AddHandler vBtn.Click, AddressOf HandleTaskOpen
            If mWorkstream.StageEnabled(vStage) = False Then
                vBtn.Enabled = False
            End If

            vPanel.Controls.Add(vLbl)
            vPanel.Controls.Add(vBtn)
            vBtn.BringToFront()
            mPanelStage.Controls.Add(vPanel)
            ' Cells are laid out left to right, 204 pixels each; with three stages the total label
            ' lands at X=612 and the panel ends up 816 wide.
            vLocation.X = vLocation.X + vPanel.Width
        Next
        vLbl = New Label
        vLbl.BorderStyle = BorderStyle.FixedSingle
        vLbl.Font = New Font("Verdana", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        vLbl.Location = vLocation
        vLbl.Name = "lbl"
        vLbl.Size = New System.Drawing.Size(204, 40)
        vLbl.TabIndex = 0
        vLbl.Text = "TOTAL HOURS"
        vLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        vLbl.BackColor = System.Drawing.Color.WhiteSmoke
        mPanelStage.Controls.Add(vLbl)
        vLocation.X = vLocation.X + vLbl.Width
        ' Keeps a reference to the total label so code outside the constructor can reach it.
        mTotalLabel = vLbl
        mPanelStage.Width = vLocation.X
        ' The control width is the stage panel plus the fixed title panel, so each added stage
        ' widens the whole header.
        Me.Width = mPanelStage.Width + mPanelTitle.Width
    End Sub
    Public Sub HandleTaskOpen(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim vBtn As Button
        Dim vfTask As fTask
        If TypeOf sender Is Button Then
            vBtn = sender
            ' Finds the workstream-stage pairing from the workstream ID and the stage ID stored in
            ' the clicked button's Name.
            vfTask = New fTask(mTPProject, mTPProject.WSStages.GetWSStage(mWorkstream.ID, vBtn.Name))
            vfTask.ShowDialog()
            ' The dialog is disposed once ShowDialog returns, because modal forms are not disposed
            ' on close.
            vfTask.Dispose()
        End If
    End Sub
End Class
