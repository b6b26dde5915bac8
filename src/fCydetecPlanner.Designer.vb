Partial Class fCydetecPlanner
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents mPanelPlanner As pPlanner
    Friend WithEvents mPanelProgram As pProgram
    Friend WithEvents mPanelProject As pProject

    Friend WithEvents mBtnPrograms As System.Windows.Forms.Button
    Friend WithEvents mBtnProject As System.Windows.Forms.Button
    Friend WithEvents mToolbarImages As System.Windows.Forms.ImageList
    Friend WithEvents mToolTip As System.Windows.Forms.ToolTip

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents MenuClose As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSave As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuSaveTemp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mHelpContents As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mBtnBack As System.Windows.Forms.Button
    Friend WithEvents mBtnForward As System.Windows.Forms.Button
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents mExportTasks As System.Windows.Forms.MenuItem
    Friend WithEvents mExportExcel As System.Windows.Forms.MenuItem
    Friend WithEvents mExportProject As System.Windows.Forms.MenuItem
    Friend WithEvents mExportResources As System.Windows.Forms.MenuItem
    Friend WithEvents btnSSSummary As System.Windows.Forms.Button
    Friend WithEvents mPanelSummary As pSSSummary
    Friend WithEvents MenuItemPurchase As System.Windows.Forms.MenuItem
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fCydetecPlanner))
        Me.mPanelPlanner = New pPlanner
        Me.mPanelProgram = New pProgram
        Me.mPanelProject = New pProject
        Me.mBtnPrograms = New System.Windows.Forms.Button
        Me.mBtnProject = New System.Windows.Forms.Button
        Me.mToolbarImages = New System.Windows.Forms.ImageList(Me.components)
        Me.mToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuFile = New System.Windows.Forms.MenuItem
        Me.MenuNew = New System.Windows.Forms.MenuItem
        Me.MenuOpen = New System.Windows.Forms.MenuItem
        Me.MenuClose = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuSave = New System.Windows.Forms.MenuItem
        Me.MenuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuExit = New System.Windows.Forms.MenuItem
        Me.MenuSaveTemp = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.mExportTasks = New System.Windows.Forms.MenuItem
        Me.mExportExcel = New System.Windows.Forms.MenuItem
        Me.mExportProject = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.mExportResources = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mHelpContents = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.mBtnBack = New System.Windows.Forms.Button
        Me.mBtnForward = New System.Windows.Forms.Button
        Me.btnSSSummary = New System.Windows.Forms.Button
        Me.mPanelSummary = New pSSSummary
        Me.MenuItemPurchase = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'mPanelPlanner
        '
        Me.mPanelPlanner.AutoScroll = True
        Me.mPanelPlanner.BackColor = System.Drawing.Color.Tan
        Me.mPanelPlanner.Location = New System.Drawing.Point(16, 40)
        Me.mPanelPlanner.Name = "mPanelPlanner"
        Me.mPanelPlanner.Size = New System.Drawing.Size(940, 640)
        Me.mPanelPlanner.TabIndex = 1
        '
        'mPanelProgram
        '
        Me.mPanelProgram.AutoScroll = True
        Me.mPanelProgram.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mPanelProgram.Location = New System.Drawing.Point(16, 40)
        Me.mPanelProgram.Name = "mPanelProgram"
        Me.mPanelProgram.Size = New System.Drawing.Size(940, 640)
        Me.mPanelProgram.TabIndex = 2
        '
        'mPanelProject
        '
        Me.mPanelProject.AutoScroll = True
        Me.mPanelProject.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mPanelProject.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mPanelProject.Location = New System.Drawing.Point(16, 40)
        Me.mPanelProject.Name = "mPanelProject"
        Me.mPanelProject.Size = New System.Drawing.Size(940, 640)
        Me.mPanelProject.TabIndex = 3
        '
        'mBtnPrograms
        '
        Me.mBtnPrograms.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnPrograms.Location = New System.Drawing.Point(16, 8)
        Me.mBtnPrograms.Name = "mBtnPrograms"
        Me.mBtnPrograms.Size = New System.Drawing.Size(136, 23)
        Me.mBtnPrograms.TabIndex = 4
        Me.mBtnPrograms.Text = "Program Select"
        '
        'mBtnProject
        '
        Me.mBtnProject.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnProject.Location = New System.Drawing.Point(168, 8)
        Me.mBtnProject.Name = "mBtnProject"
        Me.mBtnProject.Size = New System.Drawing.Size(136, 23)
        Me.mBtnProject.TabIndex = 5
        Me.mBtnProject.Text = "Project Select"
        '
        'mToolbarImages
        '
        Me.mToolbarImages.ImageStream = CType(resources.GetObject("mToolbarImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.mToolbarImages.TransparentColor = System.Drawing.Color.Transparent
        Me.mToolbarImages.Images.SetKeyName(0, "")
        Me.mToolbarImages.Images.SetKeyName(1, "")
        Me.mToolbarImages.Images.SetKeyName(2, "")
        Me.mToolbarImages.Images.SetKeyName(3, "")
        Me.mToolbarImages.Images.SetKeyName(4, "")
        Me.mToolbarImages.Images.SetKeyName(5, "")
        Me.mToolbarImages.Images.SetKeyName(6, "")
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile, Me.MenuItem5, Me.MenuItem1})
        '
        'MenuFile
        '
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuNew, Me.MenuOpen, Me.MenuClose, Me.MenuItem8, Me.MenuSave, Me.MenuSaveAs, Me.MenuItem7, Me.MenuItem9, Me.MenuExit, Me.MenuSaveTemp})
        Me.MenuFile.Text = "&File"
        '
        'MenuNew
        '
        Me.MenuNew.Index = 0
        Me.MenuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuNew.Text = "&New..."
        '
        'MenuOpen
        '
        Me.MenuOpen.Index = 1
        Me.MenuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenuOpen.Text = "&Open.."
        '
        'MenuClose
        '
        Me.MenuClose.Index = 2
        Me.MenuClose.Text = "&Close"
        Me.MenuClose.Visible = False
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.Text = "-"
        '
        'MenuSave
        '
        Me.MenuSave.Index = 4
        Me.MenuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenuSave.Text = "Save"
        '
        'MenuSaveAs
        '
        Me.MenuSaveAs.Index = 5
        Me.MenuSaveAs.Text = "Save As..."
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "&Print"
        Me.MenuItem7.Visible = False
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 7
        Me.MenuItem9.Text = "-"
        '
        'MenuExit
        '
        Me.MenuExit.Index = 8
        Me.MenuExit.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Me.MenuExit.Text = "E&xit"
        '
        'MenuSaveTemp
        '
        Me.MenuSaveTemp.Index = 9
        Me.MenuSaveTemp.Text = "Save Temp"
        Me.MenuSaveTemp.Visible = False
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem11, Me.mExportTasks, Me.MenuItem13, Me.mExportResources})
        Me.MenuItem5.Text = "Import/&Export"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 0
        Me.MenuItem11.Text = "View &Warnings"
        Me.MenuItem11.Visible = False
        '
        'mExportTasks
        '
        Me.mExportTasks.Index = 1
        Me.mExportTasks.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mExportExcel, Me.mExportProject})
        Me.mExportTasks.Text = "&Tasks"
        '
        'mExportExcel
        '
        Me.mExportExcel.Index = 0
        Me.mExportExcel.Text = "Export to &Excel"
        '
        'mExportProject
        '
        Me.mExportProject.Index = 1
        Me.mExportProject.Text = "Export to &Project"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 2
        Me.MenuItem13.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem15, Me.MenuItem16})
        Me.MenuItem13.Text = "&Work Products"
        Me.MenuItem13.Visible = False
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 0
        Me.MenuItem15.Shortcut = System.Windows.Forms.Shortcut.F9
        Me.MenuItem15.Text = "&Import"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 1
        Me.MenuItem16.Text = "&Export"
        '
        'mExportResources
        '
        Me.mExportResources.Index = 3
        Me.mExportResources.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem17, Me.MenuItem18})
        Me.mExportResources.Text = "&Resources"
        Me.mExportResources.Visible = False
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 0
        Me.MenuItem17.Text = "&Import"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 1
        Me.MenuItem18.Text = "&Export"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mHelpContents, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItemPurchase, Me.MenuItem10, Me.MenuItem12, Me.MenuItem20})
        Me.MenuItem1.Text = "&Help"
        '
        'mHelpContents
        '
        Me.mHelpContents.Index = 0
        Me.mHelpContents.Text = "&Contents..."
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "&Online Support..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "&About Cydetec Planner..."
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 5
        Me.MenuItem10.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.MenuItem10.Text = "Check Process Count"
        Me.MenuItem10.Visible = False
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 6
        Me.MenuItem12.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.MenuItem12.Text = "Free Resources"
        Me.MenuItem12.Visible = False
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 7
        Me.MenuItem20.Text = "Create Diagnostic File"
        '
        'mBtnBack
        '
        Me.mBtnBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnBack.Image = CType(resources.GetObject("mBtnBack.Image"), System.Drawing.Image)
        Me.mBtnBack.Location = New System.Drawing.Point(864, 8)
        Me.mBtnBack.Name = "mBtnBack"
        Me.mBtnBack.Size = New System.Drawing.Size(40, 23)
        Me.mBtnBack.TabIndex = 7
        '
        'mBtnForward
        '
        Me.mBtnForward.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mBtnForward.Image = CType(resources.GetObject("mBtnForward.Image"), System.Drawing.Image)
        Me.mBtnForward.Location = New System.Drawing.Point(912, 8)
        Me.mBtnForward.Name = "mBtnForward"
        Me.mBtnForward.Size = New System.Drawing.Size(40, 23)
        Me.mBtnForward.TabIndex = 8
        '
        'btnSSSummary
        '
        Me.btnSSSummary.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSSSummary.Location = New System.Drawing.Point(320, 8)
        Me.btnSSSummary.Name = "btnSSSummary"
        Me.btnSSSummary.Size = New System.Drawing.Size(136, 23)
        Me.btnSSSummary.TabIndex = 9
        Me.btnSSSummary.Text = "Skill Set Summary"
        Me.btnSSSummary.Visible = False
        '
        'mPanelSummary
        '
        Me.mPanelSummary.AutoScroll = True
        Me.mPanelSummary.BackColor = System.Drawing.Color.LightSteelBlue
        Me.mPanelSummary.Location = New System.Drawing.Point(16, 40)
        Me.mPanelSummary.Name = "mPanelSummary"
        Me.mPanelSummary.Size = New System.Drawing.Size(940, 640)
        Me.mPanelSummary.TabIndex = 10
        '
        'MenuItemPurchase
        '
        Me.MenuItemPurchase.Index = 4
        Me.MenuItemPurchase.Text = "Purchase..."
        '
        'fCydetecPlanner
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Wheat
        Me.ClientSize = New System.Drawing.Size(992, 723)
        Me.Controls.Add(Me.mPanelSummary)
        Me.Controls.Add(Me.btnSSSummary)
        Me.Controls.Add(Me.mBtnForward)
        Me.Controls.Add(Me.mBtnBack)
        Me.Controls.Add(Me.mBtnProject)
        Me.Controls.Add(Me.mBtnPrograms)
        Me.Controls.Add(Me.mPanelProject)
        Me.Controls.Add(Me.mPanelProgram)
        Me.Controls.Add(Me.mPanelPlanner)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "fCydetecPlanner"
        Me.Text = "Cydetec Planner"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
