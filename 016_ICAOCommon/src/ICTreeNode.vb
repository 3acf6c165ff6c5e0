Imports System.Runtime.InteropServices

'/**
' * The ICTreeNode is an object used to create a tree data structure. This data structure
' * allows you to create parent-child relationships between data. Each ICTreeNode has a Parent
' * property that accesses its parent ICTreeNode (or Nothing if it is at the root level).
' * You can reverse-traverse the ICTreeNode tree by accessing the Parent property of each 
' * generation until you find no parent. You can also traverse the tree downwards using
' * the Nodes collection. The ICTreeNode instances in the Nodes collection has all of the 
' * properties and methods available to its own Parent ICTreeNode. This allows you to travel
' * from any point in the three up and down to any other point in the ICTreeNode hierarchy. 
'*/
<Guid("828BDF42-6F8F-390A-8CD2-B2A934159BD5")>
<ProgId("ICAOCommon.ICTreeNode")>
Public Class ICTreeNode
    ''' <summary>
    ''' The child and data arrays are 1-based and slot 0 is never filled. m_pData and m_lDataIDs
    ''' grow together, so one index gives both the ID and its value.
    ''' </summary>
    Private m_pParentNode As ICTreeNode
    Private m_lIndex As Integer
    Private m_lChildren As Integer = 0
    Private m_pChildren() As ICTreeNode
    Private m_lDataCount As Integer
    Private m_pData() As Object
    Private m_lDataIDs() As Integer

    Public Sub New()
        m_pParentNode = Nothing
    End Sub
 '/**
' * (ICTreeNode) Accesses the parent node of the ICTreeNode. If no parent ICTreeNode
' * object exists, Parent returns Nothing.
' */
    Public Property Parent As ICTreeNode
        Set(value As ICTreeNode)
            m_pParentNode = value
        End Set
        Get
            return m_pParentNode
        End Get
    End Property
