' Stand-in for the tree control of the Infragistics WinForms suite, written from the calls that 001
' makes: a TreeView whose nodes are found by key and whose AfterSelect hands over the new selection.
' Not the maker's code.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinTree

    Public Class UltraTree
        Inherits TreeView
        Implements ISupportInitialize

        Public Sub New()
            Nodes = New TreeNodesCollection(MyBase.Nodes)
        End Sub

        Public Shadows ReadOnly Property Nodes As TreeNodesCollection
        ''' <summary>
        ''' The Appearance and Override objects only keep what is set on them, and the tree never
        ''' reads them, so they change nothing on screen, unlike Infragistics, where they style the
        ''' drawn nodes.
        ''' </summary>
        Public Property Appearance As New Appearance
        Public Property Override As New Override

        ''' <summary>The selected node; setting it selects the node.</summary>
        Public Property ActiveNode As UltraTreeNode
            Get
                Return TryCast(SelectedNode, UltraTreeNode)
            End Get
            Set(ByVal value As UltraTreeNode)
                SelectedNode = value
            End Set
        End Property

        Public Shadows Event AfterSelect As EventHandler(Of SelectEventArgs)

        Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            ' In this stub NewSelections holds at most the one node just selected, whereas
            ' Infragistics reports every newly selected node when its tree allows selecting
            ' several.
            Dim selection As New List(Of UltraTreeNode)
            If TypeOf e.Node Is UltraTreeNode Then selection.Add(CType(e.Node, UltraTreeNode))
            RaiseEvent AfterSelect(Me, New SelectEventArgs(selection))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A tree node with a Key (the TreeNode's Name) by which its parent's Nodes finds it.</summary>
    Public Class UltraTreeNode
        Inherits TreeNode

        Public Sub New()
            Nodes = New TreeNodesCollection(MyBase.Nodes)
        End Sub

        Public Shadows ReadOnly Property Nodes As TreeNodesCollection

        Public Property Key As String
            Get
                Return Name
            End Get
            Set(ByVal value As String)
                Name = value
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(ByVal value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return IsSelected
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    TreeView.SelectedNode = Me
                ElseIf IsSelected Then
                    TreeView.SelectedNode = Nothing
                End If
            End Set
        End Property
    End Class

    ''' <summary>The child nodes of a tree or node, found by their current key.</summary>
    Public Class TreeNodesCollection
        Private ReadOnly mNodes As TreeNodeCollection

        Friend Sub New(ByVal nodes As TreeNodeCollection)
            mNodes = nodes
        End Sub

        Public Function Add() As UltraTreeNode
            Return Add("", "")
        End Function

        Public Function Add(ByVal key As String, ByVal text As String) As UltraTreeNode
            Dim node As New UltraTreeNode With {.Key = key, .Text = text}
            mNodes.Add(node)
            Return node
        End Function

        Default Public ReadOnly Property Item(ByVal key As String) As UltraTreeNode
            Get
                Return CType(mNodes(key), UltraTreeNode)
            End Get
        End Property
    End Class

    Public Class Override
        Public Property SelectedNodeAppearance As New Appearance
    End Class

    Public Class SelectEventArgs
        Inherits EventArgs

        Friend Sub New(ByVal selection As IList(Of UltraTreeNode))
            NewSelections = New ReadOnlyCollection(Of UltraTreeNode)(selection)
        End Sub

        Public ReadOnly Property NewSelections As ReadOnlyCollection(Of UltraTreeNode)
    End Class

End Namespace
