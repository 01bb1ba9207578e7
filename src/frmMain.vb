' Takes a snapshot of the desktop's top-level windows and their descendants into a TreeView, shows
' the selected window's properties and writes each edit back through the Wnd class. Every tree
' node's Tag holds its Wnd, and the edit handlers read TreeView.SelectedNode and return early when
' it is Nothing, which ClearProperty relies on before each reload. A Ctrl+key hotkey can be
' registered on this form for a top-level window, using that window's handle as the hotkey id and
' recording it in Wnd_HotK. WndProc receives the hotkey and toggles the window between hidden with
' its own tray icon (kept in Wnd_Notify) and shown. Closing the form by the user only hides it.
' The exit items restore every hidden window before ending the process.
Option Strict On
Imports WndMgr.Wnd
Imports System.Runtime.InteropServices
Public Class frmMain

#Region "热键操作"
    'API声明
    <DllImport("User32.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Shared Function RegisterHotKey(ByVal h As IntPtr, ByVal id As Integer, _
                                           ByVal modk As UInt32, ByVal vk As UInt32) _
                                           As Integer
    End Function
    <DllImport("User32.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Shared Function UnregisterHotKey(ByVal h As IntPtr, ByVal id As Integer) _
                                             As Integer
    End Function
    '热键与窗口句柄的 映射
    '使用窗口句柄作为热键的 id，以区分希望操作的窗口
    Private Wnd_HotK As New Dictionary(Of IntPtr, UInt32)
    'Ctrl+X有两种实现方法：
    '一种是 Ctrl+A~Z，需要另外判断
    '另一种是 VK_CONTROL+VK_X
    'RegisterHotKey 中 Ctrl 修饰键的值是 2
    Private Const CtrKey As UInt32 = 2
#End Region

#Region "托盘操作"
    'API使用Dictionary这里使用Wnd的Collection不行，因为移除需要对象
    Private Wnd_Notify As New Dictionary(Of IntPtr, NotifyIcon)
#End Region

#Region "组件事件"
    '塞选顶级并排序有以下四种情况：
    '①塞选掉无标题窗口和隐藏窗口(通用调用VB篇p.36)
    '②塞选掉无标题窗口
    '③塞选掉隐藏窗口
    '④都不塞选
    '塞选排序单一独立化
    Private Function TopSource(ByVal blank As Boolean, ByVal invisible As Boolean) As IOrderedEnumerable(Of Wnd)
        ' Each branch filters this one list and sorts by title. blank=True keeps untitled windows
        ' and invisible=True keeps hidden ones, so the two checkboxes act as "include" switches.
        Dim ParentList As List(Of Wnd) = Wnd.GetAllTopLevelWnds

        ' Example: with both boxes unchecked, a visible window with an empty title and a hidden
        ' window titled "X" are both dropped.
        If blank = False AndAlso invisible = False Then
            Return From W As Wnd In ParentList Where W.Text.Length > 0 AndAlso W.Visible = True _
            Order By W.Text

        ElseIf blank = False AndAlso invisible = True Then
            Return From W As Wnd In ParentList Where W.Text.Length > 0 _
            Order By W.Text

        ElseIf blank = True AndAlso invisible = False Then
            Return From W As Wnd In ParentList Where W.Visible = True _
            Order By W.Text

        Else
            Return From W As Wnd In ParentList Order By W.Text
        End If
    End Function

    '以标题为节点填充TreeView
    '发生三个事件，进行三次填充，①加载时 ②选项改变时 ③按键刷新
    Private Sub FillTops()
        ' Old nodes and their Wnd tags are discarded here. ReloadTree has already cleared the
        ' selection, so no edit handler points at a removed node.
        TreeView.Nodes.Clear()

        For Each W In TopSource(cheBlank.Checked, cheVisible.Checked)
            ' Lets queued messages, including clicks on this form, be handled between nodes while
            ' a large snapshot is filled.
            Application.DoEvents()

            Dim nd As New TreeNode()
            ' The placeholder only changes the node's caption. The Tag keeps the real Wnd, so
            ' txtText still shows an empty title.
            If W.Text.Length = 0 Then
                nd.Text = "(无标题)"
            Else
                nd.Text = W.Text
            End If

            nd.Tag = W

            TreeView.Nodes.Add(nd)
        Next
    End Sub

    '塞选排序单一独立化
    Private Function ChildSource(ByVal Parent As Wnd, ByVal blank As Boolean, ByVal invisible As Boolean) As IOrderedEnumerable(Of Wnd)
        ' Applies the same four filter cases as TopSource to the list that Parent.Children
        ' returns.
        Dim ChildList As List(Of Wnd) = Parent.Children

        If blank = False AndAlso invisible = False Then
            Return From W As Wnd In ChildList Where W.Text.Length > 0 AndAlso W.Visible = True _
            Order By W.Text

        ElseIf blank = False AndAlso invisible = True Then
            Return From W As Wnd In ChildList Where W.Text.Length > 0 _
            Order By W.Text

        ElseIf blank = True AndAlso invisible = False Then
            Return From W As Wnd In ChildList Where W.Visible = True _
            Order By W.Text

        Else
            Return From W As Wnd In ChildList Order By W.Text
        End If
    End Function

    '以父子关系递归填充TreeView，作为TreeView的childties,
    Private Sub FillChildren(ByVal nd As TreeNode)
        ' Builds the subtree depth first. Only windows that pass the filter are recursed into, so
        ' a filtered-out child hides all of its descendants, even ones that would pass.
        nd.Nodes.Clear()

        For Each W In ChildSource(CType(nd.Tag, Wnd), cheBlank.Checked, cheVisible.Checked)
            Application.DoEvents()

            Dim ndChild As New TreeNode()

            If W.Text.Length = 0 Then
                ndChild.Text = "(无标题)"
            Else
                ndChild.Text = W.Text
            End If

            ndChild.Tag = W

            nd.Nodes.Add(ndChild)

            ' The recursion depth equals the nesting depth of the windows below this node.
            FillChildren(ndChild)
        Next
    End Sub

    '满足条件窗口放入树
    Private Sub FillTree()

        ' The cursor, progress bar and status are set and pumped by DoEvents before the long fill,
        ' so they paint first.
        Me.Cursor = Cursors.WaitCursor
        ProgressBar.Visible = True
        lblStat.Text = "加载窗口数据"
        Application.DoEvents()

        ' BeginUpdate/EndUpdate stop the tree from redrawing after every added node.
        TreeView.BeginUpdate()

        FillTops()

        For Each nd As TreeNode In TreeView.Nodes
            FillChildren(nd)
        Next

        TreeView.EndUpdate()

        Me.Cursor = Cursors.Default
        ProgressBar.Visible = False

        ' The count covers top-level nodes only, not their descendants.
        lblStat.Text = Date.Now.ToLocalTime.ToString & Space(2) & "快照" & Space(5) & TreeView.Nodes.Count.ToString & "个顶级窗口"
    End Sub

    '清除TreeSelect之外是所有属性
    '加载时，作为初始化采用
    Private Sub ClearProperty()
        ' Clearing the selection first makes the change handlers raised by the resets below (text,
        ' trackbar, combos) return early instead of writing these blank values to the last
        ' selected window.
        TreeView.SelectedNode = Nothing
        txtText.Clear()
        TableLayoutPane.Enabled = False
        lblHandle.Text = String.Empty
        lblClassName.Text = String.Empty
        lblProcess.Text = String.Empty
        linkFile.Text = String.Empty
        txtAbsX.Clear()
        txtAbsY.Clear()
        txtRelX.Clear()
        txtRelY.Clear()
        txtWidth.Clear()
        txtHeight.Clear()
        TrackBar1.Value = 0
        txtOpacity.Text = "0"
        combStatus.SelectedIndex = -1
        combVisible.SelectedIndex = -1
        combEnable.SelectedIndex = -1
        txtKey.Clear()
    End Sub

    '加载、选项改变、刷新时重新填充
    Private Sub ReloadTree(sender As Object, e As EventArgs) Handles Me.Shown, cheBlank.CheckedChanged, cheVisible.CheckedChanged, conmRefresh.Click
        ' Runs on first show, on either filter checkbox and on refresh. The properties are cleared
        ' before the tree is rebuilt.
        ClearProperty()
        FillTree()
    End Sub

#Region "属性展示"
    ''' <summary>
    ''' The selection is already set when this runs, so each assignment below also raises its
    ''' control's change handler. Those handlers write the same title, opacity, status, visibility
    ''' and enabled state back to the window, and any new handler must tolerate this.
    ''' </summary>
    Private Sub FillProperty(ByVal W As Wnd)
        txtText.Text = W.Text
        lblHandle.Text = W.Handle.ToString
        lblClassName.Text = W.ClassName
        ' A process that cannot be read, such as a protected one, leaves these two fields empty;
        ' the fields below are filled all the same.
        lblProcess.Text = String.Empty
        linkFile.Text = String.Empty
        Try
            lblProcess.Text = W.Process.ProcessName
            linkFile.Text = W.ExeFile
        Catch ex As Exception
        End Try
        txtAbsX.Text = W.AbsLocation.X.ToString
        txtAbsY.Text = W.AbsLocation.Y.ToString
        txtRelX.Text = W.RelLocation.X.ToString
        txtRelY.Text = W.RelLocation.Y.ToString
        txtWidth.Text = W.Size.Width.ToString
        txtHeight.Text = W.Size.Height.ToString
        Try
            ' If reading Opacity throws, or the value lies outside the trackbar's range, 0 is
            ' shown instead.
            TrackBar1.Value = W.Opacity
        Catch ex As Exception
            TrackBar1.Value = 0
        End Try

        '其中有一种不能确定：-1，先判断好教
        Select Case W.DisplayStatus
            ' Any other status leaves combStatus at the index it already had, for example -1 after
            ' ClearProperty.
            Case enumDisplayStatus.Normal
                combStatus.SelectedIndex = 0
            Case enumDisplayStatus.Maximum
                combStatus.SelectedIndex = 1
            Case enumDisplayStatus.Minimum
                combStatus.SelectedIndex = 2
        End Select

        If W.Visible = True Then
            ' Index 0 means shown and 1 means hidden, the same mapping
            ' combVisible_SelectedIndexChanged uses.
            combVisible.SelectedIndex = 0
        Else
            combVisible.SelectedIndex = 1
        End If

        If W.Enable = True Then
            ' Index 0 means enabled and 1 means disabled, matching
            ' combEnable_SelectedIndexChanged.
            combEnable.SelectedIndex = 0
        Else
            combEnable.SelectedIndex = 1
        End If

        '如果用户已经绑定热键，直接显示
        If Wnd_HotK.ContainsKey(W.Handle) = True Then
            '热键内部以32位无符号整型的VK码存储
            txtKey.Text = System.Enum.GetName(GetType(Keys), Wnd_HotK(W.Handle))
        Else
            txtKey.Clear()
        End If
    End Sub
#End Region

    '一般属性被修改时，必定经过这个过程来触发
    '分开处理大大降低了异常的处理难度，每个异常都是已知的
    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        Dim W As Wnd = CType(e.Node.Tag, Wnd)

        ' The snapshot goes stale as windows close. A closed window is found only when its node is
        ' selected, and the node is then removed with its subtree.
        If W.Exist = False Then
            MessageBox.Show("选定窗口已关闭。", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Node.Remove()

            ClearProperty()

            lblStat.Text = Date.Now.ToLocalTime.ToString & Space(2) & "快照" & Space(5) & TreeView.Nodes.Count.ToString & "个顶级窗口"
            Return
        End If

        '子窗口不提供老板键和不透明度设置
        If W.HasParent = True Then
            ' Child windows get no hotkey or opacity panel. The property panel is disabled for any
            ' window belonging to this form itself, so the tool cannot edit or hide its own
            ' windows.
            panelBossk.Enabled = False
            Panel1.Enabled = False
            If W.Root.Handle = Me.Handle Then
                TableLayoutPane.Enabled = False
            Else
                TableLayoutPane.Enabled = True
            End If
        Else
            panelBossk.Enabled = True
            Panel1.Enabled = True
            If W.Handle = Me.Handle Then
                TableLayoutPane.Enabled = False
            Else
                TableLayoutPane.Enabled = True
            End If
        End If

        ' A failure part way through leaves the fields filled so far and keeps old values in the
        ' rest.
        Try
            FillProperty(W)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        ' TextChanged fires on every keystroke, so the window title and node caption are rewritten
        ' once per character.
        If TreeView.SelectedNode Is Nothing Then
        Else
            Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)
            W.Text = txtText.Text
            TreeView.SelectedNode.Text = W.Text
        End If
    End Sub

    Private Sub txtNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHeight.KeyPress, txtWidth.KeyPress, txtAbsY.KeyPress, txtAbsX.KeyPress, txtRelY.KeyPress, txtRelX.KeyPress
        Dim txt As TextBox = CType(sender, TextBox)
        'isdigit针对输入为合法数字，而不考虑大小，keychar也可以是键码

        If Char.IsDigit(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse (e.KeyChar = "-"c And txt.TextLength = 0) Then
        Else
            e.Handled = True
        End If
    End Sub

    '数值验证(绝对相对尺寸)
    Private Function Vali(ByVal txtB As TextBox) As Boolean
        Try
            ' Normalizes through Int32. For example "007" becomes "7", while "", a lone "-" or
            ' anything beyond 2147483647 throws and shows the message.
            txtB.Text = Convert.ToInt32(txtB.Text).ToString
            Return True
        Catch ex As Exception
            MessageBox.Show("请重新输入。", "值不可用", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtB.Focus()
            txtB.SelectAll()
            Return False
        End Try
    End Function

'属性变更(绝对相对尺寸)
    Private Sub txtAbs_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAbsX.Leave, txtAbsY.Leave
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        If Vali(CType(sender, TextBox)) = False Then
            Return
        End If

        ' Both coordinates are read, so editing X alone keeps the Y shown in its box.
        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)
        Dim Location As Point

        Location.X = Convert.ToInt32(txtAbsX.Text)
        Location.Y = Convert.ToInt32(txtAbsY.Text)

        '权限不够的话，采用过程
        '无权限的话，是不能捕捉错误，必须点确定的，因此需要手动捕捉异常，设置过程
        Try
            W.AbsLocation = Location
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' The relative fields are re-read from the window after the move, so they show its real
        ' position even when the set failed.
        txtRelX.Text = W.RelLocation.X.ToString
        txtRelY.Text = W.RelLocation.Y.ToString
    End Sub

    Private Sub txtAbs_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAbsY.KeyDown, txtAbsX.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter applies the edit at once through the same handler, which never uses e, so
            ' passing Nothing is harmless.
            txtAbs_Leave(sender, Nothing)
        End If
    End Sub

    '属性变更(相对尺寸)
    Private Sub txtRel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelX.Leave, txtRelY.Leave
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        If Vali(CType(sender, TextBox)) = False Then
            Return
        End If

        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)
        Dim Location As Point

        Location.X = Convert.ToInt32(txtRelX.Text)
        Location.Y = Convert.ToInt32(txtRelY.Text)

        Try
            W.RelLocation = Location
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' The absolute fields are refreshed from the window, as in txtAbs_Leave.
        txtAbsX.Text = W.AbsLocation.X.ToString
        txtAbsY.Text = W.AbsLocation.Y.ToString
    End Sub

    Private Sub txtRel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRelY.KeyDown, txtRelX.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtRel_Leave(sender, Nothing)
        End If
    End Sub

'属性变更(尺寸)
    Private Sub txtSize_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.Leave, txtHeight.Leave
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        If Vali(CType(sender, TextBox)) = False Then
            Return
        End If

        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)
        Dim Size As Dimension

        ' Both width and height are sent together, so changing one keeps the other as shown.
        Size.Width = Convert.ToInt32(txtWidth.Text)
        Size.Height = Convert.ToInt32(txtHeight.Text)


        Try
            W.Size = Size
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Me.Activate() '激活页面，否则属性修改便无效
    End Sub

    Private Sub txtSize_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWidth.KeyDown, txtHeight.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSize_Leave(sender, Nothing)
        End If
    End Sub

    '不透明度改变
    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)

        Try
            ' A failed opacity write is ignored silently. Finally keeps the text box in step with
            ' the trackbar either way.
            W.Opacity = TrackBar1.Value
        Catch ex As Exception

        Finally
            txtOpacity.Text = TrackBar1.Value.ToString
        End Try
    End Sub

    '不透明度frac
    Private Sub txtOpacity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOpacity.KeyPress, txtStat.KeyPress
        ' Also filters txtStat. No minus sign is allowed here because ValiOp parses as unsigned.
        If Char.IsDigit(e.KeyChar) OrElse e.KeyChar = ControlChars.Back Then
            '仅仅判断是数字与退格
        Else
            e.Handled = True
        End If
    End Sub
    '不透明度数值验证(与Vali不同：空值视为0，只接受无符号整数)
    Private Function ValiOp(ByVal txtB As TextBox) As Boolean
        ' An empty box counts as 0 rather than as an error.
        If txtB.TextLength = 0 Then
            txtB.Text = "0"
        End If

        Try
            ' Example: "0050" becomes "50", while "5000000000" overflows UInt32 and shows the
            ' message.
            txtB.Text = Convert.ToUInt32(txtB.Text).ToString
            Return True
        Catch ex As Exception
            MessageBox.Show("请重新输入。", "值不可用", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtB.Focus()
            txtB.SelectAll()
            Return False
        End Try
    End Function

    Private Sub txtOpacity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOpacity.Leave
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        If ValiOp(txtOpacity) = False Then
            Return
        End If

        ' Values are clamped rather than rejected, so "150" becomes "100".
        If Convert.ToUInt32(txtOpacity.Text) > 100 Then
            txtOpacity.Text = "100"
        End If


        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)

        Try
            W.Opacity = Convert.ToInt32(txtOpacity.Text)
        Catch ex As Exception

        Finally
            ' If this changes the trackbar's value, TrackBar1_ValueChanged runs and applies the
            ' opacity again.
            TrackBar1.Value = Convert.ToInt32(txtOpacity.Text)
        End Try
    End Sub

    Private Sub txtOpacity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpacity.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtOpacity_Leave(sender, Nothing)
        End If

    End Sub

    '保持最前设置与取消
    Private Sub btnTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTop.Click
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)

        Try
            ' A failure, such as a window that refuses the change, is reported but the selection
            ' stays.
            W.TopMost(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
    Private Sub btnNoTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNoTop.Click
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)

        Try
            W.TopMost(False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    '由于窗口关闭后无其叶节点，因此必须选中根节点 Root.Remove
    Private Function rootNode(ByVal n As TreeNode) As TreeNode
        ' Climbs to the level-0 ancestor. For a level-2 node, the loop moves once to its level-1
        ' parent, whose parent is level 0, and returns that parent.
        If n.Level = 0 Then
            Return n
        Else
            Dim nd As TreeNode = n

            Do While (nd.Parent.Level > 0)
                nd = nd.Parent
            Loop


            Return nd.Parent
        End If
    End Function
    '窗口关闭
    '性能优化：只刷新根节点
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)

        Try
            ' If Close throws, the node stays in the tree and the status is not updated.
            W.Close()

            ' The closed window's node is removed with its subtree, because its descendants no
            ' longer exist either. Its parent and siblings stay.
            TreeView.SelectedNode.Remove()

            ' Only top-level nodes are counted, as in FillTree.
            lblStat.Text = Date.Now.ToLocalTime.ToString & Space(2) & "快照" & Space(5) & TreeView.Nodes.Count.ToString & "个顶级窗口"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    '设置窗口的显示状态，正常，最大化，最小化
    Private Sub combStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combStatus.SelectedIndexChanged
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)

        Try
            ' The indices match those set in FillProperty. Index -1 falls through and changes
            ' nothing.
            Select Case combStatus.SelectedIndex
                Case 0 : W.DisplayStatus = enumDisplayStatus.Normal
                Case 1 : W.DisplayStatus = enumDisplayStatus.Maximum
                Case 2 : W.DisplayStatus = enumDisplayStatus.Minimum
            End Select
            '对于可客制化窗口，最大化必然改变位置，最小化必然改变窗口形状
            Try
                ' Maximizing or minimizing moves and resizes the window, so the geometry is
                ' re-read. A separate Try reports a failed read apart from a failed status change.
                txtAbsX.Text = W.AbsLocation.X.ToString
                txtAbsY.Text = W.AbsLocation.Y.ToString
                txtRelX.Text = W.RelLocation.X.ToString
                txtRelY.Text = W.RelLocation.Y.ToString
                txtWidth.Text = W.Size.Width.ToString
                txtHeight.Text = W.Size.Height.ToString
            Catch ex As Exception
                MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            Me.Activate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    '设置窗口的可见性，可见，隐藏
    Private Sub combVisible_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combVisible.SelectedIndexChanged
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)

        Try
            ' Any index other than 0 hides the window. The -1 set by ClearProperty never reaches
            ' here because the selection is cleared first.
            If combVisible.SelectedIndex = 0 Then
                W.Visible = True
            Else
                W.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
    '设置窗口可用性，启用禁用
    Private Sub combEnable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles combEnable.SelectedIndexChanged
        If TreeView.SelectedNode Is Nothing Then
            Return
        End If

        Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)

        Try
            ' As with visibility, any index other than 0 disables the window.
            If combEnable.SelectedIndex = 0 Then
                W.Enable = True
            Else
                W.Enable = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    '退出程序
    Private Sub conmExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmExit.Click
        ' End stops the process without raising FormClosing, so the tray icon has to be removed
        ' here or it stays behind. Windows hidden to the tray are first brought back, as a double
        ' click on each icon would, or nothing could show them again.
        For Each _notify As NotifyIcon In Wnd_Notify.Values.ToList
            DoubleClick_Handler(_notify, EventArgs.Empty)
        Next
        NotifyIcon1.Dispose() '释放空间，除此之外，dispose后后便无法访问notifyicon了
        End
    End Sub
    Private Sub conmAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conmAbout.Click
        AboutBox.ShowDialog()
    End Sub

#Region "不透明最前设置"

    Private Sub txtStat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStat.Leave
        If ValiOp(txtStat) = False Then
            Return
        End If

        If Convert.ToUInt32(txtStat.Text) > 100 Then
            txtStat.Text = "100"
        End If

        ' Wraps this form's own handle, so this opacity applies to the tool itself, not to the
        ' selected window.
        Dim W As New Wnd(Me.Handle)
        W.Opacity = Convert.ToInt32(txtStat.Text)
        TrackBar2.Value = Convert.ToInt32(txtStat.Text)
    End Sub
    '背景透明度改变
    Private Sub TrackBar2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar2.ValueChanged
        ' Setting txtStat here writes no opacity, because only Leave or Enter on txtStat apply it.
        Dim W As New Wnd(Me.Handle)
        W.Opacity = TrackBar2.Value
        txtStat.Text = TrackBar2.Value.ToString
    End Sub

    Private Sub txtStat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStat.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtStat_Leave(sender, Nothing)
        End If
    End Sub

    '窗口保持最前设置
    Private Sub chekTopmost_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chekTopmost.CheckedChanged
        If chekTopmost.Checked = True Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If
    End Sub
#End Region

    Private Sub linkFile_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkFile.LinkClicked
        ' Opens Explorer with the executable selected. The path is quoted so that spaces in it do
        ' not split the argument.
        System.Diagnostics.Process.Start("explorer", "/select,""" & Me.linkFile.Text & """")
    End Sub

#Region "热键转换与注册"
    '得到虚键码
    Private Sub txtKey_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKey.KeyDown

        ' The typed character never enters the box. Its text is set only from the key's name.
        e.SuppressKeyPress = True
        e.Handled = True

        ' A lone Ctrl, Alt or Shift press is ignored, so holding Ctrl first does not overwrite the
        ' box. The modifier is always Ctrl (CtrKey) anyway.
        If e.KeyCode = Keys.ControlKey OrElse e.KeyCode = Keys.Menu OrElse _
            e.KeyCode = Keys.ShiftKey Then
            Return
        Else
            ' Example: pressing F5 shows "F5", which Enum.Parse in txtKey_TextChanged turns back
            ' into the same key code.
            txtKey.Text = System.Enum.GetName(GetType(Keys), e.KeyCode)
        End If

    End Sub

    '将虚键码转化为键并注册，或建立映射
    Private Sub txtKey_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKey.TextChanged
        ' Clearing the box, whether by ClearProperty, FillProperty or a failed bind, leaves any
        ' registered hotkey in place.
        If txtKey.TextLength = 0 Then '清空热解
        Else
            If TreeView.SelectedNode Is Nothing Then
                Return
            End If
            '从键盘(keys.name获取的)转化成虚键码
            Dim W As Wnd = CType(TreeView.SelectedNode.Tag, Wnd)

            If Wnd_HotK.ContainsKey(W.Handle) Then
                ' Any earlier binding for this window is dropped first, so each window holds at
                ' most one hotkey, and re-entering its own key is not taken as a conflict.
                UnregisterHotKey(Me.Handle, W.Handle.ToInt32())
                Wnd_HotK.Remove(W.Handle)
            End If

            ' Example: "F5" parses to Keys.F5, whose numeric code becomes the virtual-key value
            ' passed to RegisterHotKey.
            Dim VKey As UInt32 = Convert.ToUInt32(System.Enum.Parse(GetType(Keys), txtKey.Text))
            ' All hotkeys share the Ctrl modifier, so a key already bound to another window is
            ' refused. This window's old binding is already gone at this point, so it is left with
            ' none.
            If Wnd_HotK.ContainsValue(VKey) Then
                MessageBox.Show("请重新输入。", "热键冲突", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtKey.Focus()
                txtKey.Clear()
            ElseIf RegisterHotKey(Me.Handle, W.Handle.ToInt32(), CtrKey, VKey) = 0 Then
                ' A key that another program holds binds nothing, and the box is cleared.
                txtKey.Clear()
            Else
                ' The map is updated only after registration succeeds, so Wnd_HotK lists only keys
                ' this form actually holds.
                Wnd_HotK.Add(W.Handle, VKey)
            End If
        End If
    End Sub
#End Region

#End Region

#Region "托盘操作"
    '双击按钮恢复时，若不先删除，再dispose，原来的窗口notify已经释放
    Private Sub DoubleClick_Handler(ByVal Sender As Object, ByVal e As EventArgs)
        ' The Tag holds the handle stored by ToTray. The entry is removed from the map before the
        ' icon is disposed, so Wnd_Notify never holds a disposed icon. The exit handlers call this
        ' too, to restore each hidden window.
        Dim _notify As NotifyIcon = CType(Sender, NotifyIcon)
        Dim h As IntPtr = CType(_notify.Tag, IntPtr)
        Dim W As New Wnd(h)

        W.Visible = True

        Wnd_Notify.Remove(h)

        _notify.Dispose()
    End Sub

    '解决顺序，将窗口句柄设置为传值
    Private Sub ToTray(ByVal h As IntPtr)
        ' The guard keeps one icon per window. WndProc calls this only when no icon exists yet.
        If Wnd_Notify.ContainsKey(h) Then
        Else
            Dim W As New Wnd(h)
            W.Visible = False

            Dim _notify As New NotifyIcon()

            Try
                ' When the window's icon cannot be read, the resource icon A is used.
                _notify.Icon = W.Icon
            Catch ex As Exception
                _notify.Icon = My.Resources.A
            End Try

            _notify.Tag = h
            ' A tray tip holds at most 63 characters, so a longer title is cut there.
            _notify.Text = Strings.Left(W.Text, 63)
            Wnd_Notify.Add(h, _notify)

            ' The handler is attached before the icon is shown, so the first double click already
            ' restores the window.
            AddHandler _notify.DoubleClick, AddressOf DoubleClick_Handler

            _notify.Visible = True
        End If
    End Sub

    '窗口按住隐藏过程
    '如果已经存在于托盘了，双击恢复
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H312 is WM_HOTKEY. Its WParam carries the id given to RegisterHotKey, which is the
        ' target window's handle, so it indexes both dictionaries directly. Pressing the key hides
        ' the window to the tray, and pressing it again restores it.
        If m.Msg = &H312 AndAlso Wnd_HotK.ContainsKey(m.WParam) Then
            If Wnd_Notify.ContainsKey(m.WParam) Then
                Wnd_Notify(m.WParam).Dispose()
                Wnd_Notify.Remove(m.WParam)

                Dim W As New Wnd(m.WParam)
                W.Visible = True
            Else
                ToTray(m.WParam)
            End If
        End If

        ' Every message, hotkeys included, still goes to the base handler.
        MyBase.WndProc(m)
    End Sub

    '托盘菜单
    '展性窗口
    Private Sub itemShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemShow.Click
        Me.Visible = True
    End Sub
    '退出程序
    Private Sub itemQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemQuit.Click
        For Each _notify As NotifyIcon In Wnd_Notify.Values.ToList
            ' The same restore-then-end sequence as conmExit_Click.
            DoubleClick_Handler(_notify, EventArgs.Empty)
        Next
        NotifyIcon1.Dispose() '释放空间，除此之外，dispose后后便无法访问notifyicon了
        End
    End Sub
    Private Sub itemAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemAbout.Click
        AboutBox.ShowDialog()
    End Sub

    '当窗体关闭时，隐藏它
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a user close is turned into hiding. Other close reasons let the form close
        ' normally.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Visible = False
        End If
    End Sub

    '展性在状态通知图标上的窗口
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        Me.Visible = True
    End Sub

#End Region

End Class
