Option Strict On
Option Explicit On 
Option Compare Binary

''' <summary>
''' Rows section; its UpdateFooter event makes the frame box update its footer.
''' </summary>
Public Class ccTPFrameRows
    Inherits System.Windows.Forms.UserControl

    Public Event UpdateFooter()
    Public Event UpdateHeader()
    Public Event CostChange()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub
End Class
