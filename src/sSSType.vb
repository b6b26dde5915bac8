''' <summary>
''' Holds one skill set type's name and ID, plus the shared sSkillsets collection, so the type can
''' tell whether any skill set points to it. Types sort by name. The ID is what skill sets store to
''' refer to their type.
''' </summary>
Public Class sSSType
Implements IComparable

    Private mName As String
    ''' <summary>
    ''' sSkillsets.Save writes this as SSTypeID on the type element and on every skill set of this
    ''' type, so it is the link between them in saved XML.
    ''' </summary>
    Friend mID As String 'GUID

    Friend mSkillsets As sSkillsets

    Public Sub New(ByVal pName As String, ByVal pID As String, ByRef pSkillsets As sSkillsets)

        Me.mName = pName
        Me.mID = pID
        Me.mSkillsets = pSkillsets
    End Sub

    Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal Value As String)
            ' Compares the trimmed new value to the stored name, so "Ops " over "Ops" keeps the ID
            ' while any other rename draws a new one.
            If Trim(Value) <> mName Then
                mID = sTPConst.GetGUID()

            End If
            mName = Value
        End Set
    End Property

    Public Function HasSkillsets() As Boolean
        'Returns true if any skill set uses this type
        If Not Me.mSkillsets.Skillsets Is Nothing Then


            Dim iSkillset As sSkillset
            For Each iSkillset In Me.mSkillsets.Skillsets
                ' Matches by object reference, not by name or ID.
                If iSkillset.mType Is Me Then
                    Return True
                End If
            Next

        End If

    End Function
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is sSSType Then
            Dim Other As sSSType = CType(obj, sSSType)
            Return Me.mName.CompareTo(Other.mName)
        Else
            Throw New ArgumentException("object is not a Skill Set Type")
        End If
    End Function
End Class
