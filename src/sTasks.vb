' Keeps a sorted array of sTask objects and moves it to and from a Tasks XML element. Task IDs
' come from one counter shared by all sTasks instances. Add assigns the counter's value to tasks
' whose ID is -1, and Load raises the counter past every ID read, so tasks added after a load get
' new IDs.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.Xml

Public Class sTasks
    Implements IExportType

#Region "Constructors"
    Friend mTasks() As sTask
    ''' <summary>
    ''' Shared, so IDs are unique across every task list in the application domain, not just within
    ''' one list.
    ''' </summary>
    Friend Shared mNextTaskID As Double = 0
    ''' <summary>
    ''' Stays -1 until set from outside, so GetHash returns "-1" for an unset list.
    ''' </summary>
    Public mExportID As Double = -1

    Function GetHash() As String Implements IExportType.GetHash
        Return CStr(mExportID)
    End Function
#End Region

#Region "Property Functions"

#End Region

#Region "Public Functions"
#Region "Tasks"

    Public Sub Add(ByRef pTask As sTask)
        If (pTask.mID = -1) Then
            pTask.mID = mNextTaskID
            mNextTaskID += 1
        End If

        If (mTasks Is Nothing) Then
            ReDim mTasks(0)
            mTasks(0) = pTask
        Else
            ReDim Preserve mTasks(mTasks.Length)
            mTasks(mTasks.Length - 1) = pTask
        End If
        ' Sorts after every add using sTask's own comparison, so array order is not insertion
        ' order.
        System.Array.Sort(mTasks)
    End Sub

    ''' <summary>
    ''' A single task leaves Nothing rather than an empty array, which matches the Nothing test in
    ''' Add and Save. Otherwise the copy is one slot shorter, so pTask must be in the list exactly
    ''' once.
    ''' </summary>
    Public Sub Remove(ByRef pTask As sTask)
        If (mTasks.Length = 1) Then
            mTasks = Nothing
            Exit Sub
        End If

        Dim pTasks(mTasks.Length - 2) As sTask
        Dim vTask As sTask
        Dim vIndex As Integer = 0

        For Each vTask In mTasks
            If Not (vTask Is pTask) Then
                pTasks(vIndex) = vTask
                vIndex = vIndex + 1
            End If
        Next
        mTasks = pTasks
    End Sub

#End Region

#Region "Save and Load"
    Public Shared Function Load(ByRef pXMLTasks As XmlNode) As sTasks
        Dim pNewTasks As sTasks = New sTasks()
        Dim pXMLTask As XmlNode
        Dim pElement As XmlElement
        Dim pTask As sTask
        Dim vE As Exception
        Dim ex As System.Exception


        ' A node not named Tasks yields an empty list.
        If (pXMLTasks.Name = "Tasks") Then
            If (pXMLTasks.HasChildNodes) Then
                For Each pXMLTask In pXMLTasks.ChildNodes
                    pElement = CType(pXMLTask, XmlElement)
                    Try
                        pTask = New sTask
                        ' A missing or non-numeric Percent throws here; the outer catch shows a
                        ' message and skips only this task.
                        pTask = New sTask(pElement.GetAttribute("Name"), CDbl(pElement.GetAttribute("Percent")))
                        Try

                            ' Raises the counter past each loaded ID: loading IDs 0, 5, 2 with the
                            ' counter at 0 leaves it at 6. Without a numeric TaskID, the task
                            ' keeps its constructor's ID, and Add assigns a fresh one if that is
                            ' -1.
                            pTask.mID = CDbl(pElement.GetAttribute("TaskID"))
                            If (mNextTaskID <= pTask.mID) Then mNextTaskID = pTask.mID + 1
                        Catch vE
                            ' Do nothing.  This may fail to load TaskID when loading an old file.
                        End Try
                        pNewTasks.Add(pTask)

                    Catch ex
                        MsgBox(ex.Message)
                    End Try
                Next
            End If
        End If
        Return pNewTasks
    End Function
    Public Sub Save(ByRef oXML As XmlDocument, ByRef oElement As XmlElement)
        Dim eTasks As XmlElement = oXML.CreateElement("Tasks")
        Dim eTask As XmlElement
        Dim pTask As sTask

        With eTasks
            If Not (mTasks Is Nothing) Then
                For Each pTask In mTasks
                    eTask = oXML.CreateElement("Task")
                    eTask.SetAttribute("Name", pTask.mName)
                    eTask.SetAttribute("Percent", CStr(pTask.mPercent))
                    eTask.SetAttribute("TaskID", CStr(pTask.mID))
                    eTasks.AppendChild(eTask)
                Next
            End If
            ' The Tasks element is appended even when the list is empty, so an empty list still
            ' writes an empty Tasks element.
            eTasks = CType(oElement.AppendChild(eTasks), XmlElement)
        End With
    End Sub

#End Region
#End Region

#Region "Private Functions"
#End Region

End Class
