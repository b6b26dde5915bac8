''' <summary>
''' Contract for a panel that displays, closes and resizes to a given width and height, and raises
''' OpenPanel with a PanelType and an object.
''' </summary>
Public Interface ITPPanel
    Enum PanelType
        PLANNER = 1
        PROGRAM = 2
        PROJECT = 3
        SSUMMARY = 4
    End Enum
    Sub Display()
    Sub Close()
    Sub AutoSize(ByVal pWidth As Long, ByVal pHeight As Long)
    Event OpenPanel(ByVal pPanelType As PanelType, ByRef pObject As Object)
End Interface
