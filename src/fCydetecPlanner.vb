' Main window of a planner that holds one sCydetecPlanner document and the file path it saves to,
' opening, saving and clearing that document through file dialogs and a save prompt. Every switch
' between the planner, program, project and summary panels goes through HandlePanelChange, whether
' it comes from toolbar buttons, menu items or panel events. That method decides which panel is
' visible, which export items are enabled and which history object mHistory holds. SetHistory then
' turns mHistory into the state of the back and forward buttons. The menu handlers also run
' exports, help, an about box and a diagnostics dump.
Imports System.Xml

Public Class fCydetecPlanner

    ''' <summary>
    ''' Set True by Unload; Open() and OpenNew() read it to decide whether to ask about saving
    ''' before replacing the document.
    ''' </summary>
    Friend mIsLoaded As Boolean = False
    ''' <summary>
    ''' The document being edited; Unload replaces it with an empty one, Load fills it, and
    ''' ShowPlanner, Save and ConfirmClose read it.
    ''' </summary>
    Friend mPlanner As sCydetecPlanner
    ''' <summary>
    ''' An empty string means there is no save target yet, so Save goes through SaveAs.
    ''' </summary>
    Friend mPath As String = ""

    ''' <summary>
    ''' Borrowed from the project shown in the project panel, and Nothing whenever another panel is
    ''' shown; SetHistory reads it.
    ''' </summary>
    Friend mHistory As sHistory

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Me.New runs first so the panels exist before Open touches them. Open calls Unload, which
    ''' clears mPath, and only sets it again if the load succeeds.
    ''' </summary>
    Public Sub New(ByVal pPath As String)
        Me.New()
        mPath = pPath
        Me.Open(pPath)
    End Sub

    ''' <summary>
    ''' A refused ConfirmClose or a cancelled dialog leaves the current planner untouched; the wait
    ''' cursor covers the load.
    ''' </summary>
    Private Sub Open()
        If mIsLoaded Then
            If Not Me.ConfirmClose() Then Exit Sub
        End If

        Dim pDialog As System.Windows.Forms.OpenFileDialog
        pDialog = New System.Windows.Forms.OpenFileDialog()
        pDialog.Filter = sTPConst.FileFilter
        pDialog.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)

        If pDialog.ShowDialog() <> DialogResult.Cancel Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Me.Open(pDialog.FileName)
            Cursor.Current = System.Windows.Forms.Cursors.Arrow
            pDialog = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Unload runs first because it replaces mPlanner with a new sCydetecPlanner; without it mPlanner
    ''' would be Nothing when the form is built with a path.
    ''' </summary>
    Public Sub Open(ByVal pPath As String)
        ' Unload clears all three content panels and mPath before Load fills the fresh planner. If
        ' Load returns False, the form keeps the empty planner and an empty path.
        Dim flgOK As Boolean
        Me.Unload()

        flgOK = mPlanner.Load(pPath)

        ' The path becomes the save target only once it has loaded, so a failed open never saves
        ' the empty planner over it.
        If flgOK Then
            mPath = pPath
            Me.Text = pPath
            ' Clearing this flag makes ShowPlanner call LoadPlanner again, this time with the
            ' planner just read from disk rather than the empty one that Unload displayed.
            Me.mPanelPlanner.mIsLoaded = False
            Me.HandlePanelChange(ITPPanel.PanelType.PLANNER, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The form stays open when ConfirmClose returns False.
    ''' </summary>
    Private Sub OnExit(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Not Me.ConfirmClose() Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Without a path this defers to SaveAs, which sets mPath and calls back here, so the second
    ''' call does the write. If the dialog is dismissed, nothing is written and mPath stays empty.
    ''' </summary>
    Public Sub Save()
        If mPath = "" Then
            Me.SaveAs()
            Exit Sub
        End If
        mPlanner.Save(mPath)
    End Sub

    ''' <summary>
    ''' mPath and the title change only on OK; DefaultExt is appended when the user types a name
    ''' without an extension.
    ''' </summary>
    Public Sub SaveAs()
        Dim pDialog As SaveFileDialog
        pDialog = New System.Windows.Forms.SaveFileDialog()
        pDialog.Filter = sTPConst.FileFilter
        pDialog.DefaultExt = sTPConst.FileExtension
        If pDialog.ShowDialog = DialogResult.OK Then
            mPath = pDialog.FileName
            Me.Text = mPath
            Me.Save()
        End If
    End Sub

    ''' <summary>
    ''' Both branches unload; the only difference is the save prompt when a document is loaded, and
    ''' a refused prompt stops before anything is cleared.
    ''' </summary>
    Public Sub OpenNew()
        If mIsLoaded Then
            If Not Me.ConfirmClose() Then Exit Sub
            Me.Unload()
        Else
            Me.Unload()
        End If
    End Sub

    Public Sub Unload()
        mPath = ""

        mPanelProgram.Unload()
        mPanelProject.Unload()
        mPanelPlanner.Unload()
        ' The new planner has to exist before HandlePanelChange, because ShowPlanner hands
        ' mPlanner to LoadPlanner.
        mPlanner = New sCydetecPlanner
        Me.HandlePanelChange(ITPPanel.PanelType.PLANNER, Nothing)
        mPath = ""

        mIsLoaded = True 'The load is complete
    End Sub

    ''' <summary>
    ''' Prompts only when the planner holds at least one program.
    ''' </summary>
    Private Function ConfirmClose() As Boolean
        If Not mPlanner.mPrograms Is Nothing Then
            If mPlanner.mPrograms.Length > 0 Then
                If MsgBox("Would you like to save the current set of programs and projects?", MsgBoxStyle.YesNo, "Save project?") = MsgBoxResult.Yes Then
                    ' With no path, SaveAs shows its dialog and saves through Save; True is
                    ' returned whether or not that dialog was confirmed.
                    If mPath = "" Then
                        Me.SaveAs()
                        Return True
                    End If
                    mPlanner.Save(mPath)
                End If
            End If
        End If

        Return True
    End Function

    'Handles changing the current main panel
    Private Sub HandlePanelChange(ByVal pPanelType As ITPPanel.PanelType, ByRef pObject As Object) Handles mPanelPlanner.OpenPanel, mPanelProgram.OpenPanel
        Select Case pPanelType
            Case ITPPanel.PanelType.PLANNER 'Handles changing the main panel to the planner panel
                Me.ShowPlanner()
                mHistory = Nothing
            Case ITPPanel.PanelType.PROGRAM 'Handles changing the main panel to a program panel
                ' And evaluates both sides, and TypeOf on Nothing is False, so Nothing skips this
                ' branch. For example, mBtnProject passes Nothing, which either reshows the loaded
                ' program or falls back to the planner.
                If Not pObject Is Nothing And TypeOf pObject Is sTPProgram Then 'the program panel is going to be visible
                    Dim pProg As sTPProgram
                    pProg = pObject

                    mPanelProgram.Visible = True
                    mPanelPlanner.Visible = False
                    mPanelProject.Visible = False
                    mPanelSummary.Visible = False
                    mExportTasks.Enabled = False
                    mExportResources.Enabled = True
                    btnSSSummary.Visible = True
                    ' The previous program is unloaded before the new one loads.
                    If mPanelProgram.mIsLoaded Then mPanelProgram.Unload()
                    mPanelProgram.LoadProgram(pObject)
                    mPanelProgram.UpdateTotals()
                    ' If the summary fails to load, the error is shown but the program panel stays
                    ' up.
                    Try
                        Me.mPanelSummary.LoadProgram(pProg)
                    Catch ex As Exception
                        MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
                    End Try
                ElseIf mPanelProgram.mIsLoaded Then 'the program panel was already loaded
                    mPanelProgram.Visible = True
                    mPanelPlanner.Visible = False
                    mPanelProject.Visible = False
                    mPanelSummary.Visible = False
                    mPanelProgram.UpdateTotals()
                    mPanelProgram.RePopulatePanel()
                Else 'no program has been selected. Go to the planner panel
                    Me.ShowPlanner()
                End If
                mHistory = Nothing
            Case ITPPanel.PanelType.PROJECT 'The Project panel is going to be called
                If TypeOf pObject Is sTPProject Then
                    Dim pProject As sTPProject
                    pProject = pObject
                    mPanelProgram.Visible = False
                    mPanelPlanner.Visible = False
                    mPanelProject.Visible = True
                    mPanelSummary.Visible = False
                    mExportTasks.Enabled = True
                    mExportResources.Enabled = True
                    ' The panel is sized to the form before the project is loaded into it.
                    Me.SizeProject()
                    If mPanelProject.mIsLoaded Then mPanelProject.Unload()
                    mPanelProject.LoadProject(pObject)
                    ' mHistory now points at the project's own history object, so navigation in
                    ' the project panel updates what SetHistory reads; an entry of BoxType.NONE is
                    ' added on each open.
                    mHistory = pProject.mHistory
                    mHistory.Add(sTPConst.BoxType.NONE, Nothing)
                Else
                    MsgBox("Object passed was not a project.")
                End If
            Case ITPPanel.PanelType.SSUMMARY
                Me.mHistory = Nothing
                ' With no program loaded into the summary there is nothing to report, so the
                ' planner is shown instead.
                If Me.mPanelSummary.mProgram Is Nothing Then
                    Me.ShowPlanner()
                Else
                    Me.ShowSSSummary()
                End If
        End Select
        Me.SetHistory()
    End Sub

    ''' <summary>
    ''' Removes the program from the data and refreshes the list, then unloads the program or
    ''' project panel only when it shows that program, matched by name.
    ''' </summary>
    Public Sub RemoveProgram(ByVal pName As String) Handles mPanelPlanner.RemoveProgram
        Me.mPlanner.RemoveProgram(pName)
        mPanelPlanner.RePopulatePanel()
        If mPanelProgram.mIsLoaded Then
            If mPanelProgram.mProgram.mName = pName Then
                mPanelProgram.Unload()
            End If
        End If
        If Me.mPanelProject.mIsLoaded Then
            If Me.mPanelProject.mProject.mProgram.mName = pName Then
                Me.mPanelProject.Unload()
            End If
        End If
    End Sub

    Private Sub ShowPlanner()
        Me.mPanelPlanner.Visible = True
        Me.mPanelProgram.Visible = False
        Me.mPanelProject.Visible = False
        Me.mPanelSummary.Visible = False
        Me.mExportTasks.Enabled = False
        Me.mExportResources.Enabled = False
        ' The planner is loaded into the panel once, but its totals are recalculated every time it
        ' is shown.
        If Not mPanelPlanner.mIsLoaded Then mPanelPlanner.LoadPlanner(mPlanner)
        Me.mPanelPlanner.UpdateTotals()
    End Sub

    Private Sub ShowSSSummary()
        Me.mPanelPlanner.Visible = False
        Me.mPanelProgram.Visible = False
        Me.mPanelProject.Visible = False
        Me.mPanelSummary.Visible = True
        Me.mExportTasks.Enabled = False
        Me.mExportResources.Enabled = False
        ' An exception from DrawReport is shown in a message box and the summary panel stays
        ' visible.
        Try
            Me.mPanelSummary.DrawReport()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub mBtnPrograms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnPrograms.Click
        Me.HandlePanelChange(ITPPanel.PanelType.PLANNER, Nothing)
    End Sub

    Private Sub mBtnProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnProject.Click
        Me.HandlePanelChange(ITPPanel.PanelType.PROGRAM, Nothing)
    End Sub


    Private Sub MenuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNew.Click
        Me.OpenNew()
    End Sub

    Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpen.Click
        Me.Open()
    End Sub

    Private Sub MenuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSave.Click
        Me.Save()
    End Sub

    Private Sub MenuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSaveAs.Click
        Me.SaveAs()
    End Sub

    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        ' Close raises Closing, whose handler asks to save.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Exports whatever project is loaded in the project panel, whichever panel is currently
    ''' visible; any failure is reported in a message box.
    ''' </summary>
    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mExportExcel.Click
        Dim pExport As sExport

        Try
            pExport = New sExport
            pExport.Export(mPanelProject.mProject, sExport.ExportType.TasksToExcel)
        Catch ex As System.Exception
            MsgBox("There was an error exporting to Excel: " & vbCrLf & ex.ToString)
        End Try

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mExportProject.Click
        Dim pExport As sExport
        Try
            pExport = New sExport()
            pExport.Export(mPanelProject.mProject, sExport.ExportType.TasksToProject)
        Catch ex As System.Exception
            MsgBox("There was an error exporting to Project: " & vbCrLf & ex.ToString)
        End Try
    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        MsgBox("TODO")
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        MsgBox("TODO")
    End Sub

    Private Sub mHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mHelpContents.Click
        ' The help file is expected next to the executable.
        System.Diagnostics.Process.Start(Application.StartupPath & "\CydetecPlanner.chm")
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        System.Diagnostics.Process.Start("http://www.support.example")
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim pAbout As New fAboutTP
        pAbout.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        pAbout.Dispose()
    End Sub

    ''' <summary>
    ''' Also runs on the project panel's ChangeHistory event; when mHistory is Nothing, both buttons
    ''' are disabled.
    ''' </summary>
    Public Sub SetHistory() Handles mPanelProject.ChangeHistory
        If Not Me.mHistory Is Nothing Then
            If Me.mHistory.mEnableBack Then
                Me.mBtnBack.Enabled = True
            Else
                Me.mBtnBack.Enabled = False
            End If
            If Me.mHistory.mEnableForward Then
                Me.mBtnForward.Enabled = True
            Else
                Me.mBtnForward.Enabled = False
            End If
        Else
            Me.mBtnForward.Enabled = False
            Me.mBtnBack.Enabled = False
        End If
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        Dim pXDoc As XmlDocument
        Dim pXNewEl As XmlElement
        pXDoc = New XmlDocument
        ' The processing instruction writes the XML declaration before the root element.
        Dim pXPI As XmlProcessingInstruction = pXDoc.CreateProcessingInstruction("xml", "version='1.0'")
        pXDoc.AppendChild(pXPI)
        pXNewEl = pXDoc.CreateElement("TPProjectDiagnostics")
        pXNewEl = pXDoc.AppendChild(pXNewEl)

        Dim pXEl As XmlElement = pXDoc.CreateElement("CommonAppDataPath")
        pXEl.AppendChild(pXDoc.CreateTextNode(Application.CommonAppDataPath))
        pXNewEl.AppendChild(pXEl)

        pXEl = pXDoc.CreateElement("ExecutablePath")
        pXEl.AppendChild(pXDoc.CreateTextNode(Application.ExecutablePath))
        pXNewEl.AppendChild(pXEl)

        pXEl = pXDoc.CreateElement("StartupPath")
        pXEl.AppendChild(pXDoc.CreateTextNode(Application.StartupPath))
        pXNewEl.AppendChild(pXEl)

        pXEl = pXDoc.CreateElement("LocalUserAppDataPath")
        pXEl.AppendChild(pXDoc.CreateTextNode(Application.LocalUserAppDataPath))
        pXNewEl.AppendChild(pXEl)

        pXEl = pXDoc.CreateElement("ProductVersion")
        pXEl.AppendChild(pXDoc.CreateTextNode(Application.ProductVersion))
        pXNewEl.AppendChild(pXEl)

        pXEl = pXDoc.CreateElement("UserAppDataPath")
        pXEl.AppendChild(pXDoc.CreateTextNode(Application.UserAppDataPath))
        pXNewEl.AppendChild(pXEl)

        ' Written into the startup folder, overwriting any earlier dump.
        pXDoc.Save(IO.Path.Combine(Application.StartupPath, "DiagFile.txt"))

    End Sub

    ''' <summary>
    ''' Leaves a margin around the project panel, for example an 800 by 600 form gives AutoSize(740,
    ''' 470); width is passed first.
    ''' </summary>
    Public Sub SizeProject()
        Dim n As Long
        Dim m As Long
        n = Me.Size.Height - 130
        m = Me.Size.Width - 60
        mPanelProject.AutoSize(m, n)
    End Sub

    Private Sub btnSSSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSSSummary.Click
        Me.HandlePanelChange(ITPPanel.PanelType.SSUMMARY, Nothing)
    End Sub

    Private Sub mBtnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnBack.Click
        ' The panel moves through its own history, then the buttons are refreshed to match.
        Me.mPanelProject.GoHistoryBack()
        Me.SetHistory()
    End Sub

    Private Sub mBtnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnForward.Click
        Me.mPanelProject.GoHistoryForward()
        Me.SetHistory()
    End Sub

    ''' <summary>
    ''' Purchase visibility is rechecked each time the Help menu opens, so a registration made
    ''' while the program runs hides it.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Popup
        If Not sLicense.Registered Then
            Me.MenuItemPurchase.Visible = True
        Else
            Me.MenuItemPurchase.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the purchase page through the shell's default handler.
    ''' </summary>
    Private Sub MenuItemPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPurchase.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/purchase.php")
    End Sub
End Class
