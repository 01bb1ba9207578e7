' Helpers for the tests: pumping the message loop until X shows a change, closing modal boxes,
' and asking the X server itself (xwininfo, xprop) what it holds.
Imports System.Text.RegularExpressions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Ui
    ''' <summary>Pumps messages until cond holds or ms pass; returns cond.</summary>
    Function Pump(ByVal cond As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If cond() Then Return True
            Threading.Thread.Sleep(10)
        Loop While sw.ElapsedMilliseconds < ms
        Return cond()
    End Function

    ''' <summary>Runs action; each modal form it opens is answered (by default closed), and their
    ''' captions returned.</summary>
    Function Modal(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim captions As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal Then captions.Add(f.Text) : If answer Is Nothing Then f.Close() Else answer(f)
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Return captions
    End Function

    ''' <summary>Runs an X client tool and returns what it printed.</summary>
    Function Run(ByVal exe As String, ByVal args As String) As String
        Dim p = Process.Start(New ProcessStartInfo(exe, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim s = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return s
    End Function

    ''' <summary>A number that xwininfo prints for window h, such as "Absolute upper-left X".</summary>
    Function Info(ByVal h As IntPtr, ByVal field As String) As String
        Return Regex.Match(Run("xwininfo", "-id " & h.ToString), field & ":\s*(.*)").Groups(1).Value.Trim()
    End Function

    ''' <summary>Window h's size as xwininfo prints it, "WidthxHeight".</summary>
    Function Dims(ByVal h As IntPtr) As String
        Return Info(h, "Width") & "x" & Info(h, "Height")
    End Function

    ''' <summary>What xprop says of property name on window h.</summary>
    Function Prop(ByVal h As IntPtr, ByVal name As String) As String
        Return Run("xprop", "-id " & h.ToString & " " & name)
    End Function

    ''' <summary>The top-level window on top of the stack.</summary>
    Function Topmost() As IntPtr
        Return XId("-root -children", "\n\s+")
    End Function

    ''' <summary>Presses a key (Enter unless named) in a box, as the program's KeyDown handlers
    ''' see it.</summary>
    Sub KeyDown(ByVal box As Control, Optional ByVal key As Keys = Keys.Enter)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>The first window id that xwininfo prints after the pattern label.</summary>
    Function XId(ByVal args As String, ByVal label As String) As IntPtr
        Dim m = Regex.Match(Run("xwininfo", args), label & "0x(\w+)")
        Return If(m.Success, New IntPtr(Convert.ToInt64(m.Groups(1).Value, 16)), IntPtr.Zero)
    End Function

    ''' <summary>The X window of a control that carries its title: the parent of its client window.</summary>
    Function Outer(ByVal f As Control) As IntPtr
        Return XId("-children -id " & f.Handle.ToString, "Parent window id: ")
    End Function

    ''' <summary>Where /proc says this process's executable is.</summary>
    Function SelfExe() As String
        Return Run("readlink", "/proc/" & Process.GetCurrentProcess().Id & "/exe").Trim()
    End Function

    ''' <summary>A shown form of the test's own, with a titled button as its child window.</summary>
    Function TestForm(ByVal title As String) As Form
        Dim f As New Form With {.Text = title}
        f.Controls.Add(New Button With {.Text = "Btn" & title})
        f.Show()
        Pump(Function() Info(Outer(f), "Map State") = "IsViewable")
        Return f
    End Function

    ''' <summary>WndMgr's main form, shown as the program shows it, with its first snapshot.</summary>
    Function Main() As frmMain
        Dim m As New frmMain()
        ' Mono's NotifyIcon(IContainer) does not join the container, so the form's Dispose leaves
        ' its tray icon to a finalizer, which hangs the X connection at unload.
        AddHandler m.Disposed, Sub() m.NotifyIcon1.Dispose()
        m.Show()
        Pump(Function() m.lblStat.Text.Contains("快照"))
        Return m
    End Function

    ''' <summary>Starts trayer, which holds Mono's tray icons, unless a tray runs.</summary>
    Sub Tray()
        If Not Run("xwininfo", "-root -children").Contains("(""panel"" ""trayer"")") Then
            Process.Start("trayer", "--edge top --align right --widthtype pixel --width 200")
            Pump(Function() Run("xwininfo", "-root -children").Contains("(""panel"" ""trayer"")"))
        End If
    End Sub

    ''' <summary>Double-clicks a tray icon on the X server: Mono's window for it, which the tray
    ''' holds.</summary>
    Sub DoubleClick(ByVal icon As NotifyIcon)
        Dim f = GetType(NotifyIcon).GetField("window", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(icon)
        Dim hwnd = GetType(Form).Assembly.GetType("System.Windows.Forms.Hwnd").GetMethod("ObjectFromHandle").Invoke(Nothing, {CType(f, Form).Handle})
        Dim w = CType(hwnd.GetType().GetProperty("WholeWindow").GetValue(hwnd), IntPtr)
        Assert.True(Pump(Function() Info(w, "Map State") = "IsViewable"))
        Run("xdotool", "mousemove --window " & w.ToString & " 5 5 click --repeat 2 --delay 80 1")
    End Sub

    ''' <summary>Selects nd as a click does, even where Mono has selected it already.</summary>
    Sub Pick(ByVal m As frmMain, ByVal nd As TreeNode)
        m.TreeView.SelectedNode = Nothing
        m.TreeView.SelectedNode = nd
    End Sub

    Function Node(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        Return nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) n.Text = text)
    End Function

    Function Node(ByVal nodes As TreeNodeCollection, ByVal h As IntPtr) As TreeNode
        Return nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) CType(n.Tag, Wnd).Handle = h)
    End Function
End Module
