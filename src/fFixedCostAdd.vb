''' <summary>
''' Pop-up that adds a fixed cost to mFixedCosts or, when given a cost, renames that one in place.
''' mItemAdded tells the caller whether a new cost was created.
''' </summary>
Public Class fFixedCostAdd
    Inherits ciFormPopUp

    Friend mFixedCosts As sFixedCosts
    Friend mFixedCost As sFixedCost
    Friend mItemAdded As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' With no cost given, Save adds a new one; otherwise it renames the cost given.
    ''' </summary>
    Public Sub New(ByRef pFixedCosts As sFixedCosts, ByRef pFixedCost As sFixedCost)
        MyClass.New()
        mFixedCosts = pFixedCosts
        mFixedCost = pFixedCost

        Me.BackColor = sTPConst.ColorFormBack
        If mFixedCost Is Nothing Then
            Title = "Add Fixed Cost"
        Else
            Title = "Rename Fixed Cost"
            txtName.Text = mFixedCost.Name
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Trim(txtName.Text) = "" Then
            MsgBox("Please enter a name for the Fixed Cost.")
            Exit Sub
        End If

        If mFixedCost Is Nothing Then
            mFixedCost = mFixedCosts.NewFixedCost(Trim(txtName.Text))
            mItemAdded = True
        Else
            mFixedCost.Name = Trim(txtName.Text)
            ' Costs are kept in name order, so a rename may move the cost.
            mFixedCosts.Reorder()
        End If

        Me.Close()
    End Sub
End Class
