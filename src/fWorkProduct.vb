''' <summary>
''' A dialog that either creates a work product in a workstream or edits an existing one. The
''' two-argument constructor fills the activity, complexity and skillset lists and the custom field
''' labels from the project. The three-argument constructor runs that constructor first, then loads
''' the given work product's values and retitles the form. On OK, a blank name stops the save;
''' otherwise either a new work product is made through the project's collection and mItemAdded is
''' set, or the existing one's fields are overwritten. mWorkProduct and mItemAdded keep the outcome
''' after the form closes.
''' </summary>
Public Class fWorkProduct

    Friend mTPProject As sTPProject
    Friend mWorkstream As sWorkstream
    Friend mWorkProduct As sWorkProduct
    ''' <summary>
    ''' Becomes True only when OK creates a new work product; editing or cancelling leaves it False.
    ''' </summary>
    Friend mItemAdded As Boolean = False

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, _
                    ByRef pWorkstream As sWorkstream)

        Me.New()
        Me.SuspendLayout()

        mTPProject = pTPProject
        mWorkstream = pWorkstream

        Me.BackColor = sTPConst.ColorFormBack

        With mCmbActivity
            .BeginUpdate()
            .Items.Add(sWorkProducts.Activity.Create)
            .Items.Add(sWorkProducts.Activity.Change)
            .Items.Add(sWorkProducts.Activity.Review)
            .DropDownStyle = ComboBoxStyle.DropDownList
            .EndUpdate()
            ' Selecting the first entry means SelectedItem holds a value even if the user never
            ' opens the list.
            .SelectedIndex = 0
        End With

        With mCmbRating
            .BeginUpdate()
            .Items.Add(sWorkProducts.Complexity.Low)
            .Items.Add(sWorkProducts.Complexity.Medium)
            .Items.Add(sWorkProducts.Complexity.High)
            .DropDownStyle = ComboBoxStyle.DropDownList
            .EndUpdate()
            .SelectedIndex = 0
        End With

        mCmbSkillset.Items.AddRange(mTPProject.Skillsets.Skillsets)
        mCmbSkillset.ValueMember = "ID"
        mCmbSkillset.DisplayMember = "Name"
        ' The project must have at least one skillset, since SelectedIndex 0 on an empty ComboBox
        ' throws ArgumentOutOfRangeException.
        mCmbSkillset.SelectedIndex = 0
        mCmbSkillset.DropDownStyle = ComboBoxStyle.DropDownList


        mLblCustom1.Text = mTPProject.WorkProducts.mCustomName1
        mLblCustom2.Text = mTPProject.WorkProducts.mCustomName2
        mLblCustom3.Text = mTPProject.WorkProducts.mCustomName3

        mTxtName.Focus()

        Me.ResumeLayout(False)
    End Sub

    Public Sub New(ByRef pTPProject As sTPProject, _
        ByRef pWorkstream As sWorkstream, _
        ByRef pWorkProduct As sWorkProduct)

        ' The base setup must run first so that the lists hold items before SelectedItem is
        ' matched against them below.
        Me.New(pTPProject, pWorkstream)
        Me.SuspendLayout()

        mWorkProduct = pWorkProduct
        mTxtName.Text = mWorkProduct.mName

        Me.Text = "Edit WorkProduct"

        mCmbRating.SelectedItem = mWorkProduct.mRating
        mCmbActivity.SelectedItem = mWorkProduct.mActivity

        ' The match is against the project's skillset objects, so mDefaultSkillset needs to be one
        ' of those entries to show as selected.
        mCmbSkillset.SelectedItem = mWorkProduct.mDefaultSkillset

        mTxtCustom1.Text = mWorkProduct.mCustom1
        mTxtCustom2.Text = mWorkProduct.mCustom2
        mTxtCustom3.Text = mWorkProduct.mCustom3

        Me.ResumeLayout(False)
    End Sub

    Private Sub mBtnOk_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                        Handles mBtnOk.Click


        ' Trim$ makes a name of only spaces count as blank, but the name is saved untrimmed.
        If Trim$(mTxtName.Text) = "" Then
            MsgBox("Please enter a name for this work product.")
            Exit Sub
        End If

        If mWorkProduct Is Nothing Then
            mWorkProduct = mTPProject.WorkProducts.NewWorkProduct( _
                mWorkstream, _
                mTxtName.Text, _
                mCmbRating.SelectedItem, _
                mCmbActivity.SelectedItem, _
                mCmbSkillset.SelectedItem)

            mItemAdded = True
        Else
            Dim SkillSet As sSkillset
            mWorkProduct.mName = mTxtName.Text
            mWorkProduct.mActivity = mCmbActivity.SelectedItem
            mWorkProduct.mRating = mCmbRating.SelectedItem
            ' The type check skips all skillset handling when nothing is selected.
            If TypeOf mCmbSkillset.SelectedItem Is sSkillset Then
                SkillSet = mCmbSkillset.SelectedItem

                'New default Skill Set
                If mWorkProduct.mDefaultSkillset IsNot SkillSet Then

                    If MsgBox("Would you like to apply this default Skill Set to all stages for this work product?  'No' saves the change as the default for new stages, but existing stages are unchanged.", _
                                MsgBoxStyle.YesNo, "Apply to all?") = MsgBoxResult.Yes Then
                        If mWorkProduct.mWPStage IsNot Nothing Then
                            Dim Stage As sWorkProductStage
                            For Each Stage In mWorkProduct.mWPStage
                                ' Each stage's skillset list is replaced by a new one holding just
                                ' the chosen skillset with 1, so its earlier entries are dropped.
                                Stage.mSkillsets = Nothing
                                Stage.mSkillsets = New sWorkProductSkillsets
                                Stage.mSkillsets.Add(New sWorkProductSkillset(mCmbSkillset.SelectedItem, 1))
                            Next Stage
                        End If
                    End If

                    ' The default changes whether the user answered Yes or No; only the stages
                    ' depend on the answer.
                    mWorkProduct.mDefaultSkillset = mCmbSkillset.SelectedItem
                End If
            End If
        End If
        ' The custom fields are saved for both new and edited work products.
        mWorkProduct.mCustom1 = mTxtCustom1.Text
        mWorkProduct.mCustom2 = mTxtCustom2.Text
        mWorkProduct.mCustom3 = mTxtCustom3.Text

        Me.Close()
    End Sub


    Private Sub mBtnCancel_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
            Handles mBtnCancel.Click

        ' Closing without saving leaves mWorkProduct untouched.
        Me.Close()
    End Sub

End Class
