Public Class ccWPSkillsetPanel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Event NewTask(ByRef pWPSkill As sWorkProductSkillset)
    Public Event PercentChange()
    Public Event RemoveTask(ByRef pWPSkill As sWorkProductSkillset)
    Friend mWPSkillset As sWorkProductSkillset, mIsNew As Boolean = True
    Friend mTPProject As sTPProject
    Public Sub New(ByRef pTPProject As sTPProject, ByRef pWPSkill As sWorkProductSkillset, ByVal bIsNew As Boolean)
        Me.New()

        'Add any initialization after the InitializeComponent() call
        mWPSkillset = pWPSkill
        mTPProject = pTPProject
        mCmbSkillset.Items.AddRange(mTPProject.Skillsets.Skillsets)
        mCmbSkillset.ValueMember = "ID"
        mCmbSkillset.DisplayMember = "Name"
        mCmbSkillset.DropDownStyle = ComboBoxStyle.DropDownList

        mTxtPercent.Text = FormatNumber(pWPSkill.mPercent * 100, 2) & "%"

        mIsNew = bIsNew

        If mIsNew Then
            BackColor = Color.WhiteSmoke
            Button1.Visible = False
        Else
            BackColor = Color.Wheat
        End If

        If Not IsNothing(mWPSkillset) And Not IsNothing(mWPSkillset.mSkillset) Then
            mCmbSkillset.SelectedItem = mWPSkillset.mSkillset
        End If

    End Sub

    Private Sub mTxtPercent_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtPercent.Validating
        Dim pPercent As Decimal
        Try
            pPercent = Replace(mTxtPercent.Text, "%", "") / 100
        Catch ex As Exception
            e.Cancel = True
            Exit Sub
        End Try
        If mWPSkillset IsNot Nothing Then mWPSkillset.mPercent = pPercent
        mTxtPercent.Text = Format(pPercent, "0.0%")
        RaiseEvent PercentChange()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        RaiseEvent RemoveTask(mWPSkillset)
        Me.Visible = False
    End Sub

    Private Sub mCmbSkillset_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCmbSkillset.SelectedIndexChanged
        If mIsNew Then
            mWPSkillset = New sWorkProductSkillset(mCmbSkillset.SelectedItem, mWPSkillset.mPercent)
            If mTxtPercent.Text = "100.00%" Then
                mWPSkillset.mPercent = 1
            End If
            BackColor = Color.Wheat
            Button1.Visible = True
            mIsNew = False
            RaiseEvent NewTask(mWPSkillset)
        Else
            mWPSkillset.mSkillset = mCmbSkillset.SelectedItem
        End If
    End Sub
End Class
