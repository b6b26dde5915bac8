Public Class ccSkillsetBox
    Implements ITPFrameBox

    Public Event CostChange() Implements ITPFrameBox.CostChange

    Private m_TPProject As sTPProject
    Public ReadOnly Property TPProject() As sTPProject
        Get
            Return m_TPProject
        End Get
    End Property

    Friend WithEvents mPanel As System.Windows.Forms.Panel
    Friend mLocation As Point

    ''' <summary>
    ''' Hides the box and drops the panel reference before the base Dispose runs.
    ''' </summary>
    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Me.Visible = False
        mPanel = Nothing
        MyBase.Dispose()
    End Sub
    Public Sub New(ByRef pTPProject As sTPProject)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MyInit(pTPProject)
    End Sub

    ''' <summary>
    ''' Sets the project and builds a new panel with one row per skill set, stacked under the
    ''' header labels.
    ''' </summary>
    Private Sub MyInit(ByRef pTPProject As sTPProject)
        Dim lSkillset As sSkillset
        Dim lSkillsetRow As ccSkillsetRow

        m_TPProject = pTPProject
        mPanel = New Panel
        mLocation = New Point(lblOverheadPercent.Right, lblName.Bottom)
        If Not TPProject.Skillsets.Skillsets Is Nothing Then
            For Each lSkillset In TPProject.Skillsets.Skillsets
                lSkillsetRow = New ccSkillsetRow(lSkillset)
                AddHandler lSkillsetRow.SkillsetChange, AddressOf ChangeSkillset
                lSkillsetRow.Location = New Point(0, mLocation.Y)
                mPanel.Controls.Add(lSkillsetRow)
                mLocation.Y += lSkillsetRow.Height
            Next
        End If
        ' Added last, so the panel sits behind the designer's title and header labels.
        Me.Controls.Add(mPanel)
        PositionControls()
    End Sub

    ''' <summary>
    ''' Repaints at once, so the display is current before listeners recalculate costs.
    ''' </summary>
    Private Sub ChangeSkillset()
        Invalidate()
        Update()
        RaiseEvent CostChange()
    End Sub
    ''' <summary>
    ''' mLocation gives the panel's extent. The box is 50 pixels larger each way: for mLocation
    ''' (660, 300) the box is 710 x 350.
    ''' </summary>
    Private Sub PositionControls()
        mPanel.Location = New Point(0, 0)
        mPanel.Height = mLocation.Y
        mPanel.Width = mLocation.X
        Me.Size = New Size(mPanel.Width + 50, mPanel.Height + 50)
    End Sub

    ''' <summary>
    ''' The panel is rebuilt from the project by MyInit. Layout is suspended so the rebuild is
    ''' applied in one pass.
    ''' </summary>
    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox
        Me.SuspendLayout()
        mPanel.Visible = False
        mPanel = Nothing
        MyInit(TPProject)
        Me.ResumeLayout(False)
        RaiseEvent CostChange()
    End Sub
    Public Sub Add() Implements ITPFrameBox.Add
        Dim lfrmSkillsetAdd As fSkillsetAdd

        ' The dialog's result is not checked, so the box is always rebuilt afterwards.
        lfrmSkillsetAdd = New fSkillsetAdd(TPProject.Skillsets, Nothing)
        lfrmSkillsetAdd.ShowDialog(Me)
        lfrmSkillsetAdd.Dispose()
        RefreshBox()
    End Sub
    Public Sub Delete() Implements ITPFrameBox.Delete
        Dim lcntCtrl As Control

        Dim lFailure As Boolean
        lFailure = False
        ' Only checked rows whose skill set reports CanDelete are deleted. A single message covers
        ' all the rows that were refused.
        For Each lcntCtrl In mPanel.Controls
            If TypeOf lcntCtrl Is ccSkillsetRow Then
                If DirectCast(lcntCtrl, ccSkillsetRow).Checked Then
                    If DirectCast(lcntCtrl, ccSkillsetRow).SkillSet.CanDelete Then
                        DirectCast(lcntCtrl, ccSkillsetRow).SkillSet.Skillsets.Delete(DirectCast(lcntCtrl, ccSkillsetRow).SkillSet)
                    Else
                        lFailure = True 'Cannot delete 1+ skillsets
                    End If

                End If
            End If
        Next
        ' -set up a bool, if that bool is set, show a msgbox saying cannot delete one or more selected skillsets because they ARE in use!
        If lFailure Then
            MsgBox("One or more selected skillsets will not be deleted because they are currently used in a work product (as default of for one or more stages), or as an FTE.")
        End If
        RefreshBox()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim lfrmSSTypes As fSSTypes
        ' Type changes can alter what every row shows, so the whole box is rebuilt.
        lfrmSSTypes = New fSSTypes(m_TPProject.Skillsets)
        lfrmSSTypes.ShowDialog()
        lfrmSSTypes.Dispose()
        lfrmSSTypes = Nothing
        RefreshBox()
    End Sub
End Class
