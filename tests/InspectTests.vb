Imports System.Reflection

''' <summary>
''' Checks what the property panel shows when a node is picked, comparing each field with xwininfo,
''' /proc or this process, and how it copes with a window whose process, file or window is gone.
''' </summary>
Public Class InspectTests
    <Fact>
    Sub SelectingATopLevelWindowShowsItsProperties()
        Dim f = TestForm("Inspect-" & Guid.NewGuid().ToString("N"))
        Dim m = Main()
        Try
            Dim h = Outer(f)
            Pick(m, Node(m.TreeView.Nodes, f.Text))
            Assert.Equal(f.Text, m.txtText.Text)
            Assert.Equal(h.ToString, m.lblHandle.Text)
            ' The newline and indent anchor the pattern on xwininfo's own Class line.
            Assert.Equal(Info(h, "\n\s+Class"), m.lblClassName.Text)
            Assert.Equal(Process.GetCurrentProcess().ProcessName, m.lblProcess.Text)
            Assert.Equal(SelfExe(), m.linkFile.Text)
            Assert.Equal(Info(h, "Absolute upper-left X"), m.txtAbsX.Text)
            Assert.Equal(Info(h, "Absolute upper-left Y"), m.txtAbsY.Text)
            ' For a top-level window the relative position equals the absolute one.
            Assert.Equal(m.txtAbsX.Text & "," & m.txtAbsY.Text, m.txtRelX.Text & "," & m.txtRelY.Text)
            Assert.Equal(Dims(h), m.txtWidth.Text & "x" & m.txtHeight.Text)
            ' An untouched window shows 0, meaning no transparency.
            Assert.Equal("0", m.txtOpacity.Text)
            Assert.Equal({"正常", "可见", "启用", ""}, {m.combStatus.Text, m.combVisible.Text, m.combEnable.Text, m.txtKey.Text})
            ' The boss-key and opacity panels are open only for top-level windows; a child leaves
            ' both disabled.
            Assert.True(m.panelBossk.Enabled AndAlso m.Panel1.Enabled)
        Finally
            m.Dispose() : f.Dispose()
        End Try
    End Sub

    ''' <summary>Starts sh -c cmd, in which xclip makes a window, and gives that window a title and
    ''' maps it. xclip forks once it has connected, so X keeps the pid of its first process.</summary>
    Function Clip(ByVal cmd As String, ByVal title As String) As IntPtr
        ' The new window is found as the change at the top of the stack, so the stack is read
        ' before and after the start.
        Dim top = Topmost()
        Process.Start(New ProcessStartInfo("sh", "-c """ & cmd & """") With {.UseShellExecute = False})
        Pump(Function() Topmost() <> top)
        Dim h = Topmost()
        ' The window is titled and mapped because the default filters leave out untitled and
        ' hidden windows.
        Run("xdotool", "set_window --name " & title & " " & h.ToString)
        Run("xdotool", "windowmap --sync " & h.ToString)
        Return h
    End Function

    <Fact>
    Sub AProcessOrFileThatCannotBeReadLeavesOnlyThoseFieldsEmpty()
        Dim f = TestForm("Read-" & Guid.NewGuid().ToString("N"))
        ' The first xclip process has ended; the second is a zombie (sh became sleep, which does
        ' not reap it), whose name can be read but not its executable.
        Dim ended = Clip("xclip -i </dev/null >/dev/null", "Ended-" & f.Text)
        Dim zombie = Clip("xclip -i -selection secondary </dev/null >/dev/null & exec sleep 60", "Zombie-" & f.Text)
        Dim m = Main()
        Try
            For Each w In {ended, zombie}
                ' Picking f first fills every field, so empty fields after picking w show that
                ' they were cleared and not left over.
                Pick(m, Node(m.TreeView.Nodes, f.Text))
                Pick(m, Node(m.TreeView.Nodes, w))
                ' The ended process gives neither a name nor a file, and the zombie gives its name
                ' but no file. xclip's windows are 1x1.
                Assert.Equal({If(w = zombie, "xclip", ""), "", "1x1"}, {m.lblProcess.Text, m.linkFile.Text, m.txtWidth.Text & "x" & m.txtHeight.Text})
            Next
            Assert.Equal("", New Wnd(zombie).ExeFile)
        Finally
            m.Dispose() : f.Dispose()
            ' The xclip windows are not this process's forms, so they are killed through X.
            Run("xdotool", "windowkill " & ended.ToString) : Run("xdotool", "windowkill " & zombie.ToString)
        End Try
    End Sub

    <Fact>
    Sub AChildWindowIsPlacedInItsTopLevelWindowWithoutBossKeyOrOpacity()
        Dim f = TestForm("Child-" & Guid.NewGuid().ToString("N"))
        Dim m = Main()
        Try
            Dim h = Outer(f), c = Outer(f.Controls(0))
            Pick(m, Node(Node(m.TreeView.Nodes, f.Text).Nodes, c))
            ' The relative boxes hold the child's absolute position minus that of its top-level
            ' window.
            Assert.Equal(CInt(Info(c, "Absolute upper-left X")) - CInt(Info(h, "Absolute upper-left X")), CInt(m.txtRelX.Text))
            Assert.Equal(CInt(Info(c, "Absolute upper-left Y")) - CInt(Info(h, "Absolute upper-left Y")), CInt(m.txtRelY.Text))
            Assert.False(m.panelBossk.Enabled OrElse m.Panel1.Enabled)
        Finally
            m.Dispose() : f.Dispose()
        End Try
    End Sub

    <Fact>
    Sub AWindowClosedAfterTheSnapshotLeavesTheTree()
        Dim f = TestForm("Gone-" & Guid.NewGuid().ToString("N"))
        Dim m = Main()
        Try
            ' The node is taken before the form goes, so it still holds the Wnd of a window that
            ' no longer exists.
            Dim nd = Node(m.TreeView.Nodes, f.Text), h = Outer(f)
            f.Dispose()
            Pump(Function() Info(h, "Map State") = "")
            ' Picking the gone window raises a 提示 box and removes its node, which leaves nothing
            ' selected and the handle label empty.
            Assert.Equal({"提示"}, Modal(Sub() Pick(m, nd)))
            Assert.Null(Node(m.TreeView.Nodes, h))
            Assert.Equal("", m.lblHandle.Text)
            Assert.Null(m.TreeView.SelectedNode)
        Finally
            m.Dispose()
        End Try
    End Sub

    <Fact>
    Sub TheFileLinkRunsExplorerWithSelect()
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        ' A fake explorer script put first on PATH writes its arguments to a file, so the test
        ' sees what the link runs.
        IO.File.WriteAllText(dir & "/explorer", "#!/bin/sh" & vbLf & "echo ""$@"" > " & dir & "/args" & vbLf)
        Run("chmod", "+x " & dir & "/explorer")
        Dim path = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", dir & ":" & path)
        Dim f = TestForm("Link-" & Guid.NewGuid().ToString("N"))
        Dim m = Main()
        Try
            Pick(m, Node(m.TreeView.Nodes, f.Text))
            ' OnLinkClicked is protected, so it is invoked by reflection with the first link, as a
            ' click would raise it.
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m.linkFile, {New LinkLabelLinkClickedEventArgs(m.linkFile.Links(0))})
            Assert.True(Pump(Function() IO.File.Exists(dir & "/args")))
            ' The file can exist before echo has written to it, so the test also waits for
            ' content.
            Pump(Function() IO.File.ReadAllText(dir & "/args").Length > 0)
            Assert.Equal("/select," & SelfExe(), IO.File.ReadAllText(dir & "/args").Trim())
        Finally
            ' PATH is restored so that later tests run the real tools.
            Environment.SetEnvironmentVariable("PATH", path)
            m.Dispose() : f.Dispose()
        End Try
    End Sub

    <Fact>
    Sub WndReadsModuleFileChildrenAndDesktop()
        Dim f = TestForm("Read-" & Guid.NewGuid().ToString("N"))
        Try
            Dim w As New Wnd(Outer(f))
            Assert.Equal(SelfExe(), w.ModuleFileName)
            Assert.True(w.HasChild)
            Assert.False(New Wnd(f.Controls(0).Handle).HasChild)
            ' GetDesk gives the root window.
            Assert.Equal(XId("-root", "Window id: "), Wnd.GetDesk().Handle)
        Finally
            f.Dispose()
        End Try
    End Sub
End Class
