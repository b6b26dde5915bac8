''' <summary>
''' Builds a form whose look comes from shared sTPConst values once the designer has created its
''' controls. The header label's text is exposed as Title and starts empty. Closing goes through a
''' private Close that ends in the base form's close.
''' </summary>
Public Class ciForm

    Public Event OpenForm(ByVal pName As Integer, ByVal bRedraw As Boolean)
    Private m_Dirty As Boolean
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
        InitializeComponent()
        ' MyInit must follow InitializeComponent, because it restyles lblTitle and that label only
        ' exists after the designer code runs.
        MyInit()
        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Init "
    Private Sub MyInit()
        Me.SuspendLayout()
        Me.Text = sTPConst.Version

        lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lblTitle.Text = ""
        lblTitle.Font = sTPConst.FontTitle
        lblTitle.BackColor = sTPConst.ColorTitleBack
        Me.BackColor = sTPConst.ColorFormBack


        Me.ResumeLayout(False)
    End Sub
#End Region

#Region " Properties "
    Public Property Title() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal Value As String)
            lblTitle.Text = Value
        End Set
    End Property

#End Region

#Region " Event Handlers "
    ''' <summary>
    ''' With no Handles clause this runs only when attached with AddHandler. It repaints, closes,
    ''' then disposes the form, in that order.
    ''' </summary>
    Private Sub lnkBack_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Me.Invalidate()
        Me.Close()
        Me.Dispose()
    End Sub
#End Region

#Region " Functions "
    ''' <summary>
    ''' Declared without Overrides, so it only covers calls made inside this class.
    ''' </summary>
    Private Sub Close()
        If Dirty Then
        End If
        MyBase.Close()
    End Sub

#End Region

End Class
