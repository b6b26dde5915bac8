''' <summary>
''' Shows one work product as a read-only row: its name, activity, rating, a custom-hours flag, one
''' read-only cell per project stage and a disabled box with the total hours to two decimals.
''' Clicking the description link flips mExpanded and raises ExpandMe with this row, so the
''' container can respond. RecalcRow rewrites the total and raises RowChange. Refresh reloads the
''' labels, every stage cell and the total from the same work product without rebuilding any
''' controls.
''' </summary>
Public Class ccWorkProductWSRowRO

    Friend mTPProject As sTPProject
    Friend mWorkProduct As sWorkProduct
    Friend mTxtTotal As TextBox
    Friend mMyEditRow As ccWorkProductWSRow

    Public Event RowChange()
    Public Event SkillsetChange()
    Public Event ExpandMe(ByRef myrow As ccWorkProductWSRowRO)
    Friend mExpanded As Boolean = False

    Public ReadOnly Property Checked() As Boolean
        Get
            Return mChk.Checked
        End Get
    End Property

    ''' <summary>
    ''' The string argument is ignored; this overload just runs the standard Dispose(True) cleanup.
    ''' </summary>
    Public Overloads Sub Dispose(ByVal str As String)
        Me.Dispose(True)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pWorkProduct As sWorkProduct)
        Me.New()
        Dim vStage As sStage
        Dim vCell As ccWorkProductWSCellRO
        Dim vLocation As Point
        Dim vTxtBox As TextBox
        Me.mTPProject = pTPProject
        mWorkProduct = pWorkProduct
        ' Layout is suspended while the cells are added and resumed at the end, so the row is not
        ' relaid out once per control.
        Me.SuspendLayout()
        mLblDesc.Text = mWorkProduct.mName
        mLblActivity.Text = mWorkProduct.ActivityName()
        mLblRating.Text = mWorkProduct.RatingName()
        ' The manual-hours check box is shown only when custom hours are in use, so an unchecked
        ' box is never visible.
        If mWorkProduct.mUseCustomHours = True Then

            mChkManual.CheckState = CheckState.Checked
            mChkManual.Visible = True
        Else
            mChkManual.CheckState = CheckState.Unchecked
            mChkManual.Visible = False
        End If

        If mTPProject.Stages.Count = 0 Then
            mLblStage1.Text = "No stages"
        Else
            mLblStage1.Visible = False
        End If
        vLocation = New Point(0, 0)
        For Each vStage In mTPProject.Stages.Stages
            ' Each cell is bound to this work product's entry for the stage, so cells line up with
            ' the header columns of the same width.
            vCell = New ccWorkProductWSCellRO(mWorkProduct.GetWorkProductStage(vStage))
            vCell.Size = New Size(204, 20)
            vCell.Location = vLocation
            mPanelStage.Controls.Add(vCell)
            vLocation.X = vLocation.X + vCell.Width
        Next
        vTxtBox = New TextBox
        vTxtBox.BorderStyle = BorderStyle.FixedSingle
        vTxtBox.Size = New Size(204, 20)
        vTxtBox.Location = vLocation
        ' Two decimals are always shown; for example, 12.5 hours displays as "12.50".
        vTxtBox.Text = FormatNumber(mWorkProduct.Hours(), 2)
        vTxtBox.Enabled = False
        mPanelStage.Controls.Add(vTxtBox)
        vLocation.X = vLocation.X + vTxtBox.Width
        mTxtTotal = vTxtBox
        mPanelStage.Width = vLocation.X
        Me.Width = mPanelStage.Width + mPanelTitle.Width
        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' Recomputes the total from the work product and tells listeners the row changed.
    ''' </summary>
    Private Sub RecalcRow(ByVal sender As Object, ByVal e As System.EventArgs)

        mTxtTotal.Text = FormatNumber(mWorkProduct.Hours, 2)
        RaiseEvent RowChange()
    End Sub
    Private Sub mLblDesc_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mLblDesc.LinkClicked
        If mExpanded = True Then
            mExpanded = False
        Else
            mExpanded = True
        End If

        ' The row passes itself, so the handler knows which row to expand or collapse.
        RaiseEvent ExpandMe(Me)
    End Sub
    ''' <summary>
    ''' Hides the base Refresh: it repaints first, then reloads all displayed values from the work
    ''' product.
    ''' </summary>
    Public Overloads Sub Refresh()
        Dim vCntrl As Control
        MyBase.Refresh()
        Me.SuspendLayout()
        ' Skipped when the designer constructor built the row, since no work product is set then.
        If Not mWorkProduct Is Nothing Then
            mLblDesc.Text = mWorkProduct.mName
            mLblActivity.Text = mWorkProduct.ActivityName()
            mLblRating.Text = mWorkProduct.RatingName()
            If mWorkProduct.mUseCustomHours = True Then
                mChkManual.Visible = True
                mChkManual.CheckState = CheckState.Checked
            Else
                mChkManual.CheckState = CheckState.Unchecked
                mChkManual.Visible = False
            End If

            ' refresh every stage cell
            For Each vCntrl In mPanelStage.Controls
                If TypeOf vCntrl Is ccWorkProductWSCellRO Then
                    CType(vCntrl, ccWorkProductWSCellRO).Refresh()
                End If
            Next
            ' mTxtTotal exists only after the parameterized constructor has run, so it is checked
            ' before use.
            If Not mTxtTotal Is Nothing Then
                mTxtTotal.Text = FormatNumber(mWorkProduct.Hours(), 2)
            End If
        End If
        Me.ResumeLayout(False)
    End Sub
End Class
