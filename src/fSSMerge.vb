''' <summary>
''' Lets the user merge two skill sets. Both list boxes show the same skill set objects from the
''' shared sSkillsets. The first list picks the master and the second picks the set merged into it.
''' The merge button passes both to sSkillsets.Merge and then reloads the lists, and the second
''' button closes the form.
''' </summary>
Public Class fSSMerge
    Friend mSkillsets As sSkillsets

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Keeps the caller's sSkillsets, so merges act on that shared object; if it has no Skillsets
    ''' array, the form closes before the lists are filled.
    ''' </summary>
    Public Sub New(ByRef pSkillsets As sSkillsets)
        Me.New()

        mSkillsets = pSkillsets

        If mSkillsets.Skillsets Is Nothing Then
            MsgBox("There are no skill sets which you can merge.")
            Me.Close()
            Exit Sub
        End If

        SetListBoxes()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If mList1.Items.Count = 0 Then
            Exit Sub
        End If

        ' Both lists hold the same instances, so Is catches picking the same entry in each; right
        ' after a reload both lists select index 0 and hit this check.
        If mList1.SelectedItem Is mList2.SelectedItem Then
            MsgBox("Both skill sets are the same already.")
            Exit Sub
        End If

        Dim master As sSkillset = CType(mList1.SelectedItem, sSkillset)
        Dim sstomerge As sSkillset = CType(mList2.SelectedItem, sSkillset)

        mSkillsets.Merge(master, sstomerge)

        ' Name is read after Merge, so the message shows the master's name as it stands after
        ' merging.
        MsgBox(master.Name & " has been merged with " & sstomerge.Name & ".  The new name is '" & master.Name & "'.")

        SetListBoxes()

    End Sub

    Public Sub SetListBoxes()
        ' An empty array leaves both lists holding whatever they showed before.
        If mSkillsets.Skillsets.Length = 0 Then
            MsgBox("There are no skill sets which you can merge.")
            Exit Sub
        End If

        Try
            mList1.BeginUpdate()
            mList1.Items.Clear()
            mList1.Items.AddRange(mSkillsets.Skillsets)
            mList1.DisplayMember = "Name"
            mList1.SelectedIndex = 0
            mList1.EndUpdate()

            mList2.BeginUpdate()
            mList2.Items.Clear()

            mList2.Items.AddRange(mSkillsets.Skillsets)
            mList2.DisplayMember = "Name"
            mList2.SelectedIndex = 0
            mList2.EndUpdate()
        Catch ex As Exception
            MsgBox("Cydetec Planner encountered an error: " & vbCrLf & ex.ToString)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
