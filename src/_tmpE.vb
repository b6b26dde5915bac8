' TEMPORARY compile shells, owned by helper E: remove each as its real class is written.
Public Class ccFixedCostTotalRow
    Inherits UserControl
End Class
Public Class ccFixedCostRow
    Inherits UserControl
End Class
Public Class fFixedCostAdd
    Inherits Form
End Class
Public Class ccSkillsetRow
    Inherits UserControl
End Class
Public Class ciTextBox
    Inherits TextBox
End Class
