Imports System.DirectoryServices
Imports System.DirectoryServices.ActiveDirectory
Imports System.Threading

Class AdTreeViewForm

#Region "Properties and Defaults"
    Private _DomainController As String = String.Empty
    Private _SelectedContainerPath As String = String.Empty
	Private _SelectedContainerText As String = String.Empty

	Private _Username As String = String.Empty
    Private _Password As String = String.Empty
    Private _DomainName As String = String.Empty
	''' <summary>
	''' Restrict function of form to only those objects under the 'RootOU' setting.
	''' </summary>
	Private _Restrict As Boolean = False

    Public ReadOnly Property SelectedContainerPath() As String
        Get
            Return (_SelectedContainerPath)
        End Get
    End Property
	Public ReadOnly Property SelectedContainerText() As String
		Get
			Return (_SelectedContainerText)
		End Get
	End Property

	''' <summary>
	''' Credentials are write-only, so callers can set them but never read them back from the
	''' dialog.
	''' </summary>
	Public WriteOnly Property Username() As String
        Set(ByVal value As String)
            _Username = value
        End Set
    End Property

    Public WriteOnly Property Password() As String
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    Public Property DomainName() As String
        Get
            Return _DomainName
        End Get
        Set(ByVal value As String)
            _DomainName = value
        End Set
    End Property

	''' <summary>
	''' Restrict function of form to only those objects under the 'RootOU' setting.
	''' </summary>
	Public Property Restrict() As Boolean
		Get
			Return _Restrict
		End Get
		Set(ByVal value As Boolean)
			_Restrict = value
		End Set
	End Property
#End Region

#Region "Domain Tree Loading"
	''' <summary>
	''' Retrieves the domain object for use on the initial load of users, the loads the initial level of nodes
	''' to display in the tree
	''' </summary>
	Private Sub InitialLoad()
		' Any failure is passed as a message to InitialLoadFinished, which reports it and closes
		' the dialog with Abort.
		Try

#Region "Gather Initial Domain Details"
			If String.IsNullOrEmpty(_DomainName) Then
                DomainName = ActiveDirectoryHelper.GetLocalDomainName()
            End If
            ' _DomainController starts empty and has no setter, so it is resolved here once; every
            ' later LDAP path binds to this one controller on port 389.
            If String.IsNullOrEmpty(_DomainController) Then
                _DomainController = ActiveDirectoryHelper.GetSingleDomainController(_DomainName, _Username, _Password)
            End If
#End Region

#Region "Create New Tree Node"
			Dim rootNode As New AdTreeNode
            If Restrict Then
                rootNode.DistinguishedName = My.Settings.RootOU

