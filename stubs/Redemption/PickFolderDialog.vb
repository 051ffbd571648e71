' Stand-in for Redemption's (RDO) folder picker (RDOSession.PickFolder): a small modal dialog that
' lists the folders of the stand-in message store as a tree; OK returns the chosen folder.
Imports Microsoft.Office.Interop.Outlook

Namespace Redemption

    Friend Class PickFolderDialog
        Private ReadOnly mItemType As Integer
        Private mStartNode As TreeNode

        ''' <summary>itemType: the OlItemType the chosen folder must hold, -1 for any folder.</summary>
        Friend Sub New(ByVal store As MessageStore, ByVal startFolder As StoreFolder, ByVal prompt As String, ByVal itemType As Integer)
            InitializeComponent()
            lblPrompt.Text = prompt
            mItemType = itemType
            tvFolders.Nodes.Add(NodeFor(store.Root, startFolder))
            tvFolders.ExpandAll()
            tvFolders.SelectedNode = If(mStartNode, tvFolders.Nodes(0))
            OnFolderSelected()
        End Sub

        Private Function NodeFor(ByVal f As StoreFolder, ByVal startFolder As StoreFolder) As TreeNode
            Dim n As New TreeNode(f.Name) With {.Tag = f}
            If f Is startFolder Then mStartNode = n
            For Each s As StoreFolder In f.Folders
                n.Nodes.Add(NodeFor(s, startFolder))
            Next
            Return n
        End Function

        ''' <summary>The folder selected in the tree.</summary>
        Private ReadOnly Property Selected As StoreFolder
            Get
                If tvFolders.SelectedNode Is Nothing Then Return Nothing
                Return CType(tvFolders.SelectedNode.Tag, StoreFolder)
            End Get
        End Property

        ''' <summary>The folder the user confirmed with OK.</summary>
        Friend Property Chosen As StoreFolder

        Private Sub OnFolderSelected() Handles tvFolders.AfterSelect
            btnOK.Enabled = Selected IsNot Nothing AndAlso (mItemType < 0 OrElse Selected.DefaultItemType = mItemType)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            Chosen = Selected
        End Sub
    End Class

End Namespace
