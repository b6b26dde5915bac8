Option Strict On
Option Explicit On 
Option Compare Binary

''' <summary>
''' Footer section; declares the update and cost events but never raises them.
''' </summary>
Public Class ccTPFrameFooter
    Inherits System.Windows.Forms.UserControl

    Public Event UpdateFooter()
    Public Event UpdateRows()
    Public Event UpdateHeader()
    Public Event CostChange()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub
End Class
