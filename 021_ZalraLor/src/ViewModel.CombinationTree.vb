Imports System.Collections.ObjectModel
Imports System.Data.SqlClient
Imports IXRERIA.Melvotix
Imports IXRERIA.Operations
Imports IXRERIA.Logs.Msg

Partial Public Class ViewModel

    ''' <summary>
    ''' Stores one node of a combination tree as tblOperationDetails rows, the form that MakeTree reads back: a
    ''' node with children is stored through its children, a leaf as one row whose OperationName and
    ''' OperationDetail1 to 3 are the tags from its root down to it, with the root's operation type. The first
    ''' node (firstNode True) adds the main row to the context and restarts the order count at 0.
    ''' </summary>
    Private Sub SaveNode(ByVal tNode As OperationMenuItem, ByVal name As String, ByVal operationsMainRow As tblOperationsMain, ByRef firstNode As Boolean)
        Static operationOrder As Short = 0
        Try
            If firstNode Then
                operationOrder = 0
                Context.tblOperationsMains.Add(operationsMainRow)
                firstNode = False
            End If
            If Not IsNothing(tNode.ChildItems) AndAlso tNode.ChildItems.Count > 0 Then
                SaveChildNodes(tNode, name, operationsMainRow, firstNode)
                Exit Sub
            End If

            Dim path As New List(Of OperationMenuItem)
            Dim node = tNode
            While Not IsNothing(node)
                path.Insert(0, node)
                node = node.ParentItem
            End While
            Dim row As New tblOperationDetail With {
                .RunID = operationsMainRow.RunID,
                .GlobalName = name,
                .OperationOrder = operationOrder,
                .OperationType = CByte(path(0).OperationType),
                .OperationName = path(0).Tag,
                .OperationDetail1 = If(path.Count > 1, path(1).Tag, ""),
                .OperationDetail2 = If(path.Count > 2, path(2).Tag, ""),
                .OperationDetail3 = If(path.Count > 3, path(3).Tag, ""),
                .tblOperationsMain = operationsMainRow
            }
            Context.tblOperationDetails.Add(row)
            operationOrder += 1S
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub

    ''' <summary>The checked items of the tree at every level, parents before their children.</summary>
    Friend Function GetFlattenCheckedItems(ByVal items As ObservableCollection(Of OperationMenuItem)) As List(Of OperationMenuItem)
        Dim result As New List(Of OperationMenuItem)
        For Each mi In items
            If mi.IsChecked Then result.Add(mi)
            result.AddRange(GetFlattenCheckedItems(mi.ChildItems))
        Next
        Return result
    End Function

    ''' <summary>
    ''' True when the moved item meets the same operation (same type and tag): the two are merged, as MakeTree
    ''' joins consecutive rows of one operation.
    ''' </summary>
    Friend Function CheckMerging(ByVal neighbour As OperationMenuItem, ByVal movedItem As OperationMenuItem) As Boolean
        Return Not IsNothing(neighbour) AndAlso neighbour IsNot movedItem AndAlso
            neighbour.OperationType = movedItem.OperationType AndAlso neighbour.Tag = movedItem.Tag
    End Function

    ''' <summary>
    ''' Moves the children of movedItem into target (merging children that are the same operation) and removes
    ''' movedItem from its list.
    ''' </summary>
    Friend Sub MergeNodes(ByVal target As OperationMenuItem, ByVal movedItem As OperationMenuItem)
        For Each child In movedItem.ChildItems.ToList
            Dim twin = target.ChildItems.FirstOrDefault(Function(c) CheckMerging(c, child))
            If IsNothing(twin) Then
                child.ParentItem = target
                child.ParentCollection = target.ChildItems
                target.ChildItems.Add(child)
            Else
                MergeNodes(twin, child)
            End If
        Next
        Dim parentCollection = If(movedItem.ParentCollection, movedItem.ParentItem?.ChildItems)
        If Not IsNothing(parentCollection) Then parentCollection.Remove(movedItem)
    End Sub

    ''' <summary>
    ''' Creates the operations tables (tblOperationsMain and tblOperationDetails, as 011 reads them) when the
    ''' database lacks them. A failure is only logged.
    ''' </summary>
    Private Sub CheckOperationMainTable()
        Try
            Using cn As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.taskMaxTimeOut))
                cn.Open()
                Using cmd As New SqlCommand(
                    "if not exists (select * from sysobjects where name='tblOperationsMain' and xtype='U') " +
                    "CREATE TABLE [dbo].[tblOperationsMain]([RunID] [smallint] NOT NULL, [GlobalName] [nvarchar](50) NOT NULL, " +
                    "[StartDateTime] [datetime] NULL, [RepeatType] [nvarchar](10) NULL, [RepeatTypeUnits] [smallint] NULL, " +
                    "[RepeatTimes] [smallint] NULL, [AllowParallel] [bit] NULL, " +
                    "CONSTRAINT [PK_tblOperationsMain] PRIMARY KEY CLUSTERED ([RunID] ASC, [GlobalName] ASC)); " +
                    "if not exists (select * from sysobjects where name='tblOperationDetails' and xtype='U') " +
                    "CREATE TABLE [dbo].[tblOperationDetails]([RunID] [smallint] NOT NULL, [GlobalName] [nvarchar](50) NOT NULL, " +
                    "[OperationOrder] [smallint] NOT NULL, [OperationType] [tinyint] NOT NULL, [OperationName] [nvarchar](250) NOT NULL, " +
                    "[OperationDetail1] [nvarchar](250) NULL, [OperationDetail2] [nvarchar](250) NULL, [OperationDetail3] [nvarchar](250) NULL, " +
                    "CONSTRAINT [PK_tblOperationDetails] PRIMARY KEY CLUSTERED ([RunID] ASC, [GlobalName] ASC, [OperationOrder] ASC, [OperationType] ASC, [OperationName] ASC), " +
                    "CONSTRAINT [FK_tblOperationDetails_tblOperationsMain] FOREIGN KEY ([RunID], [GlobalName]) REFERENCES [dbo].[tblOperationsMain] ([RunID], [GlobalName]) ON DELETE CASCADE)", cn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            Debug.Print(ex.Message)
            MsgLogBox.LogWrite(ex)
        End Try
    End Sub
End Class
