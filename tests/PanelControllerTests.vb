Imports PanelController.Controls
Imports Xunit

Public Class PanelManagerTests

    ' Built the way the designer files do it: pages added in order, hidden pages at 0,0, the
    ' selected page at the manager's size, SelectedIndex set before SelectedPanel.
    Private Shared Function DesignerManager(ByRef pages As ManagedPanel()) As PanelManager
        Dim manager As New PanelManager()
        pages = {New ManagedPanel(), New ManagedPanel(), New ManagedPanel(), New ManagedPanel()}
        manager.SuspendLayout()
        For Each page As ManagedPanel In pages
            manager.Controls.Add(page)
        Next
        manager.Size = New Size(300, 200)
        ' Both the index and the panel name page 2, so the two settings agree. The test below
        ' checks that the manager still reports index 2 after layout.
        manager.SelectedIndex = 2
        manager.SelectedPanel = pages(2)
        For Each page As ManagedPanel In pages
            page.Location = New Point(0, 0)
            ' Only the selected page is given the 300x200 size. The others are zero-sized at the
            ' origin, so a page can only end up filling the manager if the manager's own layout
            ' resizes it when it is selected.
            page.Size = If(page Is pages(2), New Size(300, 200), New Size(0, 0))
        Next
        ' ResumeLayout(False) lifts the suspension without laying out. The explicit PerformLayout
        ' then runs one layout with every page already in place.
        manager.ResumeLayout(False)
        manager.PerformLayout()
        Return manager
    End Function

    ''' <summary>
    ''' Checks two things for the expected page: it is the only page whose Visible is True, and its
    ''' bounds equal whatever ClientRectangle the manager reports.
    ''' </summary>
    Private Shared Sub AssertOnlyShown(manager As PanelManager, pages As ManagedPanel(), shown As ManagedPanel)
        For Each page As ManagedPanel In pages
            Assert.Equal(page Is shown, page.Visible)
        Next
        Assert.Equal(manager.ClientRectangle, shown.Bounds)
    End Sub

    <Fact>
    Public Sub DesignerSetupShowsOnlyTheSelectedPage()
        Dim pages As ManagedPanel() = Nothing
        Dim manager = DesignerManager(pages)
        Assert.Equal(2, manager.SelectedIndex)
        AssertOnlyShown(manager, pages, pages(2))
    End Sub

    <Fact>
    Public Sub SwitchingPagesShowsTheNewOneAtManagerSizeAndKeepsIndexAndPanelTogether()
        Dim pages As ManagedPanel() = Nothing
        Dim manager = DesignerManager(pages)

        ' Selecting by panel has to move the index too. pages(0) is index 0 because the pages were
        ' added to Controls in array order.
        manager.SelectedPanel = pages(0)
        Assert.Equal(0, manager.SelectedIndex)
        AssertOnlyShown(manager, pages, pages(0))

        ' This is the reverse direction: setting the index must select the panel at that position,
        ' here the fourth page.
        manager.SelectedIndex = 3
        Assert.Same(pages(3), manager.SelectedPanel)
        AssertOnlyShown(manager, pages, pages(3))
    End Sub

End Class

Public Class ProgressStepTests

    ' The current step is only seen on screen: paint the control and list the steps whose box is
    ' filled white (sampled left of the number, inside the box).
    Private Shared Function HighlightedSteps(progress As ProgressStep.ProgressStep) As List(Of Integer)
        Dim highlighted As New List(Of Integer)
        Using picture As New Bitmap(progress.Width, progress.Height)
            progress.DrawToBitmap(picture, New Rectangle(0, 0, progress.Width, progress.Height))
            ' This is integer division, so any pixels left over at the right end fall in no cell
            ' and are never sampled.
            Dim cellWidth As Integer = progress.Width \ progress.ProgressMax
            For i As Integer = 1 To progress.ProgressMax
                If picture.GetPixel((i - 1) * cellWidth + 6, progress.Height \ 2).ToArgb() = Color.White.ToArgb() Then
                    highlighted.Add(i)
                End If
            Next
        End Using
        Return highlighted
    End Function

    Private Shared Function NewProgress() As ProgressStep.ProgressStep
        Dim progress As New ProgressStep.ProgressStep()
        progress.Size = New Size(240, 38)
        progress.ProgressMax = 4
        ' StepInit runs after ProgressMax is set, so the steps are initialised for four cells.
        progress.StepInit()
        Return progress
    End Function

    <Fact>
    Public Sub InitThenStepUpHighlightsTheFirstStep()
        Dim progress = NewProgress()
        ' Right after StepInit no cell is white; it takes the first StepUp to reach step 1.
        Assert.Empty(HighlightedSteps(progress))
        progress.StepUp()
        Assert.Equal({1}, HighlightedSteps(progress))
    End Sub

    <Fact>
    Public Sub StepsStayWithinOneToProgressMax()
        Dim progress = NewProgress()
        ' Six StepUp calls from the start would pass step 4 without a limit. The highlight stops
        ' on step 4, the ProgressMax.
        For i As Integer = 1 To 6
            progress.StepUp()
        Next
        Assert.Equal({4}, HighlightedSteps(progress))
        progress.StepBack()
        Assert.Equal({3}, HighlightedSteps(progress))
        ' Likewise, six StepBack calls from step 3 stop at step 1 rather than going to 0 or below.
        For i As Integer = 1 To 6
            progress.StepBack()
        Next
        Assert.Equal({1}, HighlightedSteps(progress))
    End Sub

End Class
