''' <summary>
''' A named task with a percentage value, held in Friend fields. Tasks sort by name through a
''' culture-aware string comparison in CompareTo. GetHash uses the numeric ID, which stays -1 until
''' set, as the export key.
''' </summary>
Public Class sTask
    Implements IComparable, IExportType

    Public mExportID As Double = -1
    Friend mName As String = ""
    Friend mPercent As Double = 0
    Friend mID As Double = -1

    Sub New()
    End Sub

    Sub New(ByVal pName As String, ByVal pPercent As Double)
        Me.New()
        mName = pName
        mPercent = pPercent
    End Sub

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is sTask Then
            Dim CompTask As sTask = CType(obj, sTask)
            Return mName.CompareTo(CompTask.mName)
        End If
        Throw New ArgumentException("object is not a task")
    End Function

    Function GetHash() As String Implements IExportType.GetHash
        Return CStr(mID)
    End Function

End Class
