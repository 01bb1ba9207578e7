''' <summary>
''' Checks how the tree is filled: the first snapshot when the main form opens, the filters for
''' untitled and hidden windows, a refresh, and the About box from the context menu. Each test makes
''' its own forms and disposes them with the main form in Finally.
''' </summary>
Public Class TreeTests
    <Fact>
    Sub StartListsTitledWindowsSortedWithChildrenAndCounts()
        Dim f = TestForm("Start-" & Guid.NewGuid().ToString("N"))
        Dim m = Main()
        Try
            Dim nd = Node(m.TreeView.Nodes, f.Text)
            Assert.NotNull(nd)
            ' The node's Tag holds a Wnd for the title-carrying outer window, not the form's
            ' client handle.
            Assert.Equal(Outer(f), CType(nd.Tag, Wnd).Handle)
            Assert.NotNull(Node(nd.Nodes, "Btn" & f.Text))
            Dim texts = m.TreeView.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToList()
            ' Top-level nodes must already be in the order that a plain OrderBy on their text
            ' gives.
            Assert.Equal(texts.OrderBy(Function(s) s).ToList(), texts)
            Assert.EndsWith("快照     " & m.TreeView.Nodes.Count & "个顶级窗口", m.lblStat.Text)
        Finally
            m.Dispose() : f.Dispose()
        End Try
    End Sub

    <Fact>
    Sub FiltersBringUntitledAndHiddenWindowsInAndOut()
        Dim untitled = TestForm("")
        Dim hidden = TestForm("Hidden-" & Guid.NewGuid().ToString("N"))
        hidden.Hide()
        ' Hiding is asynchronous, so the test waits until X reports the window unmapped before the
        ' snapshot is taken.
        Pump(Function() Info(Outer(hidden), "Map State") = "IsUnMapped")
        Dim m = Main()
        ' WndMgr's own window is hidden (as in the tray): its many untitled windows, each listed
        ' again under every ancestor, would take minutes to fill.
        m.Hide()
        Try
            Assert.Null(Node(m.TreeView.Nodes, Outer(untitled)))
            m.cheBlank.Checked = True
            ' Untitled windows are listed as (无标题) only while cheBlank is checked.
            Assert.Equal("(无标题)", Node(m.TreeView.Nodes, Outer(untitled)).Text)
            m.cheBlank.Checked = False
            Assert.Null(Node(m.TreeView.Nodes, Outer(untitled)))

            Assert.Null(Node(m.TreeView.Nodes, hidden.Text))
            m.cheVisible.Checked = True
            Assert.NotNull(Node(m.TreeView.Nodes, hidden.Text))
            m.cheVisible.Checked = False
            Assert.Null(Node(m.TreeView.Nodes, hidden.Text))
        Finally
            m.Dispose() : untitled.Dispose() : hidden.Dispose()
        End Try
    End Sub

    <Fact>
    Sub RefreshPicksUpANewWindow()
        Dim m = Main()
        Dim f = TestForm("Late-" & Guid.NewGuid().ToString("N"))
        Try
            ' The form was made after the first snapshot, so it shows up only after a refresh.
            Assert.Null(Node(m.TreeView.Nodes, f.Text))
            m.conmRefresh.PerformClick()
            Assert.NotNull(Node(m.TreeView.Nodes, f.Text))
        Finally
            m.Dispose() : f.Dispose()
        End Try
    End Sub

    <Fact>
    Sub AboutOpensAndOkClosesIt()
        Dim m = Main()
        Dim about As AboutBox = Nothing
        Try
            ' The answer presses OK instead of closing the box, so the About box's own OK handling
            ' is what hides it.
            Dim captions = Modal(Sub() m.conmAbout.PerformClick(),
                                 Sub(f)
                                     about = CType(f, AboutBox)
                                     about.OKButton.PerformClick()
                                 End Sub)
            Assert.Single(captions)
            Assert.NotEmpty(about.lblTitle.Text)
            Assert.False(about.Visible)
        Finally
            m.Dispose()
        End Try
    End Sub
End Class
