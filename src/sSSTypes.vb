''' <summary>
''' Holds the skill set types of a project in an array, kept in memory and loaded from and saved to
''' project XML.
''' </summary>
Public Class sSSTypes

    Friend mTypes() As sSSType
    Friend mNextID As Integer = 0
    Friend mSkillsets As sSkillsets

    ''' <summary>
    ''' Matches on the ID string only and returns Nothing when no type has pID.
    ''' </summary>
    Public Function GetTypeByID(ByVal pID As String) As sSSType
        Dim SSType As sSSType
        For Each SSType In mTypes
            If SSType.mID = pID Then
                Return SSType
            End If
        Next
        SSType = Nothing
        Return Nothing
    End Function

    ''' <summary>
    ''' Compares every pair, skipping a type against itself by reference, and returns False at the
    ''' first pair that shares a name.
    ''' </summary>
    Public Function CheckNames() As Boolean
        Dim a As sSSType, b As sSSType
        If mTypes IsNot Nothing Then
            For Each a In mTypes
                For Each b In mTypes
                    If Not b Is a Then
                        If b.Name = a.Name Then
                            Return False
                        End If
                    End If
                Next
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True when pName is free. On a clash it returns False and hands back the clashing
    ''' type through pSSType.
    ''' </summary>
    Public Function CheckName(ByVal pName As String, Optional ByRef pSSType As sSSType = Nothing) As Boolean
        Dim SSType As sSSType
        If mTypes IsNot Nothing Then
            For Each SSType In mTypes
                If pName = SSType.Name Then
                    pSSType = SSType
                    Return False
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' A new GUID is used as the ID unless pID is given, as CreateDefaultTypes does for the
    ''' built-in types.
    ''' </summary>
    Public Function GetNewType(ByVal pName As String, Optional ByVal pID As String = Nothing) As sSSType
        Dim SSType As sSSType
        If pID Is Nothing Then
            SSType = New sSSType(pName, sTPConst.GetGUID, mSkillsets)
        Else
            SSType = New sSSType(pName, pID, mSkillsets)
        End If
        'add this reference to the array of references
        If mTypes IsNot Nothing Then
            ReDim Preserve mTypes(mTypes.Length)
            mTypes(mTypes.Length - 1) = SSType
        Else
            ReDim Preserve mTypes(0)
            mTypes(0) = SSType
        End If
        ' Keeps mTypes sorted after each add. Load appends without sorting.
        Array.Sort(mTypes)
        Return SSType
    End Function

    ''' <summary>
    ''' NewTypes holds one slot fewer than mTypes, one for each type kept. The Try lets the ReDim
    ''' fail quietly when mTypes is Nothing.
    ''' </summary>
    Public Sub RemoveType(ByVal pID As String)
        Dim NewTypes(), [Type] As sSSType
        Dim i As Integer
        i = 0
        Try
            ReDim NewTypes(mTypes.Length - 2)
        Catch
        End Try
        If mTypes IsNot Nothing Then
            For Each [Type] In mTypes
                If [Type].mID <> pID Then
                    NewTypes(i) = [Type]
                    i += 1
                End If
            Next
            mTypes = NewTypes
        End If
    End Sub

    ''' <summary>
    ''' Matches skillsets to the type by reference with Is, not by ID. Returns True when no skillset
    ''' uses pSSType.
    ''' </summary>
    Public Function CheckUse(ByRef pSkillsets As sSkillsets, ByRef pSSType As sSSType) As Boolean
        Dim Skillset As sSkillset
        If pSkillsets.Skillsets IsNot Nothing AndAlso pSkillsets.Skillsets.Length > 0 Then
            For Each Skillset In pSkillsets.Skillsets
                If Skillset.mType Is pSSType Then
                    Return False
                End If
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' A node with no children gets the two default types. NextID is read from the node either way.
    ''' </summary>
    Public Sub Load(ByRef pNode As Xml.XmlElement)
        Dim SSTypeNode As Xml.XmlElement, XMLnode As Xml.XmlNode, IncrTypeName As Integer
        Dim Name As String, ID As String, InstancedName As String, Instances As Integer

        Instances = 0

        If pNode.HasChildNodes Then
            For Each XMLnode In pNode.ChildNodes
                SSTypeNode = XMLnode
                'There are multiple SSTypes in the node, add each of these SSTypes
                IncrTypeName = 1 'Used to check unique names -- reset for each SSType in the node
                'Link it to an exisiting SSType or Create a new SSType.

                'Store the SSType attributes we need to add
                Name = SSTypeNode.GetAttribute("SSTypeName")
                InstancedName = Name
                ID = SSTypeNode.GetAttribute("SSTypeID")

                'Check if the SSType has already been loaded in.  
                If Not SkillSetTypeLoaded(Name, ID) Then
                    'Verify the users name is a unique name in the project
                    While NameIsUsedBySkillSetType(InstancedName)
                        InstancedName = Name & " " & IncrTypeName
                        IncrTypeName += 1
                    End While
                    'Add this SSType to the project.
                    If mTypes Is Nothing Then
                        ReDim Preserve mTypes(0)
                    Else
                        ReDim Preserve mTypes(mTypes.Length)
                    End If
                    mTypes(mTypes.Length - 1) = New sSSType(InstancedName, ID, mSkillsets)
                End If ' the SSType has already been loaded in
            Next
        Else
            'This is a new version of the skillset types create a set of defualt Skillset types.
            CreateDefaultTypes()
        End If
        ' Read after the types are added, so it replaces any value set earlier.
        mNextID = pNode.GetAttribute("NextID")
    End Sub

    ''' <summary>
    ''' True only when a type already has both this ID and this name, so the loaded entry is
    ''' skipped.
    ''' </summary>
    Public Function SkillSetTypeLoaded(ByVal pName As String, ByVal pID As String) As Boolean
        Dim SSType As sSSType
        Try
            'If the project does not have any SSTypes defined, we know that this SSType is new.
            If mTypes Is Nothing Then
                Return False
            Else
                'The project has at least 1 other SSType defined
                'Check if another SSType has the same skillset ID.
                'If there is another SSType already defined in this project is and is the SSType being Loadedin, return true and allow the other SSType's skillsets to link to this SSType which has been previously loaded.
                For Each SSType In mTypes
                    If SSType.mID = pID Then
                        If SSType.Name = pName Then
                            Return True
                        Else
                            ' The existing type with the same ID but another name gets a fresh
                            ' GUID. The type being loaded can then keep the ID from the file.
                            SSType.mID = sTPConst.GetGUID()
                            Return False
                        End If
                    End If
                Next

            End If
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    Public Sub CreateDefaultTypes()
        GetNewType("Internal", "internal")
        GetNewType("External", "external")
    End Sub

    Public Function NameIsUsedBySkillSetType(ByVal pName As String) As Boolean
        'this function is used to check if the skillset type that is being loaded in has a unique name.
        Dim SSType As sSSType
        Try
            'If the project does not have any SSTypes defined, we know that this SSType is new.
            If mTypes Is Nothing Then
                Return False
            Else
                'The project has at least 1 other SSType defined
                'Check of the proposed SSType's name is unique
                For Each SSType In mTypes
                    If SSType.Name = pName Then
                        Return True
                    End If
                Next
            End If
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Reached only when the Try block threw, after the exception text has been shown.
        MsgBox("Unable to verify skill set type has a unique name.")
        Return False
    End Function

    Public Sub New(ByRef pSkillsets As sSkillsets)
        mSkillsets = pSkillsets
    End Sub

End Class
