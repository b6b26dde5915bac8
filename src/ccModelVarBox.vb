''' <summary>
''' Edits a project's week-to-day and day-to-hour factors and shows one ccModelVarRow per
''' workstream, stacked in a panel. Construction stores the project and runs MyInit, which builds
''' the rows and hooks each row's RowChange to RefreshBox. RefreshBox restacks the rows, resizes the
''' panel and the box, and raises CostChange, as accepted edits to either factor field also do.
''' </summary>
Public Class ccModelVarBox
    Implements ITPFrameBox

    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend mTPProject As sTPProject
    Friend mLocation As Point
    ''' <summary>
    ''' Holds only the most recently created row; all rows are reached through mPanel.Controls.
    ''' </summary>
    Friend mModelVarRow As ccModelVarRow

    Public Event CostChange() Implements ITPFrameBox.CostChange

    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Me.Visible = False
        MyBase.Dispose()
    End Sub

    Public Sub New(ByRef pTPProject As sTPProject)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mTPProject = pTPProject

        'Add any initialization after the InitializeComponent() call
        MyInit()
    End Sub

    ''' <summary>
    ''' Shows the project's conversion factors and builds mPanel with one row per workstream;
    ''' RefreshBox stacks the rows below the title panel.
    ''' </summary>
    Private Sub MyInit()
        Me.SuspendLayout()
        ' The Double factors are converted to text implicitly here and parsed back with CDbl on
        ' validation.
        mTxtWeekToDay.Text = mTPProject.WeekToDay
        mTxtDayToHour.Text = mTPProject.DayToHour

        mPanel = New Panel
        mPanel.Width = mPanelTitle.Width
        ' With no workstream list the panel stays empty, and RefreshBox then sets its height to
        ' 143 and the box to the title width plus 50 by 193.
        If Not mTPProject.Workstreams.Workstreams Is Nothing Then
            For Each lWorkstream As sWorkstream In mTPProject.Workstreams.Workstreams
                mModelVarRow = New ccModelVarRow(lWorkstream)
                AddHandler mModelVarRow.RowChange, AddressOf RefreshBox
                mPanel.Controls.Add(mModelVarRow)
            Next
        End If
        ' Added after the title panel, so the rows' panel sits behind it.
        Me.Controls.Add(mPanel)

        RefreshBox()
        PositionControls()
        Me.ResumeLayout(False)
    End Sub

    Private Sub PositionControls()
        Dim lEachCtrl As Control
        Dim lModelVarRow As ccModelVarRow

        Me.mPanel.Location = New Point(0, 0)

        Me.Size = New Size(Me.mPanel.Width + 50, Me.mPanel.Height + 50)

        For Each lEachCtrl In Me.mPanel.Controls
            If TypeOf lEachCtrl Is ccModelVarRow Then
                lModelVarRow = CType(lEachCtrl, ccModelVarRow)
                lModelVarRow.PositionControls()
            End If
        Next
    End Sub

    Public Sub Add() Implements ITPFrameBox.Add

    End Sub

    Public Sub Delete() Implements ITPFrameBox.Delete

    End Sub

    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox
        Dim lEachCtrl As Control
        Dim lModelVarRow As ccModelVarRow
        ' Rows stack downward from Y = 143, so two rows 30 pixels high sit at 143 and 173 and
        ' leave the panel 203 tall.
        Dim lPt As Point = New Point(0, 143)

        For Each lEachCtrl In Me.mPanel.Controls
            If TypeOf lEachCtrl Is ccModelVarRow Then
                lModelVarRow = CType(lEachCtrl, ccModelVarRow)
                lModelVarRow.Location = lPt
                lModelVarRow.PositionControls()
                lPt.Y += lModelVarRow.Height
            End If
        Next

        'Size the panel
        Me.mPanel.Height = lPt.Y
        ' Resizes the box to the new panel height and lays each row out again before CostChange
        ' tells listeners to recompute.
        PositionControls()

        RaiseEvent CostChange()

    End Sub

    ''' <summary>
    ''' Only hides the rows; they stay in mPanel.Controls and keep their RowChange handlers.
    ''' </summary>
    Public Sub ReloadBox()
        Dim lEachCtrl As Control
        For Each lEachCtrl In Me.mPanel.Controls
            If TypeOf lEachCtrl Is ccModelVarRow Then
                lEachCtrl.Visible = False
            End If
        Next
    End Sub

    Private Sub HandleHourChange(ByVal sender As Object, _
                                  ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtDayToHour.Validating
        ' CDbl throws on text that is not a number, and setting e.Cancel then keeps focus in the
        ' field, leaving the project value unchanged and CostChange unraised.
        Try
            mTPProject.DayToHour = CDbl(mTxtDayToHour.Text)
            RaiseEvent CostChange()
        Catch ex As Exception
            MsgBox("Day to hour field must contain a number.")
            e.Cancel = True
        End Try
    End Sub

    Private Sub HandleDayChange(ByVal sender As Object, _
                                  ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtWeekToDay.Validating
        Try
            mTPProject.WeekToDay = CDbl(mTxtWeekToDay.Text)
            RaiseEvent CostChange()
        Catch ex As Exception
            MsgBox("Week to day field must contain a number.")
            e.Cancel = True
        End Try
    End Sub
End Class
