' TEMPORARY compile shells: remove each as its real class is written.
Public Class fAboutTP
    Inherits Form
End Class
Public Class fSSTypes
    Inherits Form
End Class
