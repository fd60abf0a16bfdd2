' Walks the columns right of B6, one per pass, and checks that cells sharing the same value and
' right-hand neighbour value carry the same comment text. Each pass keeps value, neighbour and
' comment entries in three parallel arrays from index 1, and reports a missing or differing
' comment in a message box.
#Region "Option"
Option Strict Off
#End Region

#Region "Imports"
Imports IXRERIA.Logs.Msg
#End Region

Partial Module TiKIndexes

#Region "Properties"


#End Region

#Region "Functions"

#End Region

#Region "Methods"

  Public Sub OBSCheckOwnPercents()
    Try
      IniFini.Ini(Tx(1064))
      xlHost.Range("b6").Select()
      Dim Parent(0), ID(0), Key(0) As String
      Dim Index As Int16
      Dim Found As Boolean
      Do
        ' Moving before checking makes column C the first one examined, and the exit test after
        ' the pass makes column K (11) the last.
        xlHost.ActiveCell.Offset(0, 1).Select()
        If Not xlHost.ActiveCell.Comment Is Nothing And xlHost.ActiveCell.Formula <> "" Then
          ' A commented, non-empty active cell restarts the lists with itself as the only entry;
          ' otherwise entries from the previous column carry over.
          ReDim Parent(1)
          ReDim ID(1)
          ReDim Key(1)
          Parent(1) = xlHost.ActiveCell.Value
          ID(1) = xlHost.ActiveCell.Offset(0, 1).Value
          Key(1) = xlHost.ActiveCell.Comment.Text()
        End If
        RangeMethods.Select_Range_Rows(False)
        For Each Cel In xlHost.Selection
          Found = False
          ' Index 0 is never filled, so the loop starts at 1.
          For Index = 1 To UBound(Parent)
            If Cel.Value = Parent(Index) And Cel.Offset(0, 1).Value = ID(Index) Then
              Found = True
              If Cel.Comment Is Nothing = True Then
                Call IniFini.Fini(False, True)
                MsgLogBox.MsgBox(Tx(1079), vbOKOnly)
                Exit For
              End If
              If Cel.Comment.Text <> Key(Index) Then
                Call IniFini.Fini(False, True)
                MsgLogBox.MsgBox(Tx(43), vbOKOnly, Tx(0))
              End If
            End If
          Next Index
          ' A commented cell with no matching entry becomes a new entry for later cells in the
          ' same selection.
          If Not Found And Not Cel.Comment Is Nothing And Cel.Formula <> "" Then
            ReDim Preserve Parent(UBound(Parent) + 1)
            ReDim Preserve ID(UBound(Parent) + 1)
            ReDim Preserve Key(UBound(Parent) + 1)
            Parent(UBound(Parent)) = Cel.Value
            ID(UBound(Parent)) = Cel.Offset(0, 1).Value
            Key(UBound(Parent)) = Cel.Comment.Text()
          End If
        Next Cel
        If xlHost.ActiveCell.Column = 11 Then Exit Do
      Loop
      xlHost.Range("a1").Select()
      Parent = Nothing
      ID = Nothing
      Key = Nothing
    Catch ex As Exception
      Call IniFini.Fini(False, True)
      MsgLogBox.MsgBox(ex, False)
    Finally
      Call IniFini.Fini(Nothing, False)
    End Try
  End Sub

#End Region

End Module
