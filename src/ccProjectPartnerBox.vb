''' <summary>
''' Builds a scrollable box with one heading label per stage of the held project along the top and,
''' in an inner panel below, one ccProjectPartnerRow per project partner. MyInit rebuilds all of it:
''' it recreates the font, throws away the old panel, and runs DrawStages before DrawBox, because
''' DrawStages sets mWidth and DrawBox sizes the panel from it. Delete removes the partners of
''' checked rows from the project data and rebuilds through RefreshBox, which raises CostChange.
''' Skill and rate changes in a row are forwarded as CostChange, and a row's RowChange triggers a
''' full rebuild.
''' </summary>
Public Class ccProjectPartnerBox

#Region " Declarations "

    Inherits UserControl
    Implements ITPFrameBox
    ''' <summary>
    ''' Set only by the ByRef constructor; the drawing, Add and Delete steps all read it, so the
    ''' parameterless constructor leaves nothing to draw.
    ''' </summary>
    Friend mTPProject As sTPProject
    Friend mPanel As Panel
    ''' <summary>
    ''' Recreated on each MyInit from mLblProjectPartner's font in regular style, after the previous
    ''' instance is disposed.
    ''' </summary>
    Friend pFont As Drawing.Font
    ''' <summary>
    ''' Right edge of the last stage heading plus 2, written by DrawStages and read by DrawBox as
    ''' the panel width.
    ''' </summary>
    Friend mWidth As Double
    ''' <summary>
    ''' Headings are added to this control itself, not to the panel, so they are tracked here for
    ''' removal on the next build.
    ''' </summary>
    Private mStageLabels As New Collection

#End Region

#Region " Interface Definitions "

    Public Event CostChange() Implements ITPFrameBox.CostChange

    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Me.Visible = False
        MyBase.Dispose()
    End Sub

#End Region

#Region " Construction / Destruction "

    Public Sub New(ByRef pTPProject As sTPProject)
        ' Runs the designer setup first, because MyInit needs mLblProjectPartner to exist.
        Me.New()
        mTPProject = pTPProject
        Call MyInit()

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " MyInit "
    Public Sub MyInit()
        Me.SuspendLayout()

        If Not pFont Is Nothing Then pFont.Dispose()
        pFont = New Drawing.Font(mLblProjectPartner.Font, Drawing.FontStyle.Regular)
        ' The panel is replaced instead of cleared, so the old rows are disposed together with it.
        If Not mPanel Is Nothing Then
            mPanel.Visible = False
            Me.Controls.Remove(mPanel)
            mPanel.Dispose()
            mPanel = Nothing
        End If
        mPanel = New Panel
        mPanel.SuspendLayout()

        ' Headings occupy y 48 to 74 of the control, and the panel starts at 72 just beneath them.
        mPanel.Location = New Drawing.Point(0, 72)

        Call DrawStages()
        Call DrawBox(mPanel)
        ' Adds a 100 pixel margin each way; AutoScroll lets the user scroll when the content is
        ' larger than the visible area.
        Me.Width = mPanel.Width + 100
        Me.Height = mPanel.Height + 100
        Me.AutoScroll = True
        Me.Controls.Add(mPanel)
        mPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region " Adding/Deleting "

#Region "  Add "
    Public Sub Add() Implements ITPFrameBox.Add

        Dim aProjectPartners As sProjectPartners = mTPProject.ProjectPartners

        ' Shown modally, owned by this control, and disposed once it closes.
        Dim fPP As New fProjectPartner(aProjectPartners, Nothing)

        fPP.ShowDialog(Me)
        fPP.Dispose()

    End Sub
#End Region

#Region "  Delete "
    Public Sub Delete() Implements ITPFrameBox.Delete
        Dim i As Control
        ' Partners are deleted by ID from the project data, not from the panel, so this loop over
        ' the controls is not disturbed; RefreshBox then redraws the rows.
        For Each i In mPanel.Controls
            If TypeOf i Is ccProjectPartnerRow Then
                Dim aRow As ccProjectPartnerRow = CType(i, ccProjectPartnerRow)
                If aRow.mCheckbox.Checked Then
                    mTPProject.ProjectPartners.Delete(aRow.mProjectPartner.ID)
                End If
            End If
        Next
        Call RefreshBox()

    End Sub
#End Region

#Region "  RefreshBox "
    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox
        Call MyInit()
        RaiseEvent CostChange()

    End Sub
#End Region

#End Region

#Region " Drawing "

#Region "  DrawStages "
    Sub DrawStages()
        Dim aPoint As Point
        Dim aLabel As Label
        Dim aStage As sStage
        ' Headings start at x 519 and y 48.
        aPoint = New Point(519, 48)
        aLabel = New Label
        Dim localwsfixedcosts As Boolean = True
        Dim localstagefixedcosts As Boolean = True


        ' With no stages, this shows the message and returns, leaving mWidth unchanged; DrawBox
        ' repeats the same check.
        If mTPProject.Stages.Stages Is Nothing _
        OrElse mTPProject.Stages.Stages.Length = 0 Then
            MsgBox("There are no Stages.  This report cannot be created.")
            Exit Sub
        End If
        If mTPProject.Workstreams.Workstreams Is Nothing _
        OrElse mTPProject.Workstreams.Workstreams.Length = 0 Then
            localwsfixedcosts = False
        End If


        If mTPProject.FixedCosts.mFixedCosts Is Nothing _
        OrElse mTPProject.FixedCosts.mFixedCosts.Length = 0 Then
            localstagefixedcosts = False
        End If
        '#First let'ss draw the Stage Labels
        ' Headings from an earlier MyInit are removed first, so RefreshBox does not add them again.
        For Each aLabel In mStageLabels
            Controls.Remove(aLabel)
            aLabel.Dispose()
        Next
        mStageLabels.Clear()

        For Each aStage In mTPProject.Stages.Stages
            aLabel = New Label
            '# set the properties of the label
            aLabel.Font = pFont
            aLabel.TextAlign = ContentAlignment.MiddleCenter
            '#set text
            aLabel.Text = aStage.Name
            aLabel.Width = 128
            aLabel.Height = 26
            aLabel.Location = aPoint
            aLabel.BorderStyle = BorderStyle.FixedSingle
            ' Each heading advances by its width minus 1, so neighbouring borders overlap by one
            ' pixel. For three stages the headings sit at x 519, 646 and 773, the loop ends at
            ' 900, and adding 2 makes mWidth 902.
            aPoint.X += aLabel.Width - 1
            Call Controls.Add(aLabel)
            mStageLabels.Add(aLabel)
        Next
        aPoint.X += 2
        '# set width outside of function so I can
        '# set the width of the top projectpartnerbox for UI niceness.
        mWidth = aPoint.X

    End Sub
#End Region

#Region "  DrawBox "
    Sub DrawBox(ByRef pPanel As Panel)
        Dim aPoint As Point
        Dim aPP As sProjectPartner
        Dim aRow As ccProjectPartnerRow
        aPoint = New Point(0, 0)
        Dim localwsfixedcosts As Boolean = True
        Dim localstagefixedcosts As Boolean = True


        If mTPProject.Stages.Stages Is Nothing _
        OrElse mTPProject.Stages.Stages.Length = 0 Then
            MsgBox("There are no Stages.  This report cannot be created.")
            Exit Sub
        End If
        If mTPProject.Workstreams.Workstreams Is Nothing _
        OrElse mTPProject.Workstreams.Workstreams.Length = 0 Then
            localwsfixedcosts = False
        End If


        If mTPProject.FixedCosts.mFixedCosts Is Nothing _
        OrElse mTPProject.FixedCosts.mFixedCosts.Length = 0 Then
            localstagefixedcosts = False
        End If

        aRow = New ccProjectPartnerRow
        If Not mTPProject.ProjectPartners.mProjectPartners Is Nothing AndAlso _
            Not mTPProject.ProjectPartners.mProjectPartners.Length = 0 Then
            For Each aPP In mTPProject.ProjectPartners.mProjectPartners
                aRow = New ccProjectPartnerRow(aPP)
                ' All three handlers point at this box. RowChange causes a complete rebuild, while
                ' skill and rate changes only raise CostChange.
                AddHandler aRow.ChangeSkill, AddressOf Me.HandleSkillChange
                AddHandler aRow.ChangeRate, AddressOf Me.HandleRateChange
                AddHandler aRow.RowChange, AddressOf Me.RefreshBox
                aRow.Location = aPoint
                mPanel.Controls.Add(aRow)
                ' Rows are stacked with no gap, each placed at the previous row's bottom edge.
                aPoint.Y = aPoint.Y + aRow.Height
            Next
        End If
        ' The height is the total height of the rows plus 100; for example, three rows of 30
        ' pixels give 190.
        mPanel.Width = CType(mWidth, Int32)
        mPanel.Height = aPoint.Y + 100

    End Sub
#End Region

#End Region

#Region " Handling Change "
    '# Raise the event again
    Public Sub HandleRateChange()
        ' Re-raises the event, so a container listens to this box alone instead of to every row.
        RaiseEvent CostChange()
    End Sub

    '# Raise the event again
    Public Sub HandleSkillChange()
        RaiseEvent CostChange()
    End Sub

#End Region

End Class
