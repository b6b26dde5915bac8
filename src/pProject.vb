' Shows one project in a panel with two areas: a details area of labels (name, reference, dates,
' the stage that drives the start or end date, and cost totals) and a box area that holds one
' editor or report control at a time. LoadProject binds the project, fills the details and opens
' the workstream box. LoadBox disposes the current box, builds the one for the requested type,
' sets the Add/Delete buttons, records the choice in the project's history and raises
' ChangeHistory. The link labels, the history back/forward methods and LoadProject all route
' through LoadBox, while the Add and Delete buttons forward to whichever box is current. mProject
' must be set before LoadBox or PrintDetailsPanel can work.
#Region "Class to display projects and stages"


Partial Public Class pProject
    Implements ITPPanel

    'Used to show different Controls in Different Windows
    Friend mPlanner As sCydetecPlanner
    Friend mProject As sTPProject 'The corresponding Project
    ''' <summary>
    ''' Declared WithEvents so that PrintDetailsPanel handles CostChange from whichever box is
    ''' current; assigning a new box to this field moves the handler to it, and setting it to
    ''' Nothing detaches it.
    ''' </summary>
    Private WithEvents mBox As ITPFrameBox 'The box representing the current project members (e.g. Project Stages, FTEs)
    ''' <summary>
    ''' Set to True only by LoadProject and reset by Unload and Close; LoadProject refuses to run
    ''' while it is True.
    ''' </summary>
    Friend mIsLoaded As Boolean 'Whether the form has been loaded of not
    Friend mPoint As Point 'Starting point to add objects

    ''' <summary>
    ''' Raised after LoadBox has built a box and recorded it in the project history, so a host can
    ''' update its back/forward controls.
    ''' </summary>
    Public Event ChangeHistory()

#Region "Initializations"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Only stores the project; nothing is displayed until LoadProject runs, and LoadProject
    ''' replaces this value anyway.
    ''' </summary>
    Public Sub New(ByRef pProject As sTPProject)
        Me.New()

        'Add any initialization after the InitializeComponent() call.
        mProject = pProject

    End Sub

#End Region

#Region "Load and close"

    ''' <summary>
    ''' Clears the project through Unload, which lets LoadProject be called again afterwards.
    ''' </summary>
    Public Sub Close() Implements ITPPanel.Close
        Me.Unload()
        mIsLoaded = False
    End Sub

    Public Sub Display() Implements ITPPanel.Display

    End Sub

    Public Event OpenPanel As ITPPanel.OpenPanelEventHandler Implements ITPPanel.OpenPanel

    ''' <summary>
    ''' This method unload all initializations
    ''' </summary>
    Public Sub Unload()
        ' With the project cleared, LoadBox shows an error and exits, and PrintDetailsPanel cannot
        ' run until LoadProject supplies a project again.
        mProject = Nothing
        mIsLoaded = False
    End Sub

    ''' <summary>
    ''' The project must be stored before PrintDetailsPanel, which reads it; mIsLoaded is set before
    ''' the workstream box is opened, and LoadBox refreshes the details once more at its end.
    ''' </summary>
    Public Sub LoadProject(ByRef pProject As sTPProject)
        If mIsLoaded Then
            MsgBox("Panel is already loaded, please unload the panel first.")
            Exit Sub
        End If
        'Load central variables
        mProject = pProject
        'Load details project labels
        PrintDetailsPanel()
        'Set initialization to true
        mIsLoaded = True
        'Load WorkStream info as part of LoadProject
        LoadBox(sTPConst.BoxType.WORKSTREAM)



    End Sub


#End Region

#Region "Details panel code"

    ''' <summary>
    ''' Method to update project details label with analytic details
    ''' </summary>
    Public Sub PrintDetailsPanel() Handles mBox.CostChange

        'Displays General Project Info

        mLblProject.Text = mProject.Name
        mLblRef.Text = mProject.Reference
        mLblStartDate.Text = mProject.StartDate()
        mLblEndDate.Text = mProject.EndDate()

        'Display Start and End Date Drivers to the user
        Dim mLblDriver_Txt As String = ""
        Dim mLblDriverNm_Txt As String = ""
        Dim mDriverDate As Date

        'Initialize to all zeros
        Dim mCostFixed, mCostFTE, mCostFTEOH, mCostWP, mCostWPOH, mCostTotal As Double

        ' A driver ID of -1 means no driver. If both a start and an end driver exist, the end
        ' branch runs second and overwrites both strings, so only the end driver is shown. An
        ' exception clears only the date sentence; a stage name captured before it stays.
        Try
            'Get Start Date
            If mProject.Stages.StartDateDriver <> -1 Then
                Dim mStage As sStage = mProject.Stages.GetStageByID(mProject.Stages.StartDateDriver)
                mLblDriverNm_Txt = mStage.Name
                ' Converting to a short date string and back drops the time of day; the date is
                ' then turned into text using the current culture when it is joined to the
                ' sentence.
                mDriverDate = CDate(mStage.StartDate.ToShortDateString)
                mLblDriver_Txt = "Begins on " & mDriverDate
            End If

            'Get End Date
            If mProject.Stages.EndDateDriver <> -1 Then
                Dim mStage As sStage = mProject.Stages.GetStageByID(mProject.Stages.EndDateDriver)
                mLblDriverNm_Txt = mStage.Name
                mDriverDate = CDate(mStage.EndDate.ToShortDateString)
                mLblDriver_Txt = "Ends on " & mDriverDate
            End If
        Catch ex As Exception
            mLblDriver_Txt = ""
        End Try

        ' The stage name goes on the first line and the sentence on the second; with no driver the
        ' label holds just a line break.
        mLblDriver.Text = mLblDriverNm_Txt & vbNewLine & mLblDriver_Txt


        'Get the values
        mCostFTE = mProject.FTEs.Cost
        mCostFTEOH = mProject.FTEs.CostOH
        mCostWP = mProject.WorkProducts.Cost
        mCostWPOH = mProject.WorkProducts.CostOH
        mCostFixed = mProject.FixedCosts.Cost
        ' The total adds all five parts, and the labels below split it into three groups that sum
        ' back to it. For example, FTE 1000, FTE overhead 200, work product 500, work product
        ' overhead 100 and fixed 300 give a total of 2100, with overhead 300, workstream 1500 and
        ' fixed 300. Format "C" uses the current culture's currency format.
        mCostTotal = mCostFTE + mCostFTEOH + mCostWP + mCostWPOH + mCostFixed

        'Displays Cost Details 
        mLblCostTotal.Text = Format(mCostTotal, "C")
        mLblCostFixed.Text = Format(mCostFixed, "C")
        mLblCostOH.Text = Format(mCostFTEOH + mCostWPOH, "C")
        mLblCostWorkstream.Text = Format(mCostFTE + mCostWP, "C")

    End Sub

