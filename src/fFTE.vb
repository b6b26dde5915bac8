' Runs an add-or-edit dialog for an FTE in one workstream. The two-argument constructor fills the
' skill set and workstream lists, and the three-argument one chains to it and then loads the
' existing FTE, which switches the form to edit mode. On OK, the dialog checks that the name and
' skill set are unique in the workstream. It then creates a new FTE through the project or updates
' the existing one in place.
Option Strict On
Option Explicit On 

Partial Public Class fFTE
    Friend mTPProject As sTPProject
    Friend mWorkstream As sWorkstream
    ''' <summary>
    ''' Stays Nothing in add mode; the OK handler tests it to choose between creating a new FTE and
    ''' updating this one.
    ''' </summary>
    Friend mFTE As sFTE
    ''' <summary>
    ''' Set True only when OK creates a new FTE, so the caller can tell an add from an edit or a
    ''' cancel.
    ''' </summary>
    Friend mItemAdded As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pWorkstream As sWorkstream)
        Me.New()
        SuspendLayout()

        mTPProject = pTPProject
        mWorkstream = pWorkstream

        BackColor = sTPConst.ColorFormBack
        mCmbSkillset.Items.AddRange(mTPProject.Skillsets.Skillsets)
        mCmbSkillset.ValueMember = "ID"
        mCmbSkillset.DisplayMember = "Name"
        ' Setting SelectedIndex to 0 needs at least one skill set in the project; ComboBox throws
        ' on an empty list.
        mCmbSkillset.SelectedIndex = 0
        mCmbSkillset.DropDownStyle = ComboBoxStyle.DropDownList

        mCmbWorkstream.Items.AddRange(mTPProject.Workstreams.Workstreams)
        mCmbWorkstream.ValueMember = "ID"
        mCmbWorkstream.DisplayMember = "Name"
        mCmbWorkstream.SelectedIndex = 0
        mCmbWorkstream.DropDownStyle = ComboBoxStyle.DropDownList

        mTxtName.Focus()
        ResumeLayout(False)
    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, ByRef pWorkstream As sWorkstream, ByRef pFTE As sFTE)
        Me.New(pTPProject, pWorkstream)

        mFTE = pFTE
        ' The combo matches the FTE's skill set against its listed items, replacing the default
        ' first selection.
        mCmbSkillset.SelectedItem = mFTE.mSkillset
        mTxtName.Text = mFTE.mName
        Text = "Edit FTE"
    End Sub

    Private Sub mBtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnOk.Click
        ' A match blocks saving when adding, and when editing unless the match is this same FTE,
        ' so keeping the current name and skill set is allowed.
        Dim lFTE As sFTE = sFTEs.Exists(mWorkstream, CType(mCmbSkillset.SelectedItem, sSkillset), mTxtName.Text)
        If Not (lFTE Is Nothing) Then
            If mFTE Is Nothing Then
                MsgBox("The Description and Skill Set must be unique for this Work Stream.")
                Return
            Else
                If Not lFTE Is mFTE Then
                    MsgBox("The Description and Skill Set must be unique for this Work Stream.")
                    Return
                End If
            End If
        End If

        If mFTE Is Nothing Then
            mFTE = mTPProject.FTEs.NewFTE(mWorkstream, mTxtName.Text, CType(mCmbSkillset.SelectedItem, sSkillset))
            mItemAdded = True
        Else
            mFTE.mName = mTxtName.Text
            mFTE.mSkillset = CType(mCmbSkillset.SelectedItem, sSkillset)
        End If
        Close()
    End Sub

    Private Sub mBtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnCancel.Click
        Close()
    End Sub

End Class