'/**
' * (Long) Specifies the index number of the ICTreeNode in the parent ICTreeNode's 
' * Nodes collection (if the node has a parent). This value is used to access the 
' * ICTreeNode object using a Node call on the parent ICTreeNode instance.
' * @see #Parent
' * @see #Node
' */
    Public Property Index As Integer
        Set(value As Integer)
            m_lIndex = value
        End Set
        Get
            return m_lIndex
        End Get
    End Property

    ''' <summary>
    ''' Without IncludeSubNodes this counts direct children only. With it, it counts all descendants
    ''' and never the node itself. For example, 2 children with 3 children each gives 2 + 6 = 8.
    ''' </summary>
    Public ReadOnly Property Nodes(Optional IncludeSubNodes as boolean = False) As Integer
        get
            dim lngChildren as Integer
            lngChildren = m_lChildren
            If IncludeSubNodes = True Then
                dim lngIndex as integer
                dim lngNodes as Integer
                lngNodes = m_lChildren
                For lngIndex = 1 To lngNodes
                    lngChildren = lngChildren + m_pChildren(lngIndex).Nodes(True)
                Next
            End If
            Return lngChildren
        End get
    End Property

    ''' <summary>
    ''' Each search restarts after the last hit's Index. This depends on Index matching the child's
    ''' slot, which AddNode sets. Changing Index through its setter changes where the next search
    ''' starts. Matches are counted among children and descendants, never on this node.
    ''' </summary>
    Public ReadOnly Property NodesWithData(DataID as Integer, DataValue as Object, _
                                            Optional IncludeSubNodes as boolean = False) as Integer
        Get
            dim pCurrNode as ICTreeNode
            dim lngStart as integer 
            lngStart = 1
            dim bFoundDataNode as Boolean
            bFoundDataNode = True
            dim lngNumberOfNodes as Integer
            lngNumberOfNodes = 0
            do while bFoundDataNode = True
                pCurrNode = Me.GetNodeWithData(DataID, DataValue, lngStart)
                If Not pCurrNode Is Nothing Then
                    lngNumberOfNodes = lngNumberOfNodes + 1
                    lngStart = pCurrNode.Index + 1
                Else
                    bFoundDataNode = False
                End If
            Loop
            If IncludeSubNodes = True Then
                dim lngIndex as integer
                dim lngNodes as Integer
                lngNodes = m_lChildren
                For lngIndex = 1 To lngNodes
                    lngNumberOfNodes = lngNumberOfNodes + m_pChildren(lngIndex).NodesWithData(DataID, DataValue, True)
                Next
            End If
            Return lngNumberOfNodes
        End Get
    End Property

    Public ReadOnly Property Node(Index as Integer) as ICTreeNode
        get
            ' Indexes run from 1 to the child count. Anything outside that range gives Nothing.
            If (Index >= 1 And Index <= m_lChildren) Then
                return m_pChildren(Index)
            Else
                return Nothing
            End If
        End get
    End Property

    Public ReadOnly Property DataExists(ID as Integer) as Boolean
        Get
            Dim I As Integer
            Dim bDataExists As Boolean
            bDataExists = False
            For I = 1 To m_lDataCount
                If m_lDataIDs(I) = ID Then
                    bDataExists = True
                    Exit For
                End If
            Next
            Return bDataExists 
        End Get
    End Property

    Public Function AddNode() As ICTreeNode
        m_lChildren = m_lChildren + 1
        ' Grows the array by one slot on each call. The new child gets this node as Parent and its
        ' own slot as Index.
        Redim Preserve m_pChildren(m_lChildren) 
        m_pChildren(m_lChildren) = New ICTreeNode
        m_pChildren(m_lChildren).Parent = Me
        m_pChildren(m_lChildren).Index = m_lChildren
        Return m_pChildren(m_lChildren)
    End Function

    Private Function SetDataAtIndex(ByRef pData As Object, ID as Integer, Index as Integer) As Boolean
        ' SetData only passes an index in range, so through SetData this always returns True.
        If Index >= 1 And Index <= m_lDataCount Then
            m_pData(Index) = pData
            m_lDataIDs(Index) = ID
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the first child at or after StartIndex whose value for DataID matches, or Nothing.
    ''' StartIndex must be at least 1, because slot 0 holds no node. pChild keeps the last child
    ''' examined even when nothing matches, which is why bFoundChild decides the result.
    ''' </summary>
    Public Function GetNodeWithData(ByRef DataID as Integer, ByRef DataValue as Object, Optional Byref StartIndex as Integer = 1) as ICTreeNode
        Dim I as Integer
        Dim bFoundChild as Boolean
        Dim pTestData as Object
        Dim pChild as ICTreeNode = Nothing
        bFoundChild = False
        For I = StartIndex to m_lChildren
            pChild = m_pChildren(I)
            If pChild.DataExists(DataID) = True Then
                pTestData = pChild.GetData(DataID)
                ' Values of different VarType never match. Objects match only when they are the
                ' same instance. Other values are compared with = at run time, because this file
                ' does not set Option Strict On.
                If (VarType(pTestData) = VarType(DataValue)) Then
                    Select Case VarType(pTestData)
                        Case vbObject
                            If (pTestData Is DataValue) Then
                                bFoundChild = True
                            End If
                        Case Else
                            If (pTestData = DataValue) Then
                                bFoundChild = True
                            End If
                    End Select
                    If bFoundChild = True Then
                        Exit For
                    End If
                End If
            End If
        Next
        If bFoundChild = True Then
            Return pChild
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' An existing ID has its value replaced in place, so one ID is never stored twice. A new ID is
    ''' appended. This always returns True.
    ''' </summary>
    Public Function SetData(ID as Integer, ByRef pData As Object) As Boolean
        Dim I as Integer
        Dim lngIndex as integer
        lngIndex = 0
        Dim bUseExistingData as Boolean
        bUseExistingData = False
        For I = 1 To m_lDataCount
            If m_lDataIDs(I) = ID Then
                lngIndex = I
                bUseExistingData = True
                Exit For
            End If
        Next
        If bUseExistingData = False Then
            m_lDataCount = m_lDataCount + 1
            Redim Preserve m_pData(m_lDataCount)
            Redim Preserve m_lDataIDs(m_lDataCount)
            lngIndex = m_lDataCount 
        End If
        Return SetDataAtIndex(pData, ID, lngIndex)
    End Function

    ''' <summary>
    ''' A missing ID returns Nothing, the same as an ID stored with Nothing. Use DataExists to tell
    ''' the two apart.
    ''' </summary>
    Public Function GetData(ID as Integer) As Object
        Dim lngIndex as Integer
        lngIndex = 0
        Dim bDataFound as Boolean
        bDataFound = False
        Dim I as Integer
        For I = 1 To m_lDataCount
            If (m_lDataIDs(I) = ID) Then
                lngIndex = I
                bDataFound = True
                Exit For
            End If
        Next
        If (bDataFound = True) Then
            Return m_pData(lngIndex)
        Else
            Return Nothing
        End If
    End Function
End Class
