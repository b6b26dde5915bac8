' Moves either an FTE or a work product to another workstream. A Nothing FTE argument puts the
' dialog in work-product mode, which picks the title, the current-workstream label and the list of
' choices. OK writes the chosen workstream onto the passed object, and Cancel only closes.
Option Strict On
Option Explicit On 

Partial Public Class fMove
    Friend mTPProject As sTPProject
    Friend mFTE As sFTE
    Friend mWorkProduct As sWorkProduct

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pFTE As sFTE, ByRef pWorkProduct As sWorkProduct)
        Me.New()
        SuspendLayout()

        mTPProject = pTPProject
        mFTE = pFTE
        mWorkProduct = pWorkProduct

        ' Each mode fills the combo from its own project list, WorkstreamsWP for work products and
        ' WorkstreamsFTE for FTEs.
        If pFTE Is Nothing Then
            Text = "Move Work Product"
            mLblCurrentWorkstream.Text = pWorkProduct.mWorkstream.Name
            mCmbWorkstream.Items.AddRange(mTPProject.Workstreams.WorkstreamsWP)
        Else
            Text = "Move FTE"
            mLblCurrentWorkstream.Text = pFTE.mWorkstream.Name
            mCmbWorkstream.Items.AddRange(mTPProject.Workstreams.WorkstreamsFTE)
        End If
        mCmbWorkstream.ValueMember = "ID"
        mCmbWorkstream.DisplayMember = "Name"
        ' Selecting index 0 needs a non-empty list for the chosen mode.
        mCmbWorkstream.SelectedIndex = 0
        mCmbWorkstream.DropDownStyle = ComboBoxStyle.DropDownList

        ResumeLayout(False)
    End Sub

    Private Sub mBtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnOk.Click
        ' Same mode test as the constructor; the reassignment changes the object the caller passed
        ' in.
        If mFTE Is Nothing Then
            mWorkProduct.mWorkstream = CType(mCmbWorkstream.SelectedItem, sWorkstream)
        Else
            mFTE.mWorkstream = CType(mCmbWorkstream.SelectedItem, sWorkstream)
        End If
        Close()
    End Sub

    Private Sub mBtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnCancel.Click
        Close()
    End Sub

End Class
