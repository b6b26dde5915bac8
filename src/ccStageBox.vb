Imports System.ComponentModel
Imports System.ComponentModel.Design

Public Class ccStageBox
    Implements ITPFrameBox
    Friend mStages As sStages
    Friend WithEvents mPanel As System.Windows.Forms.Panel = New System.Windows.Forms.Panel
    Friend mLocation As Point
    ''' <summary>
    ''' Hides the box and drops the panel reference, so a later RefreshBox does nothing.
    ''' </summary>
    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Me.Visible = False
        Me.mPanel = Nothing
    End Sub

    Public Sub New(ByRef pStages As sStages)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MyInit(pStages)
    End Sub

    ''' <summary>
    ''' Builds one row per stage in stage order, stacked in mPanel under the title, and the
    ''' total-duration label under them. Called again to rebuild, so old rows go first.
    ''' </summary>
    Private Sub MyInit(ByRef pStages As sStages)
        Me.SuspendLayout()
        mStages = pStages

        While mPanel.Controls.Count > 0
            mPanel.Controls(0).Dispose()
        End While
        mLocation = New Point(0, 0)

        Dim i As Integer
        Dim myStageRow As ccStageRow
        Dim myWidth As Integer = mLblName.Width
        For i = 0 To mStages.CountOrder - 1
            myStageRow = New ccStageRow(mStages.GetStageByOrder(i), True, mStages)
            AddHandler myStageRow.ChangeDuration, AddressOf HandleChangedDuration
            AddHandler myStageRow.ChangeDates, AddressOf HandleChangedDates
            AddHandler myStageRow.ChangeDriver, AddressOf HandleChangedDriver
            AddHandler myStageRow.ChangeOrder, AddressOf HandleChangedOrder
            myStageRow.Location = mLocation
            mPanel.Controls.Add(myStageRow)
            mLocation.Y += myStageRow.Height
            myWidth = myStageRow.Width
        Next

        ' The panel starts under the title label and grows with the rows.
        mPanel.Location = New Point(8, mLblName.Bottom)
        mPanel.Size = New Size(myWidth, mLocation.Y)
        Me.Controls.Add(mPanel)

        mLblTotalDuration.Text = "Total Duration: " & mStages.Duration() & " weeks."
        mLblTotalDuration.Location = New Point(8, mPanel.Bottom + 8)
        Me.Size = New Size(mPanel.Right + 8, mLblTotalDuration.Bottom + 8)

        Me.ResumeLayout(False)
    End Sub

#Region " Handle Changing Workflow and Tasks "

    Private Sub HandleChangedDuration()
        RefreshBox()
    End Sub
    ''' <summary>
    ''' A new order needs the rows rebuilt; the other changes only need values refreshed in place.
    ''' </summary>
    Private Sub HandleChangedOrder()
        ReloadBox()
    End Sub
    Private Sub HandleChangedDriver()
        RefreshBox()
    End Sub
    Private Sub HandleChangedDates()
        RefreshBox()
    End Sub

#Region " Update, Add, and Delete Rows "

    Public Sub ReloadBox()
        mStages.RecalcDates()
        MyInit(mStages)
        ' A new order, a deletion or an addition moves the project's dates.
        RaiseEvent CostChange()
    End Sub
    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox
        If Not mStages Is Nothing And Not mPanel Is Nothing Then
            mStages.RecalcDates()
            Dim myControl As Control
            Dim myStageRow As ccStageRow
            For Each myControl In mPanel.Controls
                If TypeOf myControl Is ccStageRow Then
                    myStageRow = CType(myControl, ccStageRow)
                    myStageRow.RefreshValues()
                End If
            Next

            mLblTotalDuration.Text = "Total Duration: " & mStages.Duration() & " weeks."

            RaiseEvent CostChange()
        End If
    End Sub
    Public Sub Delete() Implements ITPFrameBox.Delete
        Dim myControl As Control
        Dim myRow As ccStageRow
        Dim myChanged As Boolean = False
        ' Rows stay in the panel during this loop and only the stage list changes; ReloadBox
        ' rebuilds the rows afterwards.
        For Each myControl In mPanel.Controls
            If TypeOf myControl Is ccStageRow Then
                myRow = CType(myControl, ccStageRow)
                If myRow.mCheckBox.Checked Then
                    myRow.mStages.Delete(myRow.mStage)
                    myChanged = True
                End If
            End If
        Next

        ' CostChange fires here only when a checked row was deleted; ReloadBox raises it again
        ' once the dates are recalculated.
        If myChanged Then
            RaiseEvent CostChange()
        End If

        ReloadBox()
    End Sub
    Public Sub Add() Implements ITPFrameBox.Add
        Dim myStageEdit As New fStageEdit(mStages, Nothing)
        ' Blocks until the edit form closes; the box reloads whether or not a stage was added.
        myStageEdit.ShowDialog()
        ' A dialog is not disposed when it closes; left to the finalizer, Mono's Form.Dispose
        ' lays out its owner off the UI thread and the program dies.
        myStageEdit.Dispose()
        ReloadBox()
    End Sub

#End Region

#End Region
    Public Event CostChange() Implements ITPFrameBox.CostChange
End Class
