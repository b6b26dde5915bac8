''' <summary>
''' Text box that carries the partner stage whose percentage it shows; it stays Nothing until a
''' caller sets it.
''' </summary>
Public Class ciTextBox
    Inherits System.Windows.Forms.TextBox

    Friend mProjectPartnerStage As sProjectPartnerStage

    Public Sub New()
        MyBase.New()

    End Sub

End Class
