#Region "Imports"
Imports System.ComponentModel
#End Region

''' <summary>
''' Dialog that edits a project's name, reference and three custom work-product labels; the edits
''' are written back to mTPProject when it closes.
''' </summary>
Public Class cpTPProjectDetails

#Region "Instance Variables"

    Friend mTPProject As sTPProject
    Private m_Dirty As Boolean

#End Region

    Public Property Dirty() As Boolean
        Get
            Return m_Dirty
        End Get
        Set(ByVal Value As Boolean)
            m_Dirty = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Init form layouts
        MyInit()
    End Sub

    ''' <summary>
    ''' Hides Form.Close inside this class, so Me.Close in the OK handler comes here first.
    ''' </summary>
    Private Sub Close()
        If Dirty Then
        End If
        MyBase.Close()

    End Sub

    Protected Sub mButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mButtonOK.Click
        Me.Close()
    End Sub

    Protected Sub MyInit()
        'Labels
        mButtonOK.Font = sTPConst.FontLinkLabel

    End Sub

#Region "Methods"

    Public Sub New(ByRef pTPProject As sTPProject)
        'Set the form's properties 
        mTPProject = pTPProject

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.SuspendLayout()

        'Set the form's properties
        mTextName.Text = pTPProject.Name
        mLabelName.Font = sTPConst.FontLinkLabel
        mTextRef.Text = pTPProject.Reference

        mTxtCustom1.Text = pTPProject.WorkProducts.mCustomName1
        mTxtCustom2.Text = pTPProject.WorkProducts.mCustomName2
        mTxtCustom3.Text = pTPProject.WorkProducts.mCustomName3

        Me.ResumeLayout()
    End Sub


    ''' <summary>
    ''' Runs on every close. The OK button is both AcceptButton and CancelButton, so Enter, Esc and
    ''' OK all save; there is no discard path.
    ''' </summary>
    Private Sub OnClose(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing

        Try
            mTPProject.Name = mTextName.Text
            mTPProject.Reference = mTextRef.Text

            mTPProject.WorkProducts.mCustomName1 = mTxtCustom1.Text
            mTPProject.WorkProducts.mCustomName2 = mTxtCustom2.Text
            mTPProject.WorkProducts.mCustomName3 = mTxtCustom3.Text

        Catch ex As Exception
            ' If writing back throws, the close is cancelled so the entered text stays on screen.
            e.Cancel = True
        End Try

    End Sub

#End Region

End Class
