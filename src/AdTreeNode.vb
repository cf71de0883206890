''' <summary>
''' Tree node for one directory container. DisplayName is the node text, and Type picks the image
''' key that AdTreeViewForm loads into its image list. Nodes sort by name.
''' </summary>
Public Class AdTreeNode
    Inherits TreeNode
    Implements IComparable(Of AdTreeNode)

    Public Enum AdObjectType
        OU
        Container
        Domain
        Unknown
    End Enum

    Private _Type As AdObjectType = AdObjectType.Unknown

    Public Property DistinguishedName As String

    Public Property DisplayName As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
        End Set
    End Property

    Public Property Type As AdObjectType
        Get
            Return _Type
        End Get
        Set(ByVal value As AdObjectType)
            _Type = value
            Select Case value
                Case AdObjectType.OU
                    ImageKey = "OrgImage"
                Case AdObjectType.Container
                    ImageKey = "ContainerImage"
                Case AdObjectType.Domain
                    ImageKey = "DomainImage"
            End Select
            SelectedImageKey = ImageKey
        End Set
    End Property

    Public Function CompareTo(ByVal other As AdTreeNode) As Integer Implements IComparable(Of AdTreeNode).CompareTo
        Return String.Compare(DisplayName, other.DisplayName, True)
    End Function

End Class
