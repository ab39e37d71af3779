' Removes from tv_Features every node whose Name is not a key in ht_components, checking top-level
' nodes here and pruning their children through RemoveNodes.
Imports System.Resources
Imports System.Collections

Partial Public Class NormeBexHome
    Inherits System.Windows.Forms.Form

    Public Sub isNodeVisible()

        add_Features()
        getFeatures()

        Dim count As Integer = 0
        Do While count <= Me.tv_Features.Nodes.Count - 1
            Dim Pnde As TreeNode = Me.tv_Features.Nodes(count)
            If Not ht_components.ContainsKey(Pnde.Name) Then

                Pnde.Remove()
                ' Removal shifts later nodes down, so -1 plus the increment below restarts the
                ' scan at index 0.
                count = -1

            Else
                ' A kept node's descendants are pruned recursively by the same rule.
                RemoveNodes(Pnde)
            End If

            count = count + 1
        Loop

    End Sub

    Private Sub RemoveNodes(ByRef treeNode As TreeNode)
        Dim temp As Integer = 0
        Dim chNode As TreeNode
        While temp <= treeNode.Nodes.Count - 1

            If Not temp = treeNode.Nodes.Count Then
                chNode = treeNode.Nodes(temp)
                If Not ht_components.ContainsKey(chNode.Name) Then
                    chNode.Remove()
                    ' As at the top level, the scan restarts at the first child after each
                    ' removal.
                    temp = -1
                Else
                    If chNode.Nodes.Count > 0 Then
                        RemoveNodes(chNode)
                    End If
                End If
            End If
            temp = temp + 1
        End While
    End Sub

#Region "Properties and Methods"


#End Region

#Region "TOOLS"

#End Region

End Class