#End Region

#Region "Box Code"

    ''' <summary>
    ''' Method to load the box of the selected type into the box panel
    ''' </summary>
    Public Sub LoadBox(ByVal pBoxType As sTPConst.BoxType, Optional ByRef pWorkstream As sWorkstream = Nothing)
        ' Precondition: a project must be present, since every box is built from it.
        If mProject Is Nothing Then
            MsgBox("Error: trying to load a box when there is no mTPProject ready.  Please report this error to Contoso Support.")
            Exit Sub
        End If

        ' The wait cursor is switched back to the arrow at the end of the method, after the Try
        ' block, so it is restored even when building the box fails.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim mStartPoint As Point

        Try
            'Remove the current box
            If mBox IsNot Nothing Then mBox.Dispose()
            mBox = Nothing
            mStartPoint = New Point(0, 0)
            ' Paired with ResumeLayout at the end of the method, which still runs after a caught
            ' exception.
            Me.SuspendLayout()
            ' Both buttons start disabled, and each case enables them only for boxes whose items
            ' can be added or deleted.
            mBtnAdd.Enabled = False
            mBtnDelete.Enabled = False

            Select Case pBoxType
                Case sTPConst.BoxType.WORKSTREAM
                    Dim mWorkstreamBox As New ccWorkstream2Box(mProject)
                    mWorkstreamBox.Location = mStartPoint
                    mPanelBox.Controls.Add(mWorkstreamBox)
                    mBox = mWorkstreamBox
                    mBtnAdd.Enabled = True
                    mBtnDelete.Enabled = True

                ' Without a workstream, the project-wide FTE box is shown with Add/Delete
                ' disabled; with one, the per-workstream FTE box is shown with both enabled.
                Case sTPConst.BoxType.FTE
                    If pWorkstream Is Nothing Then
                        Dim mFTEBox As New ccFTEBox(mProject)
                        mFTEBox.Location = mStartPoint
                        mPanelBox.Controls.Add(mFTEBox)
                        mBox = mFTEBox
                        mBtnAdd.Enabled = False
                        mBtnDelete.Enabled = False
                    Else
                        Dim mFTEWSBox As New ccFTEWSBox(mProject, pWorkstream)
                        mFTEWSBox.Location = mStartPoint
                        mPanelBox.Controls.Add(mFTEWSBox)
                        mBox = mFTEWSBox
                        mBtnAdd.Enabled = True
                        mBtnDelete.Enabled = True
                    End If

                ' This type needs a workstream. Without one, only a message appears and mBox stays
                ' Nothing, but the entry is still added to the history below.
                Case sTPConst.BoxType.WORKPRODUCT
                    If pWorkstream Is Nothing Then
                        MsgBox("ERROR: I was expecting a specific Work Stream for this call, but none was provided.")
                    Else
                        Dim mWorkProductBox As New ccWorkProductWSBox(mProject, pWorkstream)
                        mWorkProductBox.Location = mStartPoint
                        mPanelBox.Controls.Add(mWorkProductBox)
                        mBox = mWorkProductBox
                        mBtnAdd.Enabled = True
                        mBtnDelete.Enabled = True
                    End If

                Case sTPConst.BoxType.FIXEDCOST
                    Dim mFixedCostBox As New ccFixedCostBox(mProject)
                    mFixedCostBox.Location = mStartPoint
                    mPanelBox.Controls.Add(mFixedCostBox)
                    mBox = mFixedCostBox
                    mBtnAdd.Enabled = True
                    mBtnDelete.Enabled = True

                Case sTPConst.BoxType.STAGE
                    Dim mStageBox As New ccStageBox(mProject.Stages)
                    mStageBox.Location = mStartPoint
                    mPanelBox.Controls.Add(mStageBox)
                    mBox = mStageBox
                    mBtnAdd.Enabled = True
                    mBtnDelete.Enabled = True

                Case sTPConst.BoxType.SKILLSET
                    Dim mSkillsetBox As New ccSkillsetBox(mProject)
                    mSkillsetBox.Location = mStartPoint
                    mPanelBox.Controls.Add(mSkillsetBox)
                    mBox = mSkillsetBox
                    mBtnAdd.Enabled = True
                    mBtnDelete.Enabled = True

                ' No box is created here, so mBox stays Nothing, and the Add/Delete handlers exit
                ' at their Nothing check even though the buttons are enabled.
                Case sTPConst.BoxType.BUDGET
                    mBtnAdd.Enabled = True
                    mBtnDelete.Enabled = True

                Case sTPConst.BoxType.MODELVARS
                    mBtnAdd.Enabled = False
                    mBtnDelete.Enabled = False
                    Dim mModelVarBox As New ccModelVarBox(mProject)
                    mModelVarBox.Location = mStartPoint
                    mPanelBox.Controls.Add(mModelVarBox)
                    mBox = mModelVarBox

                Case sTPConst.BoxType.REPORT1
                    mBtnAdd.Enabled = False
                    mBtnDelete.Enabled = False
                    Dim mReport1Box As New ccReport1Box(mProject)
                    mReport1Box.Location = mStartPoint
                    mPanelBox.Controls.Add(mReport1Box)
                    mBox = mReport1Box

                Case sTPConst.BoxType.REPORT3
                    mBtnAdd.Enabled = False
                    mBtnDelete.Enabled = False
                    Dim mReport3Box As New ccReport3Box(mProject)
                    mReport3Box.Location = mStartPoint
                    mPanelBox.Controls.Add(mReport3Box)
                    mBox = mReport3Box

                Case sTPConst.BoxType.REPORT4
                    mBtnAdd.Enabled = False
                    mBtnDelete.Enabled = False
                    Dim mReport4Box As New ccReport4Box(mProject)
                    mReport4Box.Location = mStartPoint
                    mPanelBox.Controls.Add(mReport4Box)
                    mBox = mReport4Box

                Case sTPConst.BoxType.REPORT5
                    mBtnAdd.Enabled = False
                    mBtnDelete.Enabled = False
                    Dim mReport5Box As New ccReport5Box(mProject)
                    mReport5Box.Location = mStartPoint
                    mPanelBox.Controls.Add(mReport5Box)
                    mBox = mReport5Box

                Case sTPConst.BoxType.PROJECTPARTNER
                    mBtnAdd.Enabled = True
                    mBtnDelete.Enabled = True
                    Dim mPartnerBox As New ccProjectPartnerBox(mProject)
                    mPartnerBox.Location = mStartPoint
                    mPanelBox.Controls.Add(mPartnerBox)
                    mBox = mPartnerBox
            End Select

            'Record the box in the history
            mProject.mHistory.Add(pBoxType, pWorkstream)
            ' The history entry and this event are reached only when no exception occurred while
            ' building the box.
            RaiseEvent ChangeHistory()
        Catch ex As Exception
            ' The exception is shown rather than rethrown, so execution continues to the details
            ' refresh and layout resume below.
            MsgBox("There was an exception loading the window: " & ex.Message & vbCrLf & "Please note this exception and report it to Contoso Support.")
        End Try

        ' Refreshed after every swap, including a failed one, so the cost labels match the current
        ' project data.
        PrintDetailsPanel()
        Me.ResumeLayout()
        System.Windows.Forms.Cursor.Current = Cursors.Arrow
    End Sub

#End Region

#Region "History Forward and Back"

    ''' <summary>
    ''' GoBack moves the history position, and the Box and Workstream of that entry are passed to
    ''' LoadBox, so FTE and work product boxes reopen for the same workstream they were recorded
    ''' with.
    ''' </summary>
    Public Sub GoHistoryBack()
        mProject.mHistory.GoBack()
        Me.LoadBox(mProject.mHistory.Box, mProject.mHistory.Workstream)
    End Sub

    Public Sub GoHistoryForward()
        mProject.mHistory.GoForward()
        Me.LoadBox(mProject.mHistory.Box, mProject.mHistory.Workstream)
    End Sub

