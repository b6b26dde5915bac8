''' <summary>
''' Shows one workstream's work products as a vertical stack of controls: a header panel, a
''' column-heading row, one read-only row per work product with an optional edit row below it, a
''' totals row and a skill set summary box. The constructor and DoRows build the stack, and
''' RefreshRows re-stacks it from the top whenever rows expand, change or are added or deleted. Rows
''' are kept in mRows under each work product's hash, so the workstream's data and the controls stay
''' linked. Edit-row events feed back through HandleRowChange and HandleSkillsetChange, and every
''' re-stack raises CostChange to the host.
''' </summary>
Public Class ccWorkProductWSBox

    Implements ITPFrameBox

    ''' <summary>
    ''' Project and workstream passed to the constructor; every row, dialog and export reads from
    ''' them.
    ''' </summary>
    Friend mTPProject      As sTPProject
    Friend mWorkstream     As sWorkstream
    Friend mRowHead        As ccWorkProductWSRowHead
    Friend mTotalRow       As ccWorkProductWSTotalRow
    Friend mSkillsetSummary As ccWorkProductSSBox

    ''' <summary>
    ''' Top of the first work-product row. DoRows records it and RefreshRows starts stacking from
    ''' it, so DoRows must run before RefreshRows.
    ''' </summary>
    Friend mLocationRow    As Point
    ''' <summary>
    ''' Read-only rows keyed by their work product's GetHash(); RefreshRows and Delete find rows
    ''' through this key.
    ''' </summary>
    Friend mRows           As New Collection
    Public Event CostChange() Implements ITPFrameBox.CostChange


    ''' <summary>
    ''' The frame's Dispose only hides the box; its controls stay in place.
    ''' </summary>
    Public Overloads Sub Dispose() Implements ITPFrameBox.Dispose
        Me.Visible = False

    End Sub

    Public Sub New()
        InitializeComponent()

    End Sub
    '*****************************************************************************************
    ' Procedure : (Constructor)
    ' DateTime  : 1/24/2010
    ' Purpose   :
    ' Returns   : NULL
    ' Parameters: Project, Workstream
    '------------------------------------------------------------------------------------------
    ' Modifications:
    ' Date      By        Purpose
    '             
    '*****************************************************************************************

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pWorkstream As sWorkstream)

        ' Runs InitializeComponent first, so mPanelHead and the labels exist before they are
        ' styled and measured.
        Me.New()

        Me.mTPProject = pTPProject
        Me.mWorkstream = pWorkstream

        Me.SuspendLayout()

        mPanelHead.BackColor = sTPConst.ColorFormBack

        Me.mLblWorkstream.Text = Me.mWorkstream.Name

        'add the header row

        Me.mRowHead = New ccWorkProductWSRowHead(mTPProject, pWorkstream)
        ' The column-heading row sits 10 pixels below the header panel; DoRows uses the same
        ' offset to place the first work-product row.
        Me.mRowHead.Location = New Point(0, Me.mPanelHead.Height + 10)
        Me.Controls.Add(Me.mRowHead)

        ' This is only a provisional height; DoRows sets the final height once all rows are
        ' stacked.
        Me.Height = Me.mPanelHead.Height + 10 + Me.mRowHead.Height
        'set us to the width of either the header or the row head
        If Me.mPanelHead.Width > Me.mRowHead.Width Then
            ' Takes the wider of the header panel and the column-heading row plus a 50-pixel
            ' margin. For example, a panel 600 wide and a heading row 720 wide give a width of
            ' 770.
            Me.Width = Me.mPanelHead.Width + 50
        Else
            Me.Width = Me.mRowHead.Width + 50
        End If


        DoRows()

        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Builds a read-only row for each work product, then the totals row and the skill set summary,
    ''' advancing a running Y position. For example, with a 30-pixel panel and a 20-pixel heading
    ''' row, rows start at 60; three 25-pixel rows put the totals row at 135.
    ''' </summary>
    Public Sub DoRows()
        'add the rows

        Dim mWorkProduct As sWorkProduct
        Dim MyRow As ccWorkProductWSRowRO
        Dim mRowLocation As Point

        Me.SuspendLayout()

        ' Any earlier summary box is taken out first, so only one summary control is ever in
        ' Controls.
        If Not Me.mSkillsetSummary Is Nothing Then
            Me.mSkillsetSummary.Visible = False
            Me.Controls.Remove(Me.mSkillsetSummary)
            Me.mSkillsetSummary = Nothing
        End If


        mRowLocation = New Point(0, Me.mPanelHead.Height + 10 + Me.mRowHead.Height)
        ' Saved so that RefreshRows can restack from the same starting point without measuring the
        ' header again.
        Me.mLocationRow = mRowLocation
        'ok, we'll define the workstream row location height as below the bottom of the head

        For Each mWorkProduct In Me.mWorkstream.GetWorkProducts()

            'define the new row
            MyRow = New ccWorkProductWSRowRO(mTPProject, mWorkProduct)
            'add the row to the display
            AddHandler MyRow.ExpandMe, AddressOf HandleExpand
            'add teh coltrol
            MyRow.Location = mRowLocation
            ' Each row's ExpandMe event is routed to HandleExpand, and the row is placed at the
            ' running Y, which then moves down by the row's height.
            MyRow.BringToFront()
            mRowLocation.Y = mRowLocation.Y + MyRow.Height
            Me.Controls.Add(MyRow)
            'add the row to our collectionb
            Me.mRows.Add(MyRow, MyRow.mWorkProduct.GetHash())
        Next

        Me.mTotalRow = New ccWorkProductWSTotalRow(mTPProject, mWorkstream)
        Me.mTotalRow.Location = mRowLocation
        mRowLocation.Y = mRowLocation.Y + Me.mTotalRow.Height
        Me.Controls.Add(Me.mTotalRow)

        'we should now have the parent workstreams in the collection

        'add the summary row plus labels and buttons
        Me.mSkillsetSummary = New ccWorkProductSSBox(mTPProject, mWorkstream)
        ' The summary is drawn 50 pixels below the totals row, but Y grows only by the summary's
        ' height. The final 50 added to the box height makes up for that gap.
        Me.mSkillsetSummary.Location = New Point(0, mRowLocation.Y + 50)
        mRowLocation.Y = mRowLocation.Y + Me.mSkillsetSummary.Height
        Me.Controls.Add(Me.mSkillsetSummary)

        Me.Height = mRowLocation.Y + 50
        Me.ResumeLayout(False)


    End Sub

    ''' <summary>
    ''' Whichever way the row was toggled, any existing edit row is removed and disposed here.
    ''' RefreshRows then builds a fresh edit row for rows that are now expanded, so that edit rows
    ''' are created in one place only.
    ''' </summary>
    Public Sub HandleExpand(ByRef MyRow As ccWorkProductWSRowRO)

        If Not MyRow.mExpanded = True Then
            If Not MyRow.mMyEditRow Is Nothing Then
                'we need to collapse the row.
                Me.Controls.Remove(MyRow.mMyEditRow)
                MyRow.mMyEditRow.Dispose()
                MyRow.mMyEditRow.Visible = False
                MyRow.mMyEditRow = Nothing
            End If

        Else

            'the thing is expanded. IE we want to display the aye row

            If Not MyRow.mMyEditRow Is Nothing Then

                Me.Controls.Remove(MyRow.mMyEditRow)
                MyRow.mMyEditRow.Dispose()
                MyRow.mMyEditRow.Visible = False
                MyRow.mMyEditRow = Nothing

            End If

        End If

        'doesnt do everything but it does the rows
        Me.RefreshRows(False)

    End Sub

    ''' <summary>
    ''' Called when an edit row's values change. It recalculates the totals row and restacks the
    ''' rows without forcing a refresh of collapsed rows. RefreshRows already rebuilds the summary
    ''' and raises CostChange, so this path does both twice.
    ''' </summary>
    Public Sub HandleRowChange()

        Me.mTotalRow.CalcRow()
        Me.RefreshRows(False)
        Me.RedrawSkillsets()
        RaiseEvent CostChange()

    End Sub
    ''' <summary>
    ''' Same as HandleRowChange but leaves the totals row alone, because only skill set assignments
    ''' changed.
    ''' </summary>
    Public Sub HandleSkillsetChange()

        Me.RefreshRows(False)
        Me.RedrawSkillsets()
        RaiseEvent CostChange()

    End Sub

    ''' <summary>
    ''' Builds the new summary before removing the old one and gives it the old position.
    ''' mSkillsetSummary must already be set, which DoRows ensures; callers reposition the new
    ''' summary afterwards if the rows have moved.
    ''' </summary>
    Public Sub RedrawSkillsets()

        Dim mSS As ccWorkProductSSBox
        'add the summary row plus labels and buttons

        'remove the existing


        mSS = New ccWorkProductSSBox(mTPProject, mWorkstream)

        Me.SuspendLayout()
        Me.mSkillsetSummary.Visible = False
        mSS.Location = Me.mSkillsetSummary.Location
        Me.Controls.Remove(mSkillsetSummary)
        Me.mSkillsetSummary.Dispose()
        Me.mSkillsetSummary = Nothing

        Me.Controls.Add(mSS)
        Me.mSkillsetSummary = mSS
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Opens the work-product dialog modally, and only if the project has at least one skill set.
    ''' </summary>
    Public Sub Add() Implements ITPFrameBox.Add
        Dim mFWorkProduct As fWorkProduct
        Dim MyRow As ccWorkProductWSRowRO

        If Not (mTPProject.Skillsets.Skillsets Is Nothing) AndAlso _
        Not (mTPProject.Skillsets.Skillsets.Length = 0) Then

            mFWorkProduct = New fWorkProduct(mTPProject, mWorkstream)
            mFWorkProduct.ShowDialog()
            mFWorkProduct.Dispose()

            'If the window returns an added Then we want to refresh the list and select the added item
            If mFWorkProduct.mItemAdded Then
                ' The new row is not positioned here. RefreshRows, called with its default True,
                ' places every row by its workstream order and refreshes them all.
                MyRow = New ccWorkProductWSRowRO(mTPProject, mFWorkProduct.mWorkProduct)
                AddHandler MyRow.ExpandMe, AddressOf HandleExpand
                Me.Controls.Add(MyRow)

                Me.mRows.Add(MyRow, MyRow.mWorkProduct.GetHash())
                Me.mTotalRow.Refresh()
                Me.RefreshRows()
            End If

        Else
            MsgBox("You must have at least one skill set defined in order to create a work product.")
        End If

    End Sub

    ''' <summary>
    ''' Only raises CostChange, so the host can recompute costs.
    ''' </summary>
    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox

        RaiseEvent CostChange()

    End Sub
    ''' <summary>
    ''' Finds the hosting fCydetecPlanner form and asks its project panel to load the FTE box. If
    ''' the host is some other form, the cast fails and the exception text is shown instead.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim mFWorkProductSkills As pProject

        Try
            mFWorkProductSkills = CType(Me.FindForm(), fCydetecPlanner).mPanelProject
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return
        End Try

        mFWorkProductSkills.LoadBox(sTPConst.BoxType.FTE, Nothing)

    End Sub

    'lets add a boolean here which determines if the rows intiate the refresh
    Public Sub RefreshRows(Optional ByVal bRefresh As Boolean = True)

        Me.SuspendLayout()

        Dim mRowLocation As Point = mLocationRow

        Dim I As Integer
        Dim mWorkProducts() As sWorkProduct
        Dim mWorkProduct As sWorkProduct
        Dim MyRow As ccWorkProductWSRowRO
        Dim MyRow2 As ccWorkProductWSRow

        mWorkProducts = Me.mWorkstream.GetWorkProducts()

        'this must be true since we are refreshing an exisitng set
        If Not mWorkProducts Is Nothing Then
            'we will set the location of the parent
            If Not mWorkProducts.Length = 0 Then

                I = mWorkProducts.Length
                For Each mWorkProduct In mWorkProducts

                    MyRow = CType(Me.mRows.Item(mWorkProduct.GetHash()), ccWorkProductWSRowRO)
                    MyRow.Location = mRowLocation

                    ' Expanded rows are always refreshed, since their edit row beneath may have
                    ' changed their figures.
                    If bRefresh Or MyRow.mExpanded Then
                        MyRow.Refresh()
                    End If
                    mRowLocation.Y = mRowLocation.Y + MyRow.Height


                    'if the row is expanded, draw the edit row
                    If MyRow.mExpanded = True Then
                        'see if we have an existing edit row...

                        If MyRow.mMyEditRow Is Nothing Then

                            ' An edit row is created lazily, right below its read-only row.
                            ' HandleExpand clears it on every toggle, so this is where it returns
                            ' after expanding.
                            MyRow2 = New ccWorkProductWSRow(mTPProject, mWorkProduct)
                            MyRow2.Location = mRowLocation
                            mRowLocation.Y = mRowLocation.Y + MyRow2.Height
                            MyRow.mMyEditRow = MyRow2

                            '**********************************************************************
                            ' need to add the event handler here otherwise we lose the link
                            '**********************************************************************
                            AddHandler MyRow2.RowChange, AddressOf HandleRowChange
                            AddHandler MyRow2.SkillsetChange, AddressOf HandleSkillsetChange


                            'you're null man, we better get a load of this row...
                            Me.Controls.Add(MyRow2)


                        Else

                            ' An existing edit row is only moved, so handlers attached when it was
                            ' created stay in place.
                            MyRow.mMyEditRow.Location = mRowLocation
                            mRowLocation.Y = mRowLocation.Y + MyRow.mMyEditRow.Height

                        End If

                    End If

                Next
            End If
        End If


        Me.mTotalRow.Location = mRowLocation
        mRowLocation.Y = mRowLocation.Y + Me.mTotalRow.Height

        ' The summary is rebuilt before being placed, so it reflects current skill set totals; the
        ' same 50-pixel gap and final margin as in DoRows are used.
        RedrawSkillsets()

        Me.mSkillsetSummary.Location = New Point(0, mRowLocation.Y + 50)
        mRowLocation.Y = mRowLocation.Y + Me.mSkillsetSummary.Height

        Me.Height = mRowLocation.Y + 50

        Me.mTotalRow.Refresh()
        RaiseEvent CostChange()

        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' Checked rows are gathered in a first pass, in which their edit rows are disposed, their work
    ''' products are deleted from the project, and the rows are taken off the form. They are removed
    ''' from mRows only after enumeration of mRows has finished.
    ''' </summary>
    Public Sub Delete() Implements ITPFrameBox.Delete
        Dim mRow As ccWorkProductWSRowRO
        Dim mRowDel As Collection

        Dim I As Integer
        mRowDel = New Collection

        For Each mRow In Me.mRows
            If mRow.Checked Then
                If Not mRow.mMyEditRow Is Nothing Then
                    mRow.mMyEditRow.Visible = False
                    Me.Controls.Remove(mRow.mMyEditRow)
                    mRow.mMyEditRow.Dispose()
                    mRow.mMyEditRow = Nothing
                End If

                Me.mTPProject.WorkProducts.Delete(mRow.mWorkProduct)
                Me.Controls.Remove(mRow)
                Call mRowDel.Add(mRow)
            End If
        Next

        ' Each pass takes item 1 and then removes it, so the loop runs Count times and empties
        ' mRowDel from the front.
        For I = 1 To mRowDel.Count
            If TypeOf mRowDel.Item(1) Is ccWorkProductWSRowRO Then
                mRow = CType(mRowDel(1), ccWorkProductWSRowRO)
                mRows.Remove(mRow.mWorkProduct.GetHash())
                mRowDel.Remove(1)
                mRow.Dispose()
            End If
        Next

        RefreshRows()
    End Sub

    ''' <summary>
    ''' Opens the import window modelessly and owned by the parent form; only the local reference is
    ''' cleared, and the window stays open.
    ''' </summary>
    Private Sub mBtnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnImport.Click

        Dim mFImportWP As fWPImport

        mFImportWP = New fWPImport(mWorkstream)

        mFImportWP.Owner = Me.ParentForm

        mFImportWP.Show()

        mFImportWP = Nothing

    End Sub

    ''' <summary>
    ''' Drives Excel through late-bound COM. Row 1 holds four fixed headings and then one column per
    ''' stage enabled in this workstream, from column 5. Each work product then fills one row, from
    ''' row 2.
    ''' </summary>
    Private Sub mBtnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mBtnExport.Click

        Dim mApp As Object = Nothing
        Dim mStage As sStage
        Dim mSTD As sWorkProduct
        Dim mSTDs() As sWorkProduct
        Dim mSSs() As sWorkProductSkillset
        Dim mSS As sWorkProductSkillset
        Dim mStr As String

        Try

            mApp = CreateObject("Excel.Application") 'create an excel object 
            mApp.Workbooks.Add()

            'add headers
            With mApp.ActiveSheet
                .Cells(1, 1) = "Name"
                .Cells(1, 2) = "Activity"
                .Cells(1, 3) = "Complexity"
                .Cells(1, 4) = "Default Skill Set"

                Dim Ci As Short

                Ci = 5

                For Each mStage In mTPProject.Stages.Stages
                    If Me.mWorkstream.StageEnabled(mStage) Then
                        .Cells(1, Ci) = mStage.Name
                        Ci = CShort(Ci + 1)
                    End If
                Next
                mStage = Nothing

                'add values

                Dim I As Integer
                Dim J As Integer

                J = 2
                I = 1
                'iterate through workstreams
                mSTDs = Me.mWorkstream.GetWorkProducts()
                If Not mSTDs Is Nothing Then
                    For Each mSTD In mSTDs
                        .Cells(J, 1) = mSTD.mName
                        .Cells(J, 2) = mSTD.ActivityName
                        .Cells(J, 3) = mSTD.RatingName
                        .Cells(J, 4) = mSTD.mDefaultSkillset.Name
                        'output the vanity display type thing

                        'cycle through the each block

                        Ci = 5

                        'cascades across each block of hours
                        ' add going across
                        ' add hours
                        For Each mStage In mTPProject.Stages.Stages

                            If Me.mWorkstream.StageEnabled(mStage) Then
                                ' With more than one skill set on a stage, the cell lists each as
                                ' name and share, joined by commas. For example, shares 0.25 and
                                ' 0.75 give "A (25.00%), B (75.00%)". Otherwise the cell holds the
                                ' first skill set's name.
                                If mSTD.GetWorkProductStage(mStage).mSkillsets.mSkillsets.Length > 1 Then
                                    mStr = ""
                                    mSSs = mSTD.GetWorkProductStage(mStage).mSkillsets.mSkillsets
                                    For Each mSS In mSSs
                                        If mStr = "" Then
                                            mStr = mSS.mSkillset.Name & " (" & FormatNumber(mSS.mPercent * 100, 2) & "%)"
                                        Else
                                            mStr = mStr & ", " & mSS.mSkillset.Name & " (" & FormatNumber(mSS.mPercent * 100, 2) & "%)"
                                        End If
                                    Next
                                    .Cells(J, Ci) = mStr
                                    mSS = Nothing
                                    mSSs = Nothing

                                Else
                                    .Cells(J, Ci) = mSTD.GetWorkProductStage(mStage).mSkillsets.mSkillsets(0).mSkillset.Name
                                End If

                                Ci = CShort(Ci + 1)
                            End If
                        Next

                        mStage = Nothing


                        J = J + 1

                    Next
                End If
                mSTD = Nothing
                mSTDs = Nothing

            End With

            'make our excel worksheet visible 
            mApp.Visible = True
            ' Leaves the workbook visible and under the user's control. Any failure instead shows
            ' the message and passes the Excel object to sExport.QuitExcel.
            mApp.UserControl = True
            mApp = Nothing
        Catch ex As Exception
            MsgBox("There was an exception: " & ex.Message & vbNewLine & vbNewLine & "You must have Microsoft Excel installed in order to use this functionality.")
            sExport.QuitExcel(mApp)
        End Try


    End Sub

End Class