#Region "Get DN Of Top-Level RootOU Container"
                Using RootContainer As New DirectoryEntry("LDAP://" & _DomainController & ":389/" & rootNode.DistinguishedName)
                    If Not String.IsNullOrEmpty(_Username) Then
                        RootContainer.Username = _Username
                        RootContainer.Password = _Password
                    End If
                    ''first determine what type of object the base DN is so we set it correctly (e.g. setting 
                    ''the DN to dc=<domain>,dc=com because the root name is the name of the domain
                    Dim ClassType As String = RootContainer.SchemaClassName
                    ' Only these three classes are handled; any other class leaves Type and
                    ' DisplayName at their defaults.
                    Select Case ClassType
                        Case "organizationalUnit"
                            rootNode.Type = AdTreeNode.AdObjectType.OU
                            rootNode.DisplayName = RootContainer.Properties("name").Value
                        Case "container"
                            rootNode.Type = AdTreeNode.AdObjectType.Container
                            rootNode.DisplayName = RootContainer.Properties("name").Value
                        Case "domainDNS"
                            rootNode.Type = AdTreeNode.AdObjectType.Domain
                            ' A domain root is shown by the domain name rather than by its "name"
                            ' attribute.
                            rootNode.DisplayName = DomainName
                    End Select
                End Using
#End Region
            Else
                'Default to entire domain
                Dim thisDomain As Domain = Domain.GetDomain(ActiveDirectoryHelper.GetDomainContext(_DomainName, _Username, _Password))
				Using Entry As DirectoryEntry = thisDomain.GetDirectoryEntry
					' The DN is appended to an LDAP path, where a bare "/" would be read as a path
					' separator; escaping it as "\/" keeps names containing a slash as one DN.
					rootNode.DistinguishedName = CStr(Entry.Properties("distinguishedName").Value).Replace("/", "\/")
				End Using
                rootNode.DisplayName = DomainName
                rootNode.Type = AdTreeNode.AdObjectType.Domain
            End If
#End Region
            'Inform frm we have retrieved the domain name
            InitialLoadFinished(rootNode, Nothing)
        Catch ex As Exception
            InitialLoadFinished(Nothing, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the initial items to the tree
    ''' </summary>
    ''' <param name="RootNode">The root node object to load need to be loaded</param>
    ''' <param name="ErrorMessage">The error message of the load failed (null if 'RootNode' is the loaded node</param>
    Private Sub InitialLoadFinished(ByVal RootNode As AdTreeNode, ByVal ErrorMessage As String)
        ' Called from the InitialLoad thread, so the call is re-marshalled onto the UI thread
        ' before touching controls.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of AdTreeNode, String)(AddressOf InitialLoadFinished), RootNode, ErrorMessage)
        Else
            If Not Me.IsDisposed Then
                Try
                    If String.IsNullOrEmpty(ErrorMessage) Then
                        'Add placeholder node so we display the expand icon next to each root node, then add to tree
                        RootNode.Nodes.Add(New AdTreeNode() With {.DisplayName = "Loading..."})
                        ' The placeholder is added before the node goes into the tree so the root
                        ' shows an expand icon; the thread started next replaces it with real
                        ' children.
                        DomainTreeView.Nodes.Add(RootNode)

                        'Asynchronously load child nodes - domain processing *can* take a considerable amount of time
                        Dim th As New Thread(AddressOf LoadAdNodes)
                        th.Start(RootNode)
                    Else
                        MessageBox.Show("The domain tree load could not be completed due to the following error: " & ErrorMessage & vbCrLf & "Verify that the domain name specified is correct (and is a fully qualified DNS domain name) and the credentials used are valid.", "Error Encountered During Domain Tree Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Setting DialogResult on a modal form closes it, so the caller sees Abort
                        ' when the tree cannot be loaded.
                        Me.DialogResult = Windows.Forms.DialogResult.Abort
                    End If
                Finally
                    'Unlock the form
                    EnableForm()
                End Try
            End If
        End If
    End Sub

	''' <summary>
	''' Retrieves OUs and containers under a particular AD node.
	''' </summary>
	''' <param name="RootNodeObject">The AD node object to list the child objects under</param>
	Private Sub LoadAdNodes(ByVal RootNodeObject As Object)
		' The parameter is typed Object because Thread.Start passes its argument as Object.
		Dim RootNode As AdTreeNode = CType(RootNodeObject, AdTreeNode)
		Dim TreeNodes As New List(Of AdTreeNode)

		' On any failure Node is passed as Nothing; LoadFinished only touches Node on success, so
		' the placeholder stays and the node can be expanded again to retry.
		Try
			'Get root container
			Using RootContainer As New DirectoryEntry("LDAP://" & _DomainController & ":389/" & RootNode.DistinguishedName)
				'Secure in case server is multi-homed and we should talk to a particular IP address, or we need to
				'use encryption on the channel
				RootContainer.AuthenticationType = AuthenticationTypes.Secure
				' With no username, the entry binds with the current process's credentials.
				If Not String.IsNullOrEmpty(_Username) Then
					RootContainer.Username = _Username
					RootContainer.Password = _Password
				End If

				'List the current item, along with the items contained within
				For Each ChildEntry As DirectoryEntry In RootContainer.Children

					' Each enumerated child entry is disposed as soon as it has been inspected.
					Using ChildEntry
						Dim schemaClass As String = ChildEntry.SchemaClassName
						If schemaClass = "organizationalUnit" OrElse schemaClass = "container" Then
							'Create a new AD tree node (easier to track DN with this)
							Dim NewNode As New AdTreeNode
							NewNode.DisplayName = ChildEntry.Properties("name").Value
							If schemaClass = "organizationalUnit" Then
								NewNode.Type = AdTreeNode.AdObjectType.OU
							ElseIf schemaClass = "container" Then
								NewNode.Type = AdTreeNode.AdObjectType.Container
							Else
								NewNode.Type = AdTreeNode.AdObjectType.Unknown
							End If
							NewNode.DistinguishedName = CStr(ChildEntry.Properties("distinguishedName").Value).Replace("/", "\/")

							For Each ObjectChild As DirectoryEntry In ChildEntry.Children

								Using ObjectChild
									If ObjectChild.SchemaClassName = "organizationalUnit" OrElse ObjectChild.SchemaClassName = "container" Then
										'Add placeholder node, so we display the expand icon next to each node
										NewNode.Nodes.Add(New AdTreeNode() With {.DisplayName = "Loading..."})
										' One OU or container child is enough to show the expand
										' icon, so the scan stops at the first match instead of
										' enumerating the whole branch.
										Exit For
									End If
								End Using

							Next

							TreeNodes.Add(NewNode)
						End If
					End Using
				Next
			End Using

			'Sort the containers and OUs ascending by name
			TreeNodes.Sort()

			' Sort relies on AdTreeNode's own comparison; the list is sorted before it reaches the
			' UI thread.
			LoadFinished(True, Nothing, RootNode, TreeNodes)
		Catch ex As Exception
			LoadFinished(False, "The following error was encountered whilst trying to load the domain objects: " & ex.Message, Nothing, Nothing)
		End Try
	End Sub

    Private Sub LoadFinished(ByVal Success As Boolean, ByVal Message As String, ByVal Node As AdTreeNode, ByVal NewChildren As List(Of AdTreeNode))
        ' LoadAdNodes runs on a worker thread, so the tree can only be updated after marshalling
        ' back to the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean, String, AdTreeNode, List(Of AdTreeNode))(AddressOf LoadFinished), Success, Message, Node, NewChildren)
        Else
            ' The dialog may have been closed while the directory query was running, so the result
            ' is dropped rather than applied to disposed controls.
            If Not Me.IsDisposed Then
                Try
                    'Update UI
                    If Success Then
                        ' Removes the "Loading..." placeholder. A node that has children always
                        ' has Count > 0, so every expand reloads it, and clearing first prevents
                        ' duplicate children.
                        Node.Nodes.Clear()
                        'Add entries to treeview
                        For i As Integer = 0 To NewChildren.Count - 1
                            Node.Nodes.Add(NewChildren.Item(i))
                        Next
                    Else
                        MessageBox.Show(Message, "Error Encountered During Load", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Catch ex As Exception
                    MessageBox.Show("Error adding completed node to tree: " & ex.Message, "Error Encountered During Node Add", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Finally
                    EnableForm()
                    ' Set to "Ready" whether or not the load succeeded.
                    StatusLbl.Text = "Ready"
                End Try
            End If
        End If
    End Sub
#End Region

#Region "Disable Form"
    Private Sub DisableForm()
        TitleLbl.Enabled = False
        DomainTreeView.Enabled = False
        ProgBar.Visible = True
        OKBtn.Enabled = False
        ContainerLbl.Enabled = False
    End Sub

    Private Sub EnableForm()
        TitleLbl.Enabled = True
        DomainTreeView.Enabled = True
        ProgBar.Visible = False
        OKBtn.Enabled = True
        ContainerLbl.Enabled = True
    End Sub
#End Region

#Region "Form Events"
    Private Sub AdTreeViewForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
#Region "Disable form"
		' The form stays disabled until the first load finishes; InitialLoadFinished re-enables it
		' in its Finally block.
		DisableForm()
#End Region

#Region "Load Icons"
		Try
            AdImages.Images.Add("OrgImage", ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon.ActiveDirectoryIconType.OU))
            AdImages.Images.Add("DomainImage", ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon.ActiveDirectoryIconType.Domain))
            AdImages.Images.Add("ContainerImage", ActiveDirectoryIcon.GetIcon(ActiveDirectoryIcon.ActiveDirectoryIconType.Container))
		Catch ex As Exception
			MessageBox.Show("The following error was encountered whilst attempting to load domain/container/OU icons: " & ex.Message, "Error Loading Icons", MessageBoxButtons.OK, MessageBoxIcon.Error)
            StatusLbl.Text = "Error encountered"
            EnableForm()
        End Try
#End Region

		Dim InitialLoadThread As New Thread(AddressOf InitialLoad)
		' Marked as a background thread so a slow directory call does not keep the process alive
		' after the application closes.
		InitialLoadThread.IsBackground = True
		InitialLoadThread.Start()
	End Sub

    Private Sub DomainTreeView_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles DomainTreeView.BeforeExpand
        Try
            Dim expandingNode As AdTreeNode = CType(e.Node, AdTreeNode)
            ' Make sure we don't add the placeholder node again

            If expandingNode.Nodes.Count > 0 Then
                StatusLbl.Text = "Loading child objects..."
                DisableForm()
                'Perform AD node load in line with the treeview
                Dim th As New Thread(AddressOf LoadAdNodes)
                th.Start(expandingNode)
            End If
        Catch ex As Exception
            MessageBox.Show("Internal Error - Failed to get required information from expanded container node: " & ex.Message, "Container Expand Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            EnableForm()
            StatusLbl.Text = "Error encountered"
            Exit Sub
        End Try
    End Sub

    Private Sub CancelBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub DomainTreeView_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles DomainTreeView.AfterSelect
        SelectedContainerBox.Text = CType(DomainTreeView.SelectedNode, AdTreeNode).DistinguishedName
    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        If DomainTreeView.SelectedNode Is Nothing Then
            MessageBox.Show("Please select a container before clicking OK", "No Container Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' These values are only filled in when OK is accepted; after Cancel or Abort both
            ' properties stay empty.
            _SelectedContainerPath = CType(DomainTreeView.SelectedNode, AdTreeNode).DistinguishedName
			_SelectedContainerText = CType(DomainTreeView.SelectedNode, AdTreeNode).DisplayName ' Add the Path's associated display name to _SelectedContainerText
			DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub DomainTreeView_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DomainTreeView.MouseDoubleClick
        ' Routing the double-click through OK applies the same "no selection" check.
        OKBtn.PerformClick()
    End Sub
#End Region

#Region "Debug Functions"
    Private Function IsChild(ByVal distinguishedName As String) As Boolean
        'does the selected object's parent match the distinguishedname
        Dim RootContainer As New DirectoryEntry("LDAP://" & _DomainController & ":389/" & My.Settings.RootOU)
        'Secure in case server is multi-homed and we should talk to a particular IP address, or we need to
        'use encryption on the channel
        RootContainer.AuthenticationType = AuthenticationTypes.Secure
        If Not String.IsNullOrEmpty(_Username) Then
            RootContainer.Username = _Username
            RootContainer.Password = _Password
        End If


        For Each children As DirectoryEntry In RootContainer.Children

            ' Only direct children of RootOU are compared, so a deeper descendant returns False.
            If children.Properties("distinguishedName").Value = distinguishedName Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub btnDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDebug.Click
        'If the selected object is a child of the RootOU from Settings then just do what you want.
        If DomainTreeView.SelectedNode Is Nothing Then Exit Sub
        If IsChild(CType(DomainTreeView.SelectedNode, AdTreeNode).DistinguishedName) Then
            MsgBox("The Selected OU is a child of " & My.Settings.RootOU)
        Else
            MsgBox("The Selected OU is NOT a child of " & My.Settings.RootOU & "!!!")
        End If

    End Sub

    Private Sub FindNodeRecursive(ByVal tNode As System.Windows.Forms.TreeNode)
        'just to show where i can play with objects from the tree that is loaded
        For Each eachnode As System.Windows.Forms.TreeNode In tNode.Nodes
            If eachnode.Text = "Computers" Then
                eachnode.BackColor = System.Drawing.Color.Yellow
            End If
            FindNodeRecursive(eachnode)

        Next
    End Sub

#End Region

End Class
