''' <summary>
''' Drives WndMgr's edit controls against the live X server and checks each result through xwininfo,
''' xprop or a new Wnd. Each test gets a new instance. The constructor makes a uniquely titled form,
''' opens the main form on its first snapshot, finds the form's title-carrying X window and selects
''' its node, and Dispose tears these down. Most tests type into a box and send Enter through
''' KeyDown, or set a combo index, slider or button, and then compare what X reports for that
''' window.
''' </summary>
Public Class ChangeTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID makes the title unique on the display, so Node can find the form's node by its text
    ''' alone.
    ''' </summary>
    ReadOnly f As Form = TestForm("Change-" & Guid.NewGuid().ToString("N"))
    ReadOnly m As frmMain = Main()
    ''' <summary>
    ''' h is the parent of the form's client window, the one that carries the title, so names,
    ''' states and positions are read from it.
    ''' </summary>
    ReadOnly h As IntPtr = Outer(f)
    ''' <summary>
    ''' This is set only by Bordered, and Dispose kills the process so its window does not outlive
    ''' the test.
    ''' </summary>
    Dim xmessage As Process

    Sub New()
        ' Every test starts with f's node selected, so the edit boxes already refer to h.
        Pick(m, Node(m.TreeView.Nodes, f.Text))
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        m.Dispose() : f.Dispose()
        If xmessage IsNot Nothing Then xmessage.Kill()
    End Sub

    ''' <summary>A window with an X border of 5, shown in a fresh snapshot.</summary>
    Function Bordered() As IntPtr
        ' xmessage with -bw 5 gives a window with a nonzero X border, and its title carries f's
        ' unique text so that XId can find it by -name.
        xmessage = Process.Start("xmessage", "-bw 5 -title Bordered-" & f.Text & " text")
        ' This waits until X knows the window by that name, then refreshes so the snapshot has a
        ' node for it.
        Pump(Function() XId("-name Bordered-" & f.Text, "Window id: ") <> IntPtr.Zero)
        m.conmRefresh.PerformClick()
        Return XId("-name Bordered-" & f.Text, "Window id: ")
    End Function

    Function XY(ByVal w As IntPtr) As String
        ' This reads the absolute position, so a window moved to 37,41 gives "37,41".
        Return Info(w, "Absolute upper-left X") & "," & Info(w, "Absolute upper-left Y")
    End Function

    <Fact>
    Sub TypingATitleRenamesTheWindowAndItsNode()
        m.txtText.Text = "Renamed-" & f.Text
        Assert.Contains("""Renamed-" & f.Text & """", Prop(h, "_NET_WM_NAME"))
        Assert.Equal("Renamed-" & f.Text, m.TreeView.SelectedNode.Text)
    End Sub

    <Fact>
    Sub AScreenPositionMovesTheWindowAndABadValueMovesNothing()
        ' The loop runs for the form and for the bordered window, so a 5-pixel border must neither
        ' shift the requested position nor change the size.
        For Each w In {h, Bordered()}
            Pick(m, Node(m.TreeView.Nodes, w))
            Dim size = Dims(w)
            m.txtAbsX.Text = "37" : m.txtAbsY.Text = "41"
            ' Enter in either box applies both coordinates; here it is sent from the Y box.
            KeyDown(m.txtAbsY)
            Assert.Equal("37,41", XY(w))
            Assert.Equal(size, Dims(w))
            ' A lone minus is not a number. The box raises the 值不可用 message, which Modal closes,
            ' and the window must stay at 37,41.
            m.txtAbsX.Text = "-"
            Assert.Equal({"值不可用"}, Modal(Sub() KeyDown(m.txtAbsX)))
            Assert.Equal("37,41", XY(w))
        Next
    End Sub

    <Fact>
    Sub ARelativePositionPlacesAChildInItsTopLevelWindow()
        ' c is the X window of the form's button, which is listed under f's node.
        Dim c = Outer(f.Controls(0))
        Pick(m, Node(m.TreeView.SelectedNode.Nodes, c))
        m.txtRelX.Text = "13" : m.txtRelY.Text = "17"
        KeyDown(m.txtRelX)
        Dim o = XY(h).Split(","c)
        ' The relative offset is added to the top-level window's position: with h at 100,200 the
        ' child lands at 113,217, and the absolute boxes are refilled to match.
        Assert.Equal((CInt(o(0)) + 13) & "," & (CInt(o(1)) + 17), XY(c))
        Assert.Equal(XY(c), m.txtAbsX.Text & "," & m.txtAbsY.Text)
    End Sub

    <Fact>
    Sub ASizeResizesTheWindow()
        For Each w In {h, Bordered()}
            Pick(m, Node(m.TreeView.Nodes, w))
            m.txtWidth.Text = "321" : m.txtHeight.Text = "123"
            KeyDown(m.txtWidth)
            ' Picking again reloads the boxes from the window, so the size read back is compared,
            ' not the typed text.
            Pick(m, Node(m.TreeView.Nodes, w))
            Assert.Equal("321x123", m.txtWidth.Text & "x" & m.txtHeight.Text)
        Next
        Assert.Equal("321x123", Dims(h))
    End Sub

    <Fact>
    Sub OpacityFollowsTheSliderAndTheBoxIsClamped()
        m.TrackBar1.Value = 40
        ' The slider gives transparency: 40 leaves 60% of 255, which is 153, and xprop shows the
        ' 32-bit opacity as 153 in every byte (153 × 0x01010101).
        Assert.Contains("= " & 153UI * &H1010101UI, Prop(h, "_NET_WM_WINDOW_OPACITY"))
        Assert.Equal(40, New Wnd(h).Opacity)
        m.txtOpacity.Text = "250"
        KeyDown(m.txtOpacity)
        ' 250 is clamped to 100, full transparency, which sets the property to 0.
        Assert.Equal("100", m.txtOpacity.Text)
        Assert.Contains("= 0", Prop(h, "_NET_WM_WINDOW_OPACITY"))
    End Sub

    <Fact>
    Sub OnTopMarksTheWindowAboveAndRaisesIt()
        ' A second form is opened after f, so f is not on top before the click.
        Dim other = TestForm("Other-" & f.Text)
        Try
            Assert.NotEqual(h, Topmost())
            m.btnTop.PerformClick()
            Assert.Contains("_NET_WM_STATE_ABOVE", Prop(h, "_NET_WM_STATE"))
            Assert.Equal(h, Topmost())
            m.btnNoTop.PerformClick()
            Assert.DoesNotContain("_NET_WM_STATE_ABOVE", Prop(h, "_NET_WM_STATE"))
        Finally
            other.Dispose()
        End Try
    End Sub

    <Fact>
    Sub CloseEndsTheWindowAndItsSubtree()
        Dim count = m.TreeView.Nodes.Count
        m.btnClose.PerformClick()
        ' Closing is asynchronous. Pumping continues until the form is disposed and xwininfo gives
        ' no map state for h, because the window no longer exists.
        Assert.True(Pump(Function() f.IsDisposed AndAlso Info(h, "Map State") = ""))
        Assert.Null(Node(m.TreeView.Nodes, h))
        ' The status line counts top-level windows, so the count drops by one.
        Assert.EndsWith(count - 1 & "个顶级窗口", m.lblStat.Text)
    End Sub

    <Fact>
    Sub DisplayStateMaximizesMinimizesAndRestores()
        Dim before = XY(h) & " " & Dims(h)
        Dim root = XId("-root", "Window id: ")
        ' Index 1 maximizes: the window must cover the root from 0,0, and the width box shows the
        ' root's width. Index 0 then restores the earlier geometry.
        m.combStatus.SelectedIndex = 1
        Assert.Equal("0,0 " & Dims(root), XY(h) & " " & Dims(h))
        Assert.Equal(Info(root, "Width"), m.txtWidth.Text)
        m.combStatus.SelectedIndex = 0
        Assert.Equal(before, XY(h) & " " & Dims(h))
        ' Index 2 minimizes. WM_STATE becomes Iconic, the window is unmapped, and Wnd reads it
        ' back as Minimum.
        m.combStatus.SelectedIndex = 2
        Assert.Contains("Iconic", Prop(h, "WM_STATE"))
        Assert.Equal("IsUnMapped", Info(h, "Map State"))
        Assert.Equal(Wnd.enumDisplayStatus.Minimum, New Wnd(h).DisplayStatus)
        m.combStatus.SelectedIndex = 0
        Assert.Equal("IsViewable", Info(h, "Map State"))
    End Sub

    <Fact>
    Sub VisibilityUnmapsAndMapsTheWindow()
        m.combVisible.SelectedIndex = 1
        Assert.Equal("IsUnMapped", Info(h, "Map State"))
        m.combVisible.SelectedIndex = 0
        Assert.Equal("IsViewable", Info(h, "Map State"))
    End Sub

    <Fact>
    Sub EnabledIsReadBack()
        ' Index 1 disables and index 0 enables the window. The state is checked through a new Wnd,
        ' not the combo.
        m.combEnable.SelectedIndex = 1
        Assert.False(New Wnd(h).Enable)
        m.combEnable.SelectedIndex = 0
        Assert.True(New Wnd(h).Enable)
    End Sub

    <Fact>
    Sub WndMgrsOwnOpacityAndOnTop()
        ' TrackBar2 and txtStat drive WndMgr's own opacity. An empty box sets 0, which xprop shows
        ' as full opacity, UInteger.MaxValue.
        m.TrackBar2.Value = 30
        Assert.Equal(30, New Wnd(m.Handle).Opacity)
        Assert.Equal("30", m.txtStat.Text)
        m.txtStat.Text = ""
        KeyDown(m.txtStat)
        Assert.Equal(0, m.TrackBar2.Value)
        Assert.Contains("= " & UInteger.MaxValue, Prop(Outer(m), "_NET_WM_WINDOW_OPACITY"))
        m.chekTopmost.Checked = True
        Assert.True(m.TopMost)
    End Sub

    <Fact>
    Sub WndSetsAParentAndBringsAWindowToTop()
        Dim other = TestForm("Other-" & f.Text)
        Try
            Dim c = Outer(other.Controls(0))
            ' Setting Parent reparents the other form's button under h, as the parent id from
            ' xwininfo confirms.
            Dim w As New Wnd(c) With {.Parent = New Wnd(h)}
            Assert.Equal(h, XId("-children -id " & c.ToString, "Parent window id: "))
            ' BringToTop must raise h above the other form, which was opened later.
            Call New Wnd(h).BringToTop()
            Assert.Equal(h, Topmost())
        Finally
            other.Dispose()
        End Try
    End Sub
End Class
