Imports System.Reflection

Public Class TrayTests
    Implements IDisposable

    ' A title longer than the 63 characters that a tray tip holds.
    ReadOnly f As Form = TestForm("Boss-" & Guid.NewGuid().ToString("N") & Guid.NewGuid().ToString("N"))
    ReadOnly h As IntPtr = Outer(f)
    ReadOnly m As frmMain

    Sub New()
        Tray() ' before WndMgr's own tray icon is made
        m = Main()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        m.Dispose() : f.Dispose()
    End Sub

    ''' <summary>The tray icons that frmMain keeps for the windows it hid.</summary>
    Function Icons() As Dictionary(Of IntPtr, NotifyIcon)
        Return CType(GetType(frmMain).GetField("Wnd_Notify", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), Dictionary(Of IntPtr, NotifyIcon))
    End Function

    ''' <summary>Types key in 老板键 for the window w.</summary>
    Sub BossKey(ByVal w As IntPtr, ByVal key As Keys)
        Pick(m, Node(m.TreeView.Nodes, w))
        KeyDown(m.txtKey, key)
    End Sub

    Function Press(ByVal key As String, ByVal state As String) As Boolean
        Run("xdotool", "key ctrl+" & key)
        Return Pump(Function() Info(h, "Map State") = state)
    End Function

    Function Bytes(ByVal i As Drawing.Icon) As Byte()
        Dim s As New IO.MemoryStream()
        i.Save(s)
        Return s.ToArray()
    End Function

    <Fact>
    Sub TheBossKeyHidesTheWindowToTheTrayAndBringsItBack()
        BossKey(h, Keys.F)
        Assert.True(Press("f", "IsUnMapped"))
        Assert.Equal(Bytes(Global.WndMgr.My.Resources.A), Bytes(Icons()(h).Icon))
        Assert.True(Press("f", "IsViewable"))
        Assert.Empty(Icons())
        Pick(m, Node(m.TreeView.Nodes, h))
        Assert.Equal("F", m.txtKey.Text)
    End Sub

    <Fact>
    Sub TheSameKeyForASecondWindowIsAConflict()
        Dim other = TestForm("Other-" & f.Text)
        Try
            m.conmRefresh.PerformClick()
            BossKey(h, Keys.G)
            Assert.Equal({"热键冲突"}, Modal(Sub() BossKey(Outer(other), Keys.G)))
            Assert.Equal("", m.txtKey.Text)
            Pick(m, Node(m.TreeView.Nodes, h))
            Assert.Equal("G", m.txtKey.Text)
        Finally
            other.Dispose()
        End Try
    End Sub

    <Fact>
    Sub ADoubleClickOnItsTrayIconBringsAHiddenWindowBack()
        BossKey(h, Keys.H)
        Assert.True(Press("h", "IsUnMapped"))
        DoubleClick(Icons()(h))
        Assert.True(Pump(Function() Info(h, "Map State") = "IsViewable"))
        Assert.Empty(Icons())
    End Sub

    <Fact>
    Sub ClosingWndMgrHidesItToItsTrayIcon()
        Dim w = Outer(m)
        Call New Wnd(w).Close()
        Assert.True(Pump(Function() Info(w, "Map State") = "IsUnMapped"))
        Assert.False(m.IsDisposed)
        m.itemShow.PerformClick()
        Assert.True(Pump(Function() Info(w, "Map State") = "IsViewable"))
        Call New Wnd(w).Close()
        Assert.True(Pump(Function() Info(w, "Map State") = "IsUnMapped"))
        DoubleClick(m.NotifyIcon1)
        Assert.True(Pump(Function() Info(w, "Map State") = "IsViewable"))
    End Sub
End Class

Public Class ExitTests
    <Fact>
    Sub ExitFromTheContextMenuEndsTheProgram()
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WndMgr.exe")
        Dim f = TestForm("0Exit-" & Guid.NewGuid().ToString("N")), h = Outer(f)
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
        Try
            Dim w = IntPtr.Zero
            Assert.True(Pump(Function()
                                 w = XId("-root -children", "(?=\w+ ""WndMgr-)")
                                 Return w <> IntPtr.Zero
                             End Function, 30000))
            ' Once the tree is filled, the first node is this test's window: pick it and type X
            ' in 老板键 (BackSpace first, so that X changes the box), until Ctrl+X hides it.
            Assert.True(Pump(Function()
                                 Run("xdotool", "mousemove --window " & w.ToString & " 40 9 click 1 mousemove --window " & w.ToString & " 660 545 click 1 key BackSpace x ctrl+x")
                                 Return Pump(Function() Info(h, "Map State") = "IsUnMapped", 1000)
                             End Function, 30000))
            ' The context menu opens once the program handles input: right-click until it does.
            Assert.True(Pump(Function()
                                 Run("xdotool", "mousemove --window " & w.ToString & " 100 300 click 3")
                                 Return Pump(Function() Topmost() <> w, 1000)
                             End Function, 30000))
            Assert.False(p.HasExited)
            Run("xdotool", "mousemove --window " & Topmost().ToString & " 30 35 click 1") ' 退出, the second item
            ' Its exit code is not asked: Mono's finalizers may throw while End ends the process.
            Assert.True(p.WaitForExit(10000))
            Assert.Equal("IsViewable", Info(h, "Map State"))
        Finally
            f.Dispose()
            If Not p.HasExited Then p.Kill()
        End Try
    End Sub
End Class