#End Region

#Region "Menu Selection"

    Private Sub mLinkWorkStream_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkWorkStream.LinkClicked
        LoadBox(sTPConst.BoxType.WORKSTREAM)
    End Sub

    Private Sub mLinkFTE_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkFTE.LinkClicked
        LoadBox(sTPConst.BoxType.FTE)
    End Sub

    Private Sub mLinkWorkProduct_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        LoadBox(sTPConst.BoxType.WORKPRODUCT)
    End Sub

    Private Sub mLinkFixedCosts_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkFixedCosts.LinkClicked
        LoadBox(sTPConst.BoxType.FIXEDCOST)
    End Sub

    Private Sub mLinkStage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkStage.LinkClicked
        LoadBox(sTPConst.BoxType.STAGE)
    End Sub

    Private Sub mLinkSkills_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkSkills.LinkClicked
        LoadBox(sTPConst.BoxType.SKILLSET)
    End Sub

    Private Sub mLnkModelVars_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLnkModelVars.LinkClicked
        LoadBox(sTPConst.BoxType.MODELVARS)
    End Sub

    Private Sub mLinkReport1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkReport1.LinkClicked
        LoadBox(sTPConst.BoxType.REPORT1)
    End Sub

    Private Sub mLinkProjectPartners_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkProjectPartners.LinkClicked
        LoadBox(sTPConst.BoxType.PROJECTPARTNER)
    End Sub

    Private Sub mLinkReport3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkReport3.LinkClicked
        LoadBox(sTPConst.BoxType.REPORT3)
    End Sub

    Private Sub mLinkReport4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkReport4.LinkClicked
        LoadBox(sTPConst.BoxType.REPORT4)
    End Sub

    Private Sub mLinkReport5_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLinkReport5.LinkClicked
        LoadBox(sTPConst.BoxType.REPORT5)
    End Sub

    ''' <summary>
    ''' Add changes the box's items and RefreshBox redraws the box; the cost labels update only if
    ''' the box raises CostChange.
    ''' </summary>
    Private Sub mBtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBtnAdd.Click
        'Initial checks
        If mBox Is Nothing OrElse Not (TypeOf mBox Is ITPFrameBox) Then Exit Sub

        'Add Box
        Dim mBoxA As ITPFrameBox = mBox
        mBoxA.Add()
        mBoxA.RefreshBox()
    End Sub

    Private Sub mBtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBtnDelete.Click
        ' The confirmation comes first; any answer other than Yes cancels before the box is
        ' touched. No RefreshBox follows Delete here.
        If MsgBox("Are you sure you would like to delete the selected items?  This action is not reversible.", MsgBoxStyle.YesNo, "Item Deletion") <> MsgBoxResult.Yes Then Exit Sub

        'Initial checks
        If mBox Is Nothing OrElse Not (TypeOf mBox Is ITPFrameBox) Then Exit Sub

        'Delete
        Dim mBoxA As ITPFrameBox = mBox
        mBoxA.Delete()

    End Sub

    ''' <summary>
    ''' Shadows hides the inherited AutoSize member. The box panel gets the panel's size minus a
    ''' fixed 152 in height and 260 in width, plus 8 more in each direction; for example, 1000 by
    ''' 700 gives a box panel 732 wide and 540 high.
    ''' </summary>
    Public Shadows Sub AutoSize(ByVal pWid As Long, ByVal pHeight As Long) Implements ITPPanel.AutoSize
        Me.Height = pHeight
        Me.Width = pWid
        mPanelBox.Height = pHeight - 152 - 8
        mPanelBox.Width = pWid - 260 - 8
    End Sub

#End Region

#Region "Project Details"

    Private Sub mBtnEditDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnEditDetails.Click
        ' The details editor opens as a modal dialog at the mouse position; after it closes, it is
        ' disposed and the labels are reprinted so any edits to the project show.
        Dim frm As New cpTPProjectDetails(mProject)
        frm.Location = New Point(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)

        frm.ShowDialog()
        frm.Dispose()
        PrintDetailsPanel()
    End Sub

#End Region

#Region "Template"

    ''' <summary>
    ''' Saves the whole project to the path the user chooses, using the template filter and
    ''' extension; cancelling the dialog saves nothing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim mDialogBox As New SaveFileDialog
        ' Pre-filling a wildcard name makes the dialog start with the template pattern in the file
        ' name box.
        mDialogBox.FileName = "*.tpt"
        mDialogBox.Filter = sTPConst.TemplateFilter
        mDialogBox.DefaultExt = sTPConst.TemplateExtension
        If mDialogBox.ShowDialog = DialogResult.OK Then
            mProject.Save(mDialogBox.FileName)
        End If
    End Sub


#End Region

End Class

#End Region
