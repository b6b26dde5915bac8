' TEMPORARY compile shells, owned by helper B: remove each as its real class is written.
Public Class fWorkstreamEdit
    Inherits Form
End Class
Partial Class ccWorkstream2Box
    Public Sub RefreshBox() Implements ITPFrameBox.RefreshBox
    End Sub
End Class
