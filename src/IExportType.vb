''' <summary>
''' An item that gets a row of its own in a task export.
''' </summary>
Public Interface IExportType
    Function GetHash() As String
End Interface
