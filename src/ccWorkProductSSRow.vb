Option Strict On
Option Explicit On 
Option Compare Binary

Public Class ccWorkProductSSRow
    Inherits System.Windows.Forms.UserControl

    Friend mSkillset As sSkillset
    Friend mLocation As Point

    Public Event CostChange()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Repaints, then copies the skill-set name into the label, so mSkillset must be set first.
    ''' </summary>
    Overloads Sub Refresh()
        MyBase.Refresh()

        Me.mLnkName.Text = mSkillset.Name
    End Sub

    Sub PositionControls()

    End Sub
End Class
