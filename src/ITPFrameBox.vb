''' <summary>
''' Contract for a box that can add, delete, refresh and dispose, and that raises CostChange.
''' </summary>
Public Interface ITPFrameBox
    Sub Add()
    Sub Delete()
    Sub RefreshBox()
    Event CostChange()
    Sub Dispose()
End Interface
