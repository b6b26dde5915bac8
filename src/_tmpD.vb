' TEMPORARY compile shells, owned by helper D: remove each as its real class is written.
Public Class ccFTEBox
    Inherits UserControl
End Class
