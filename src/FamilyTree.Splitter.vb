' Once the splitter is moved, it and both tab controls are repainted immediately so they redraw at
' their new sizes.
Partial Public Class FamilyTree
    Inherits System.Windows.Forms.Form

    Private Sub spliter_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles spliter.SplitterMoved
        spliter.Refresh()
        tabEdit.Refresh()
        tabMain.Refresh()
    End Sub

End Class
