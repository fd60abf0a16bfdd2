Imports IXRERIA.UI.ComboBoxes

Public Class ComboBoxTests

    ''' <summary>A ThumbnailCombo whose items the test draws as the list would.</summary>
    Private Class DrawnThumbnails
        Inherits ThumbnailCombo
        ''' <summary>
        ''' Calls the protected OnDrawItem for item 0, in a 120 by 100 rectangle that matches the
        ''' test's bitmap.
        ''' </summary>
        Sub DrawFirst(g As Graphics)
            OnDrawItem(New DrawItemEventArgs(g, Font, New Rectangle(0, 0, 120, 100), 0, DrawItemState.None))
        End Sub
    End Class

    <Fact>
    Public Sub MultiLineComboKeepsTheItemsAddedBeforeItIsShown()
        Using f As New Form, c As New MultiLineCombo
            c.Items.Add("North" & vbCrLf & "Region 1")
            f.Controls.Add(c)
            f.Show()
            ' Items added before the control's handle exists must survive its creation.
            Assert.Equal(1, c.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ThumbnailComboDrawsAFileThatIsNoImageAsAnEmptyItem()
        ' A fresh random folder, so broken.jpg is the only file the combo finds.
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(dir)
        Try
            IO.File.WriteAllText(IO.Path.Combine(dir, "broken.jpg"), "not an image")
            Using c As New DrawnThumbnails With {.Directory = dir}, bmp As New Bitmap(120, 100), g = Graphics.FromImage(bmp)
                ' Setting Directory fills the items, and the unreadable file still counts as one.
                Assert.Equal(1, c.Items.Count)
                ' The test only needs this call not to throw.
                c.DrawFirst(g)
            End Using
        Finally
            ' Recursive delete in Finally, so the folder goes even when an assert fails.
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

End Class
