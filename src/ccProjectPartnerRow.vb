''' <summary>
''' A horizontal row control that shows one project partner: a link with the partner's name, a
''' skillset drop-down and a currency rate box, followed by one percentage box and one task button
''' for every stage of the partner's project. The constructor that takes a partner stores it and
''' then calls MyInit, which builds the stage boxes. The parameterless constructor leaves
''' mProjectPartner as Nothing, which is why Refresh and the rate validation check for it. Each edit
''' is validated, written into the partner or its stage record, reformatted, and then announced
''' through one of the events so the owning form can recalculate.
''' </summary>
Public Class ccProjectPartnerRow

    ' This is the ProjectPartner that this control is supposed to display.
    Friend mProjectPartner As sProjectPartner

    ' These events should notify anyone listening if there is a change.
    Public Event ChangeRate()
    ''' <summary>
    ''' RowDelete is raised by DeleteMe only after the partner has been removed from its collection.
    ''' </summary>
    Public Event RowDelete()
    Public Event ChangeSkill()
    Public Event RowChange()
    Public Event NameChange()

    ' Whether the row is checked.
    ReadOnly Property Checked() As Boolean
        Get
            Return mCheckbox.Checked
        End Get
    End Property

    ' The default constructor.
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ' Association with a ProjectPartner
    Public Sub New(ByRef pProjectPartner As sProjectPartner)
        MyClass.New()

        ' Associate the control with a ProjectPartner.
        mProjectPartner = pProjectPartner

        ' MyInit reads mProjectPartner, so it must run after the assignment above.
        MyInit()
    End Sub

    ' Display the current ProjectPartner in the control.
    Private Sub MyInit()
        ' Layout is suspended while the stage controls are added, and resumed at the end without
        ' forcing a layout pass.
        Me.SuspendLayout()
        mPanel.SuspendLayout()
        ' This is the offset of each task button from the left edge of its stage box; the box is
        ' 112 wide, so the button overlaps the box's last pixel column.
        Const cDist As Integer = 111

        ' Set upper level parts of the control.
        mProjectPartnerLabel.Text = mProjectPartner.Name
        mCmbSkillset.Items.AddRange(mProjectPartner.mProjectPartners.mTPProject.Skillsets.Skillsets)
        mCmbSkillset.ValueMember = "ID"
        mCmbSkillset.DisplayMember = "Name"
        ' Assigning the selection can raise SelectedValueChanged, which runs SkillsetEdit and
        ' writes the same skillset back; if the partner's skillset is not in the list, nothing is
        ' selected.
        mCmbSkillset.SelectedItem = mProjectPartner.mSkillset
        mCmbSkillset.DropDownStyle = ComboBoxStyle.DropDownList
        mTxtRate.Text = Format(mProjectPartner.mRate, "C")

        ' Here we add a textbox for each stages.
        Dim lStage As sStage
        ' Stage columns start at x = 519, to the right of the fixed name, skillset and rate parts.
        Dim lPoint As Point = New System.Drawing.Point(519, 0)
        Dim HourBox As ciTextBox
        Dim taskOpener As Button
        Dim lProjectPartnerStage As sProjectPartnerStage

        For Each lStage In mProjectPartner.mProjectPartners.mTPProject.Stages.Stages
            HourBox = New ciTextBox
            With HourBox
                AddHandler .Validating, AddressOf PercentValidating
                .Width = 112
                ' Each box keeps the partner's stage record so PercentValidating can write the new
                ' percentage into it.
                lProjectPartnerStage = mProjectPartner.GetProjectPartnerStageByID(lStage.ID)
                .Text = Format(lProjectPartnerStage.Percent, "0.0%")
                .mProjectPartnerStage = lProjectPartnerStage

                taskOpener = New Button
                With taskOpener
                    .Location = New Point(lPoint.X + cDist, 0)
                    .Size = New Size(16, 21)
                    .FlatStyle = FlatStyle.Flat
                    .Image = Image.FromFile(IO.Path.Combine(Application.StartupPath, "images", "task.gif"))
                    ' The stage ID is kept in the button name so HandleTaskOpen can recover it
                    ' with CInt.
                    .Name = CStr(lStage.ID)
                    AddHandler taskOpener.Click, AddressOf HandleTaskOpen
                End With

                ' Display the textbox.
                .Font = New Font(mTxtRate.Font, FontStyle.Regular)
                .Location = lPoint
                .BorderStyle = BorderStyle.FixedSingle
                mPanel.Controls.Add(HourBox)
                mPanel.Controls.Add(taskOpener)

                ' Each column advances 112 + 16 - 1 = 127 pixels: with two stages the boxes sit at
                ' 519 and 646, the buttons at 630 and 757, and the loop ends at 773.
                lPoint.X += HourBox.Width + taskOpener.Width - 1
            End With ' HourBox
        Next
        ' Continuing the example, the panel becomes 774 wide, and the row takes the panel's size.
        mPanel.Width = lPoint.X + 1
        Me.Width = mPanel.Width
        Me.Height = mPanel.Height
        Me.AutoScroll = False
        mPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    ' The row has changed.
    Private Sub RecalcRow(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent RowChange()
    End Sub

    '' The Skillset was changed in a combobox.
    Private Sub SkillsetEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCmbSkillset.SelectedValueChanged
        If Not mCmbSkillset.SelectedItem Is Nothing Then
            ' When nothing is selected, the partner keeps its old skillset.
            mProjectPartner.mSkillset = CType(mCmbSkillset.SelectedItem, sSkillset)
        End If
        Refresh()
        RaiseEvent ChangeSkill()
    End Sub

    ' An ProjectPartner %age was changed in a textbox.
    Private Sub PercentEdit(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf (sender) Is ciTextBox Then
            Dim HourBox As ciTextBox = CType(sender, ciTextBox)
            Dim hours As Double
            Try
                ' Text that is not a number shows a message and leaves the stage percentage
                ' unchanged.
                hours = CDbl(HourBox.Text)
            Catch exp As Exception
                MsgBox("Please enter a number for Project Partner %.")
                Exit Sub
            End Try

            HourBox.mProjectPartnerStage.Percent = hours
            RaiseEvent RowChange()
        End If
    End Sub

    ' Delete myself!
    Private Sub DeleteMe(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The partner is removed from its owning collection by ID; the control does not remove
        ' itself and stays on screen marked "(Deleted)".
        mProjectPartner.mProjectPartners.Delete(mProjectPartner.ID)
        mProjectPartnerLabel.Text = "(Deleted)"
        RaiseEvent RowDelete()
    End Sub

    ' ProjectPartner was clicked!  Show the ProjectPartner edit screen.
    Private Sub ProjectPartnerEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim lPartnerEdit As New fProjectPartner(mProjectPartner.mProjectPartners, mProjectPartner)
        ' After the modal dialog closes, Refresh copies the partner's current name, rate and
        ' skillset into the row.
        lPartnerEdit.ShowDialog(Me)
        lPartnerEdit.Dispose()
        Me.Refresh()

    End Sub

    Private Sub mProjectPartnerLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles mProjectPartnerLabel.LinkClicked
        Dim lPartnerEdit As New fProjectPartner(mProjectPartner.mProjectPartners, mProjectPartner)
        lPartnerEdit.ShowDialog(Me)
        lPartnerEdit.Dispose()
        Me.Refresh()
        ' Unlike ProjectPartnerEdit, this link handler also raises RowChange so listeners
        ' recalculate after the edit.
        RaiseEvent RowChange()
    End Sub

    ''' <summary>
    ''' Shadows hides the base Refresh, so this version runs only when called through a
    ''' ccProjectPartnerRow reference; a call through a Control reference only repaints.
    ''' </summary>
    Public Shadows Sub Refresh()
        MyBase.Refresh()
        If Not mProjectPartner Is Nothing Then
            mProjectPartnerLabel.Text = mProjectPartner.Name
            mTxtRate.Text = Format(mProjectPartner.mRate, "C")
            mCmbSkillset.SelectedItem = mProjectPartner.mSkillset
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handles Validating: empty text counts as 0, text that does not
    ''' convert to Decimal cancels validation, and a valid value is stored, redisplayed as currency
    ''' and announced with ChangeRate.
    ''' </summary>
    Private Sub mTxtRate_TextChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mTxtRate.Validating
        Dim lValue As Decimal

        If mTxtRate.Text = "" Then
            lValue = 0
        Else
            Try
                lValue = CType(mTxtRate.Text, Decimal)
            Catch exp As Exception
                ' Keep the focus until the value is valid.
                e.Cancel = True
                Exit Sub
            End Try
        End If

        ' The rate is stored only when a partner is attached, but the text is still reformatted
        ' and the event still raised.
        If Not mProjectPartner Is Nothing Then
            mProjectPartner.mRate = lValue
        End If
        mTxtRate.Text = Format(lValue, "C")
        RaiseEvent ChangeRate()
    End Sub

    ''''''''''''''''''''''''''''''''
    ' validate a percentage textbox
    ''''''''''''''''''''''''''''''''
    Private Sub PercentValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If TypeOf sender Is ciTextBox Then
            Dim lTextbox As ciTextBox = CType(sender, ciTextBox)
            ' An empty box is treated as 0%.
            If lTextbox.Text = "" Then
                lTextbox.Text = "0"
            End If

            Dim lValue As Decimal
            Try
                ' Any "%" is stripped and the number divided by 100, so "12.5" or "12.5%" becomes
                ' 0.125.
                lValue = CType(Replace(lTextbox.Text, "%", ""), Double) / 100
            Catch exp As Exception
                ' Keep the focus until the value is valid.
                e.Cancel = True
                Exit Sub
            End Try
            If Not lTextbox.mProjectPartnerStage Is Nothing Then
                lTextbox.mProjectPartnerStage.Percent = lValue
            End If
            ' 0.125 is shown as "12.5%", which the step above turns back into the same value on
            ' the next validation.
            lTextbox.Text = Format(lValue, "0.0%")
            RaiseEvent RowChange()
        End If
    End Sub

    Public Sub HandleTaskOpen(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is Button Then
            Dim lButton = CType(sender, Button)
            ' The stage record is found from the ID stored in the button's Name; the task dialog
            ' is shown modally and disposed when it closes.
            Dim lTaskEdit As New fTask(mProjectPartner.mProjectPartners.mTPProject, mProjectPartner.GetProjectPartnerStageByID(CInt(lButton.Name)))
            lTaskEdit.ShowDialog()
            lTaskEdit.Dispose()
        End If
    End Sub

End Class
