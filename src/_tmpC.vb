' TEMPORARY compile shells, owned by helper C: remove each as its real class is written.
Public Class fStageEdit
    Inherits Form
End Class
Public Class ciStageLabel
    Inherits ciLabel
    Public Event StageChanged()
End Class
Public Class ciStageLabelTxt
    Inherits ciLabelTxt
End Class
