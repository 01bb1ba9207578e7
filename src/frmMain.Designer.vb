<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TreeView = New System.Windows.Forms.TreeView()
        Me.TableLayoutPane = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.txtAbsX = New System.Windows.Forms.TextBox()
        Me.txtAbsY = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.combEnable = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.combVisible = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRelX = New System.Windows.Forms.TextBox()
        Me.txtRelY = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtOpacity = New System.Windows.Forms.TextBox()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblHandle = New System.Windows.Forms.Label()
        Me.lblClassName = New System.Windows.Forms.Label()
        Me.lblProcess = New System.Windows.Forms.Label()
        Me.combStatus = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnNoTop = New System.Windows.Forms.Button()
        Me.btnTop = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.linkFile = New System.Windows.Forms.LinkLabel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.panelBossk = New System.Windows.Forms.Panel()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cheBlank = New System.Windows.Forms.CheckBox()
        Me.cheVisible = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conmRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.conmExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.conmAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TrackBar2 = New System.Windows.Forms.TrackBar()
        Me.txtStat = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chekTopmost = New System.Windows.Forms.CheckBox()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.itemShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.itemQuit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.itemAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPane.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.panelBossk.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStat, Me.ProgressBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 655)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1014, 22)
        Me.StatusStrip1.Stretch = False
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStat
        '
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(131, 17)
        Me.lblStat.Text = "ToolStripStatusLabel1"
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(131, 17)
        Me.lblStatus.Text = "ToolStripStatusLabel1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AutoScroll = True
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPane)
        Me.SplitContainer1.Size = New System.Drawing.Size(1014, 655)
        Me.SplitContainer1.SplitterDistance = 495
        Me.SplitContainer1.TabIndex = 2
        Me.SplitContainer1.TabStop = False
        '
        'TreeView
        '
        Me.TreeView.BackColor = System.Drawing.SystemColors.Window
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.HideSelection = False
        Me.TreeView.Location = New System.Drawing.Point(0, 0)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.Size = New System.Drawing.Size(495, 655)
        Me.TreeView.TabIndex = 0
        '
        'TableLayoutPane
        '
        Me.TableLayoutPane.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPane.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPane.ColumnCount = 2
        Me.TableLayoutPane.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPane.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPane.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPane.Controls.Add(Me.Label7, 0, 7)
        Me.TableLayoutPane.Controls.Add(Me.Label6, 0, 6)
        Me.TableLayoutPane.Controls.Add(Me.Label5, 0, 5)
        Me.TableLayoutPane.Controls.Add(Me.Label12, 0, 1)
        Me.TableLayoutPane.Controls.Add(Me.txtText, 1, 0)
        Me.TableLayoutPane.Controls.Add(Me.txtAbsX, 1, 6)
        Me.TableLayoutPane.Controls.Add(Me.txtAbsY, 1, 7)
        Me.TableLayoutPane.Controls.Add(Me.Label14, 0, 17)
        Me.TableLayoutPane.Controls.Add(Me.combEnable, 1, 17)
        Me.TableLayoutPane.Controls.Add(Me.Label11, 0, 16)
        Me.TableLayoutPane.Controls.Add(Me.combVisible, 1, 16)
        Me.TableLayoutPane.Controls.Add(Me.Label10, 0, 14)
        Me.TableLayoutPane.Controls.Add(Me.Label3, 0, 13)
        Me.TableLayoutPane.Controls.Add(Me.txtHeight, 1, 13)
        Me.TableLayoutPane.Controls.Add(Me.txtWidth, 1, 12)
        Me.TableLayoutPane.Controls.Add(Me.Label2, 0, 11)
        Me.TableLayoutPane.Controls.Add(Me.Label16, 0, 8)
        Me.TableLayoutPane.Controls.Add(Me.Label17, 0, 9)
        Me.TableLayoutPane.Controls.Add(Me.Label18, 0, 10)
        Me.TableLayoutPane.Controls.Add(Me.Label13, 0, 2)
        Me.TableLayoutPane.Controls.Add(Me.Label19, 0, 3)
        Me.TableLayoutPane.Controls.Add(Me.txtRelX, 1, 9)
        Me.TableLayoutPane.Controls.Add(Me.txtRelY, 1, 10)
        Me.TableLayoutPane.Controls.Add(Me.Panel1, 1, 14)
        Me.TableLayoutPane.Controls.Add(Me.Label21, 1, 5)
        Me.TableLayoutPane.Controls.Add(Me.Label22, 1, 8)
        Me.TableLayoutPane.Controls.Add(Me.lblHandle, 1, 1)
        Me.TableLayoutPane.Controls.Add(Me.lblClassName, 1, 2)
        Me.TableLayoutPane.Controls.Add(Me.lblProcess, 1, 3)
        Me.TableLayoutPane.Controls.Add(Me.combStatus, 1, 15)
        Me.TableLayoutPane.Controls.Add(Me.Label8, 0, 15)
        Me.TableLayoutPane.Controls.Add(Me.Label26, 0, 20)
        Me.TableLayoutPane.Controls.Add(Me.btnClose, 1, 20)
        Me.TableLayoutPane.Controls.Add(Me.Panel2, 1, 18)
        Me.TableLayoutPane.Controls.Add(Me.Label27, 0, 18)
        Me.TableLayoutPane.Controls.Add(Me.Label4, 0, 12)
        Me.TableLayoutPane.Controls.Add(Me.Label23, 0, 4)
        Me.TableLayoutPane.Controls.Add(Me.linkFile, 1, 4)
        Me.TableLayoutPane.Controls.Add(Me.Label24, 0, 19)
        Me.TableLayoutPane.Controls.Add(Me.panelBossk, 1, 19)
        Me.TableLayoutPane.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPane.Enabled = False
        Me.TableLayoutPane.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPane.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPane.Name = "TableLayoutPane"
        Me.TableLayoutPane.RowCount = 22
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPane.Size = New System.Drawing.Size(515, 655)
        Me.TableLayoutPane.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "标题"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(35, 203)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 14)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "纵坐标"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(35, 175)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 14)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "横坐标"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 147)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 14)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "绝对位置"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 35)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 14)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "句柄"
        '
        'txtText
        '
        Me.txtText.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.Location = New System.Drawing.Point(85, 4)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(426, 22)
        Me.txtText.TabIndex = 1
        '
        'txtAbsX
        '
        Me.txtAbsX.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAbsX.Location = New System.Drawing.Point(85, 172)
        Me.txtAbsX.Name = "txtAbsX"
        Me.txtAbsX.Size = New System.Drawing.Size(65, 22)
        Me.txtAbsX.TabIndex = 3
        '
        'txtAbsY
        '
        Me.txtAbsY.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtAbsY.Location = New System.Drawing.Point(85, 200)
        Me.txtAbsY.Name = "txtAbsY"
        Me.txtAbsY.Size = New System.Drawing.Size(65, 22)
        Me.txtAbsY.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 483)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 14)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "可用性"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'combEnable
        '
        Me.combEnable.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.combEnable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combEnable.FormattingEnabled = True
        Me.combEnable.Items.AddRange(New Object() {"启用", "禁用"})
        Me.combEnable.Location = New System.Drawing.Point(85, 480)
        Me.combEnable.Name = "combEnable"
        Me.combEnable.Size = New System.Drawing.Size(65, 22)
        Me.combEnable.TabIndex = 13
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 455)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 14)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "可见性"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'combVisible
        '
        Me.combVisible.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.combVisible.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combVisible.FormattingEnabled = True
        Me.combVisible.Items.AddRange(New Object() {"可见", "隐藏"})
        Me.combVisible.Location = New System.Drawing.Point(85, 452)
        Me.combVisible.Name = "combVisible"
        Me.combVisible.Size = New System.Drawing.Size(65, 22)
        Me.combVisible.TabIndex = 12
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 399)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 14)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "透明度"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(59, 371)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 14)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "高"
        '
        'txtHeight
        '
        Me.txtHeight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtHeight.Location = New System.Drawing.Point(85, 368)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(65, 22)
        Me.txtHeight.TabIndex = 8
        '
        'txtWidth
        '
        Me.txtWidth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtWidth.Location = New System.Drawing.Point(85, 340)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(65, 22)
        Me.txtWidth.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 315)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "尺寸"
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(4, 231)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(55, 14)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "相对位置"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(35, 259)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 14)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "横坐标"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(35, 287)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 14)
        Me.Label18.TabIndex = 7
        Me.Label18.Text = "纵坐标"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(4, 63)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 14)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "类名"
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(4, 91)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 14)
        Me.Label19.TabIndex = 15
        Me.Label19.Text = "进程"
        '
        'txtRelX
        '
        Me.txtRelX.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRelX.Location = New System.Drawing.Point(85, 256)
        Me.txtRelX.Name = "txtRelX"
        Me.txtRelX.Size = New System.Drawing.Size(65, 22)
        Me.txtRelX.TabIndex = 5
        '
        'txtRelY
        '
        Me.txtRelY.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRelY.Location = New System.Drawing.Point(85, 284)
        Me.txtRelY.Name = "txtRelY"
        Me.txtRelY.Size = New System.Drawing.Size(65, 22)
        Me.txtRelY.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.txtOpacity)
        Me.Panel1.Controls.Add(Me.TrackBar1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(85, 396)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(162, 21)
        Me.Panel1.TabIndex = 9
        Me.Panel1.TabStop = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.Location = New System.Drawing.Point(137, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(16, 16)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "%"
        '
        'txtOpacity
        '
        Me.txtOpacity.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtOpacity.Location = New System.Drawing.Point(101, 0)
        Me.txtOpacity.Name = "txtOpacity"
        Me.txtOpacity.Size = New System.Drawing.Size(36, 22)
        Me.txtOpacity.TabIndex = 10
        '
        'TrackBar1
        '
        Me.TrackBar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TrackBar1.Location = New System.Drawing.Point(0, 0)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(101, 21)
        Me.TrackBar1.TabIndex = 9
        Me.TrackBar1.TickFrequency = 5
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(85, 147)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 14)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "(基于屏幕)"
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(85, 231)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(101, 14)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "(基于顶级父窗口)"
        '
        'lblHandle
        '
        Me.lblHandle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHandle.AutoSize = True
        Me.lblHandle.Location = New System.Drawing.Point(85, 35)
        Me.lblHandle.Name = "lblHandle"
        Me.lblHandle.Size = New System.Drawing.Size(0, 14)
        Me.lblHandle.TabIndex = 2
        '
        'lblClassName
        '
        Me.lblClassName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblClassName.AutoSize = True
        Me.lblClassName.Location = New System.Drawing.Point(85, 63)
        Me.lblClassName.Name = "lblClassName"
        Me.lblClassName.Size = New System.Drawing.Size(0, 14)
        Me.lblClassName.TabIndex = 13
        '
        'lblProcess
        '
        Me.lblProcess.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblProcess.AutoSize = True
        Me.lblProcess.Location = New System.Drawing.Point(85, 91)
        Me.lblProcess.Name = "lblProcess"
        Me.lblProcess.Size = New System.Drawing.Size(0, 14)
        Me.lblProcess.TabIndex = 15
        '
        'combStatus
        '
        Me.combStatus.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.combStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.combStatus.DropDownWidth = 56
        Me.combStatus.FormattingEnabled = True
        Me.combStatus.Items.AddRange(New Object() {"正常", "最大化", "最小化"})
        Me.combStatus.Location = New System.Drawing.Point(85, 424)
        Me.combStatus.Name = "combStatus"
        Me.combStatus.Size = New System.Drawing.Size(65, 22)
        Me.combStatus.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 427)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 14)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "显示状态"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(4, 567)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(55, 14)
        Me.Label26.TabIndex = 33
        Me.Label26.Text = "关闭窗口"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnClose.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(85, 564)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(26, 21)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "×"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnNoTop)
        Me.Panel2.Controls.Add(Me.btnTop)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(85, 508)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(142, 21)
        Me.Panel2.TabIndex = 14
        Me.Panel2.TabStop = True
        '
        'btnNoTop
        '
        Me.btnNoTop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnNoTop.Location = New System.Drawing.Point(77, 0)
        Me.btnNoTop.Name = "btnNoTop"
        Me.btnNoTop.Size = New System.Drawing.Size(65, 21)
        Me.btnNoTop.TabIndex = 15
        Me.btnNoTop.Text = "取消保持"
        Me.btnNoTop.UseVisualStyleBackColor = True
        '
        'btnTop
        '
        Me.btnTop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnTop.Location = New System.Drawing.Point(0, 0)
        Me.btnTop.Name = "btnTop"
        Me.btnTop.Size = New System.Drawing.Size(65, 21)
        Me.btnTop.TabIndex = 14
        Me.btnTop.Text = "保持最前"
        Me.btnTop.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(4, 511)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(31, 14)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "叠放"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(59, 343)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "宽"
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(4, 119)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 14)
        Me.Label23.TabIndex = 5
        Me.Label23.Text = "执行文件"
        '
        'linkFile
        '
        Me.linkFile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.linkFile.AutoSize = True
        Me.linkFile.Location = New System.Drawing.Point(85, 119)
        Me.linkFile.Name = "linkFile"
        Me.linkFile.Size = New System.Drawing.Size(74, 14)
        Me.linkFile.TabIndex = 34
        Me.linkFile.TabStop = True
        Me.linkFile.Text = "LinkLabel1"
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(4, 539)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(43, 14)
        Me.Label24.TabIndex = 33
        Me.Label24.Text = "老板键"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'panelBossk
        '
        Me.panelBossk.Controls.Add(Me.txtKey)
        Me.panelBossk.Controls.Add(Me.Label25)
        Me.panelBossk.Dock = System.Windows.Forms.DockStyle.Left
        Me.panelBossk.Location = New System.Drawing.Point(85, 536)
        Me.panelBossk.Name = "panelBossk"
        Me.panelBossk.Size = New System.Drawing.Size(256, 21)
        Me.panelBossk.TabIndex = 35
        '
        'txtKey
        '
        Me.txtKey.Location = New System.Drawing.Point(39, 0)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(78, 22)
        Me.txtKey.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(-3, 3)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(39, 14)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Ctr +"
        '
        'cheBlank
        '
        Me.cheBlank.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cheBlank.AutoSize = True
        Me.cheBlank.Location = New System.Drawing.Point(864, 659)
        Me.cheBlank.Name = "cheBlank"
        Me.cheBlank.Size = New System.Drawing.Size(110, 18)
        Me.cheBlank.TabIndex = 18
        Me.cheBlank.Text = "显示无标题窗口"
        Me.cheBlank.UseVisualStyleBackColor = True
        '
        'cheVisible
        '
        Me.cheVisible.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cheVisible.AutoSize = True
        Me.cheVisible.Location = New System.Drawing.Point(742, 659)
        Me.cheVisible.Name = "cheVisible"
        Me.cheVisible.Size = New System.Drawing.Size(98, 18)
        Me.cheVisible.TabIndex = 17
        Me.cheVisible.Text = "显示隐藏窗口"
        Me.cheVisible.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conmRefresh, Me.conmExit, Me.ToolStripSeparator1, Me.conmAbout})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(113, 76)
        '
        'conmRefresh
        '
        Me.conmRefresh.Name = "conmRefresh"
        Me.conmRefresh.Size = New System.Drawing.Size(112, 22)
        Me.conmRefresh.Text = "刷新"
        '
        'conmExit
        '
        Me.conmExit.Name = "conmExit"
        Me.conmExit.Size = New System.Drawing.Size(112, 22)
        Me.conmExit.Text = "退出"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(109, 6)
        '
        'conmAbout
        '
        Me.conmAbout.Name = "conmAbout"
        Me.conmAbout.Size = New System.Drawing.Size(112, 22)
        Me.conmAbout.Text = "关于..."
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.Controls.Add(Me.TrackBar2)
        Me.Panel3.Location = New System.Drawing.Point(447, 659)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(100, 20)
        Me.Panel3.TabIndex = 19
        '
        'TrackBar2
        '
        Me.TrackBar2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrackBar2.Location = New System.Drawing.Point(0, 0)
        Me.TrackBar2.Maximum = 100
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Size = New System.Drawing.Size(100, 20)
        Me.TrackBar2.TabIndex = 0
        Me.TrackBar2.TickFrequency = 5
        Me.TrackBar2.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'txtStat
        '
        Me.txtStat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStat.Location = New System.Drawing.Point(550, 656)
        Me.txtStat.Name = "txtStat"
        Me.txtStat.Size = New System.Drawing.Size(38, 22)
        Me.txtStat.TabIndex = 20
        Me.txtStat.Text = "0"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(591, 659)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 16)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "%"
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(404, 660)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 14)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "透明度"
        '
        'chekTopmost
        '
        Me.chekTopmost.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chekTopmost.AutoSize = True
        Me.chekTopmost.Location = New System.Drawing.Point(644, 659)
        Me.chekTopmost.Name = "chekTopmost"
        Me.chekTopmost.Size = New System.Drawing.Size(74, 18)
        Me.chekTopmost.TabIndex = 23
        Me.chekTopmost.Text = "保持最前"
        Me.chekTopmost.UseVisualStyleBackColor = True
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "WndMgr"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itemShow, Me.itemQuit, Me.ToolStripSeparator2, Me.itemAbout})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.ShowImageMargin = False
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(94, 76)
        '
        'itemShow
        '
        Me.itemShow.Name = "itemShow"
        Me.itemShow.Size = New System.Drawing.Size(93, 22)
        Me.itemShow.Text = "显示程序"
        '
        'itemQuit
        '
        Me.itemQuit.Name = "itemQuit"
        Me.itemQuit.Size = New System.Drawing.Size(93, 22)
        Me.itemQuit.Text = "退出"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(90, 6)
        '
        'itemAbout
        '
        Me.itemAbout.Name = "itemAbout"
        Me.itemAbout.Size = New System.Drawing.Size(93, 22)
        Me.itemAbout.Text = "关于..."
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1014, 677)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.chekTopmost)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtStat)
        Me.Controls.Add(Me.cheVisible)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.cheBlank)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WndMgr-达人窗口管理器"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPane.ResumeLayout(False)
        Me.TableLayoutPane.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.panelBossk.ResumeLayout(False)
        Me.panelBossk.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPane As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cheBlank As System.Windows.Forms.CheckBox
    Friend WithEvents cheVisible As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents conmRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents conmAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents txtStat As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chekTopmost As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents txtAbsX As System.Windows.Forms.TextBox
    Friend WithEvents txtAbsY As System.Windows.Forms.TextBox
    Friend WithEvents combEnable As System.Windows.Forms.ComboBox
    Friend WithEvents combVisible As System.Windows.Forms.ComboBox
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtRelX As System.Windows.Forms.TextBox
    Friend WithEvents txtRelY As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtOpacity As System.Windows.Forms.TextBox
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblHandle As System.Windows.Forms.Label
    Friend WithEvents lblClassName As System.Windows.Forms.Label
    Friend WithEvents lblProcess As System.Windows.Forms.Label
    Friend WithEvents combStatus As System.Windows.Forms.ComboBox
    Friend WithEvents linkFile As System.Windows.Forms.LinkLabel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnNoTop As System.Windows.Forms.Button
    Friend WithEvents btnTop As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents panelBossk As System.Windows.Forms.Panel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents lblStat As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents itemShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents itemQuit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents itemAbout As System.Windows.Forms.ToolStripMenuItem

End Class
