''' <summary>
''' Lists the skill set types of a program and adds, renames and deletes them.
''' </summary>
Public Class fSSTypes
    ''' <summary>
    ''' The form reads and changes the type list only through mSkillsets.mSSTypes, and hands the
    ''' whole skill set collection to CheckUse so a delete can see whether any skill set still uses
    ''' a type.
    ''' </summary>
    Friend mSkillsets As sSkillsets

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByRef pSkillsets As sSkillsets)
        Me.New()

        mSkillsets = pSkillsets
        ' The list is filled once the skill sets are known.
        SetList()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from mTypes after every add, rename or delete. When mTypes is Nothing the
    ''' list stays empty, and DisplayMember makes each item show its Name.
    ''' </summary>
    Public Sub SetList()
        mListTypes.BeginUpdate()
        mListTypes.Items.Clear()
        If mSkillsets.mSSTypes.mTypes IsNot Nothing Then
            mListTypes.Items.AddRange(mSkillsets.mSSTypes.mTypes)
        End If
        mListTypes.DisplayMember = "Name"
        mListTypes.EndUpdate()
    End Sub

    Private Sub mListTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mListTypes.SelectedIndexChanged
        ' Copying the selected name into the text box lets a rename start from the current name.
        If mListTypes.SelectedItem IsNot Nothing Then mTxtName.Text = CType(mListTypes.SelectedItem, sSSType).Name
    End Sub

    Private Sub mBtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnAdd.Click
        ' A blank name is ignored without a message; CheckName returns False when the name is
        ' already taken.
        If Trim(mTxtName.Text) = "" Then Exit Sub
        If Not mSkillsets.mSSTypes.CheckName(Trim(mTxtName.Text)) Then
            MsgBox("A skill set type with this name already exists.")
            Exit Sub
        End If
        mSkillsets.mSSTypes.GetNewType(Trim(mTxtName.Text))
        SetList()
    End Sub

    Private Sub mBtnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnRename.Click
        ' A rename needs both a selected type and a non-blank name.
        If mListTypes.SelectedItem Is Nothing Or Trim(mTxtName.Text) = "" Then Exit Sub
        If Not mSkillsets.mSSTypes.CheckName(Trim(mTxtName.Text)) Then
            MsgBox("A skill set type with this name already exists.")
            Exit Sub
        End If
        ' The type object is renamed in place, so SetList only redraws what the list already
        ' holds.
        CType(mListTypes.SelectedItem, sSSType).Name = Trim(mTxtName.Text)
        SetList()
    End Sub

    Private Sub mBtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnDelete.Click
        Dim lType As sSSType = CType(mListTypes.SelectedItem, sSSType)
        If lType Is Nothing Then Exit Sub
        ' CheckUse returns False while any skill set uses the type, and then the delete is
        ' refused.
        If Not mSkillsets.mSSTypes.CheckUse(mSkillsets, lType) Then
            MsgBox("This type is used by one or more skill sets and can not be deleted.")
            Exit Sub
        End If
        mSkillsets.mSSTypes.RemoveType(lType.mID)
        SetList()
    End Sub

    Private Sub mBtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mBtnClose.Click
        Me.Close()
    End Sub
End Class
