' Wraps a raw Win32 window handle in an object whose properties read or change the live window
' through User32 calls on every access, so nothing but the handle is stored. Child and top-level
' windows are collected by passing a callback to EnumChildWindows, which appends a new Wnd per
' handle to a list that is cleared and reused on each call. The location properties convert
' between screen coordinates, the parent's client area and the root window's client area, relying
' on Parent, HasParent and Root. Nearly every failed API call surfaces as an Exception, and
' HasParent turns Parent's exception into a Boolean.
Imports System.Runtime.InteropServices
Imports System.Management

''' <summary>
''' 窗体类
''' </summary>
Public Class Wnd
    ''' <summary>
    ''' Matches the native enumeration callback: it receives each found window handle plus the
    ''' caller's parameter, and returning True lets enumeration continue.
    ''' </summary>
    Private Delegate Function Callback(ByVal h As IntPtr, ByVal para As IntPtr) As Boolean

    ''' <summary>
    ''' The three states DisplayStatus reports and accepts; a window that is minimized is reported
    ''' as Minimum even if it would be maximized when restored.
    ''' </summary>
    Public Enum enumDisplayStatus
        Normal
        Maximum
        Minimum
    End Enum

#Region "Win API"
    ''' <summary>
    ''' Sequential layout keeps the four Integers in the order of the native RECT, so GetWindowRect
    ''' and GetClientRect can fill it by reference.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure Rect
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure Dimension
        Dim Width As Integer
        Dim Height As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure Point
        Dim X As Integer
        Dim Y As Integer
    End Structure

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function GetWindowTextLength(ByVal h As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' VBByRefStr lets the native call write into the caller's String, so the string must already
    ''' be long enough for what is written.
    ''' </summary>
    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function GetWindowText( _
    ByVal h As IntPtr, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef text As String, _
    ByVal len As Integer) As Integer

    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function SetWindowText( _
    ByVal h As IntPtr, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef t As String) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function RealGetWindowClass( _
    ByVal h As IntPtr, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef cn As String, _
    ByVal len As UInteger) As UInteger
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function GetWindowModuleFileName( _
    ByVal h As IntPtr, _
    <MarshalAs(UnmanagedType.VBByRefStr)> ByRef fn As String, _
    ByVal len As UInteger) As UInteger
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function IsWindowVisible(ByVal h As IntPtr) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function ShowWindow(ByVal h As IntPtr, ByVal t As Integer) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function IsWindowEnabled(ByVal h As IntPtr) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function EnableWindow(ByVal h As IntPtr, ByVal en As Boolean) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function IsIconic(ByVal h As IntPtr) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function IsZoomed(ByVal h As IntPtr) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function GetWindowRect(ByVal h As IntPtr, ByRef R As Rect) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function MoveWindow( _
    ByVal h As IntPtr, _
    ByVal x As Integer, _
    ByVal y As Integer, _
    ByVal width As Integer, _
    ByVal height As Integer, _
    ByVal repaint As Boolean) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function GetClientRect(ByVal h As IntPtr, ByRef R As Rect) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function ScreenToClient(ByVal h As IntPtr, ByRef p As Point) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function ClientToScreen(ByVal h As IntPtr, ByRef p As Point) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function GetAncestor(ByVal h As IntPtr, ByVal flag As UInteger) As IntPtr
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function SetParent(ByVal hchild As IntPtr, ByVal hnewparent As IntPtr) As IntPtr
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function EnumChildWindows(ByVal h As IntPtr, ByVal callFun As Callback, ByVal para As IntPtr) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function GetWindowThreadProcessId(ByVal h As IntPtr, ByRef processid As UInteger) As UInteger
    End Function

    <DllImport("Shell32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function ExtractIcon(ByVal inst As IntPtr, _
                                               <MarshalAs(UnmanagedType.VBByRefStr)> ByRef [file] As String, _
                                               ByVal index As UInteger) As IntPtr
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function GetLayeredWindowAttributes( _
               ByVal h As IntPtr, _
               ByRef color As UInteger, _
               ByRef alpha As UInt16, _
               ByRef flag As UInteger) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function SetLayeredWindowAttributes( _
               ByVal h As IntPtr, _
               ByVal color As UInteger, _
               ByVal alpha As UInt16, _
               ByVal flag As UInteger) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function GetWindowLong( _
               ByVal h As IntPtr, _
               ByVal index As Integer) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function SetWindowLong( _
           ByVal h As IntPtr, _
           ByVal index As Integer, _
           ByVal newlong As Integer) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function GetDesktopWindow() As IntPtr
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function BringWindowToTop(ByVal h As IntPtr) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function EndTask(ByVal h As IntPtr, ByVal s As Boolean, ByVal force As Boolean) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function SetWindowPos( _
              ByVal h As IntPtr, _
              ByVal hafter As IntPtr, _
              ByVal x As Integer, _
              ByVal y As Integer, _
              ByVal width As Integer, _
              ByVal height As Integer, _
              ByVal flag As UInteger) As Integer
    End Function

    <DllImport("User32", CharSet:=CharSet.Auto, SetLastError:=True)> Private Shared Function IsWindow(ByVal h As IntPtr) As Integer
    End Function

#End Region

#Region "变量定义"
    ''' <summary>
    ''' The only state identifying the window; it is never checked for validity, so every member
    ''' works on whatever the handle refers to when called.
    ''' </summary>
    Private _Handle As IntPtr
    ''' <summary>
    ''' Shared by every Children call on this instance; it is cleared before each enumeration, so a
    ''' list returned earlier changes when Children is read again.
    ''' </summary>
    Private _ChildWnds As New List(Of Wnd)

#End Region

#Region "类成员"
    Public ReadOnly Property Handle() As IntPtr
        Get
            Return _Handle
        End Get
    End Property

    Public Property [Text]() As String
        Get
            ' The length excludes the terminator, so the buffer is sized to exactly the text and
            ' len + 1 tells the API there is room for the null.
            Dim len As Integer = GetWindowTextLength(Handle)
            Dim s As String = Space(len)

            ' A zero return covers both failure and an empty title; both read as String.Empty.
            If GetWindowText(Handle, s, len + 1) = 0 Then
                Return String.Empty
            Else
                Return s
            End If
        End Get
        Set(ByVal value As String)
            ' Reads the current title first and skips the native call when it already matches, so
            ' setting the same text never throws.
            If value = Me.Text Then
                Exit Property
            End If

            If SetWindowText(Handle, value) = 0 Then
                Throw New Exception("设置文本失败。")
            End If
        End Set
    End Property

    Public ReadOnly Property ClassName() As String
        Get
            ' The buffer is pre-filled with 256 spaces; the name comes back followed by its null
            ' terminator and the unused padding, and Trim removes both.
            Dim cn As String = Space(256)

            If RealGetWindowClass(Handle, cn, 256) = 0 Then
                Throw New Exception("获取类名失败。")
            End If

            Return cn.Trim(" "c, ControlChars.NullChar)
        End Get
    End Property

    Public ReadOnly Property ModuleFileName() As String
        Get
            ' Unlike ClassName, the returned count is not checked; a buffer the API leaves
            ' untouched is all spaces and trims to an empty string.
            Dim fn As String = Space(256)

            GetWindowModuleFileName(Handle, fn, 256)

            Return fn.Trim(" "c, ControlChars.NullChar)
        End Get
    End Property

    Public Property Visible As Boolean
        Get
            ' Any non-zero native result reads as True.
            Return If(IsWindowVisible(Handle) = 0, False, True)
        End Get
        Set(ByVal v As Boolean)
            ' ShowWindow is only called when the requested state differs from the current one; 5
            ' is SW_SHOW and 0 is SW_HIDE.
            If (v And (Not Visible)) = True Then
                ShowWindow(Handle, 5)
            ElseIf ((Not v) And Visible) = True Then
                ShowWindow(Handle, 0)
            End If
        End Set
    End Property

    Public Property Enable As Boolean
        Get
            Return If(IsWindowEnabled(Handle) = 0, False, True)
        End Get
        Set(ByVal v As Boolean)
            ' Same pattern as Visible: EnableWindow is called only on a change, so setting the
            ' current state does nothing.
            If (v And (Not Enable)) = True Then
                EnableWindow(Handle, True)
            ElseIf ((Not v) And Enable) = True Then
                EnableWindow(Handle, False)
            End If
        End Set
    End Property

    Public Property DisplayStatus As enumDisplayStatus
        Get
            ' IsIconic is tested before IsZoomed, so a minimized window that was maximized still
            ' reports Minimum.
            If IsIconic(Handle) <> 0 Then
                Return enumDisplayStatus.Minimum
            End If

            If IsZoomed(Handle) <> 0 Then
                Return enumDisplayStatus.Maximum
            End If

            Return enumDisplayStatus.Normal
        End Get
        Set(ByVal v As enumDisplayStatus)
            ' The Win32 commands used are 7 (show minimized without activating), 3 (maximize) and
            ' 9 (restore); each is skipped when the window is already in the requested state.
            Select Case v
                Case enumDisplayStatus.Minimum
                    If Me.DisplayStatus <> enumDisplayStatus.Minimum Then
                        ShowWindow(Handle, 7)
                    End If
                Case enumDisplayStatus.Maximum
                    If Me.DisplayStatus <> enumDisplayStatus.Maximum Then
                        ShowWindow(Handle, 3)
                    End If
                Case enumDisplayStatus.Normal
                    If Me.DisplayStatus <> enumDisplayStatus.Normal Then
                        ShowWindow(Handle, 9)
                    End If
            End Select
        End Set
    End Property

    Public ReadOnly Property WndRect() As Rect
        Get
            Dim R As Rect

            ' GetWindowRect returns the outer frame in screen coordinates, so Left/Top are screen
            ' positions.
            If GetWindowRect(Handle, R) = 0 Then
                Throw New Exception("获取窗口矩形失败。")
            End If

            Return R
        End Get
    End Property

    Public ReadOnly Property ClientRect() As Rect
        Get
            ' GetClientRect is relative to the window's own client area, so Left and Top come back
            ' as zero and Right/Bottom give the client width and height.
            Dim R As New Rect

            If GetClientRect(Handle, R) = 0 Then
                Throw New Exception("获取工作区矩形失败。")
            End If

            Return R
        End Get
    End Property

    Public Property AbsLocation() As Point
        Get
            Dim p As New Point

            ' Each WndRect read makes a fresh GetWindowRect call; the result is the window's
            ' top-left corner in screen coordinates.
            p.X = WndRect.Left
            p.Y = WndRect.Top

            Return p
        End Get
        Set(ByVal p As Point)
            ' For a top-level window MoveWindow takes screen coordinates, so p is used as given;
            ' the current width and height are reread so only the position changes.
            If Not Me.HasParent Then
                If MoveWindow(Handle, p.X, p.Y, WndRect.Right - WndRect.Left, WndRect.Bottom - WndRect.Top, True) = 0 Then
                    Throw New Exception("移动窗口失败。")
                End If
            Else
                ' A child window is positioned in its parent's client coordinates; e.g. with the
                ' parent's client origin at screen (100, 50), a requested (300, 200) becomes (200,
                ' 150) before MoveWindow.
                If ScreenToClient(Parent.Handle, p) = 0 Then
                    Throw New Exception("转换坐标失败。")
                End If

                If MoveWindow(Handle, p.X, p.Y, WndRect.Right - WndRect.Left, WndRect.Bottom - WndRect.Top, True) = 0 Then
                    Throw New Exception("移动窗口失败。")
                End If
            End If
        End Set
    End Property

    Public Property RelLocation() As Point
        Get
            Dim p As New Point

            p.X = WndRect.Left
            p.Y = WndRect.Top

            ' Without a parent the screen position is returned unchanged; with one it is made
            ' relative to the root window's client area, not the direct parent's.
            If Me.HasParent Then
                If ScreenToClient(Root.Handle, p) = 0 Then
                    Throw New Exception("转换坐标失败。")
                End If
            End If

            Return p
        End Get
        Set(ByVal p As Point)
            If Not Me.HasParent Then
                If MoveWindow(Handle, p.X, p.Y, WndRect.Right - WndRect.Left, WndRect.Bottom - WndRect.Top, True) = 0 Then
                    Throw New Exception("移动窗口失败。")
                End If
            Else
                ' p is taken as relative to the root's client area: it goes to screen coordinates
                ' first, then into the direct parent's client coordinates that MoveWindow needs
                ' for a child; e.g. root client origin (10, 20), parent client origin (60, 80), p
                ' (100, 100) becomes screen (110, 120) and then (50, 40).
                If ClientToScreen(Root.Handle, p) = 0 Then
                    Throw New Exception("转换坐标失败。")
                End If

                If ScreenToClient(Parent.Handle, p) = 0 Then
                    Throw New Exception("转换坐标失败。")
                End If

                If MoveWindow(Handle, p.X, p.Y, WndRect.Right - WndRect.Left, WndRect.Bottom - WndRect.Top, True) = 0 Then
                    Throw New Exception("移动窗口失败。")
                End If
            End If
        End Set
    End Property

    Public Property Size() As Dimension
        Get
            Dim d As New Dimension

            ' Width and height of the outer frame, derived from two separate GetWindowRect calls.
            d.Width = WndRect.Right - WndRect.Left
            d.Height = WndRect.Bottom - WndRect.Top

            Return d
        End Get
        Set(ByVal d As Dimension)
            ' Flags 6 are SWP_NOMOVE and SWP_NOZORDER, so x and y are ignored and the insert-after
            ' handle has no effect; only the size changes.
            If SetWindowPos(Handle, New IntPtr(-2), 0, 0, d.Width, d.Height, 6) = 0 Then
                Throw New Exception("缩放窗口失败。")
            End If
        End Set
    End Property

    Public Property Parent() As Wnd
        Get
            ' Flag 1 is GA_PARENT. A top-level window's parent is the desktop, so both a null
            ' result and the desktop handle are treated as having no parent.
            Dim h As IntPtr = GetAncestor(Handle, 1)

            If h = IntPtr.Zero OrElse h = GetDesktopWindow Then
                Throw New Exception("顶级窗体无父窗体。")
            End If

            Return New Wnd(h)
        End Get
        Set(ByVal p As Wnd)
            ' SetParent returns the previous parent, so a null result is treated as failure.
            If SetParent(Handle, p.Handle) = IntPtr.Zero Then
                Throw New Exception("设置父窗体失败。")
            End If
        End Set
    End Property

    Public ReadOnly Property HasParent() As Boolean
        Get
            ' Existence of a parent is detected by whether Parent throws; any exception from it
            ' reads as False.
            Try
                Dim temp As Wnd = Parent
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

    Public ReadOnly Property Root() As Wnd
        Get
            If Not HasParent() Then
                Throw New Exception("顶级窗体无根窗体。")
            End If

            ' Flag 2 is GA_ROOT, the top-level window containing this one; it is reached only when
            ' a parent exists, otherwise the exception above is raised.
            Return New Wnd(GetAncestor(Handle, 2))
        End Get
    End Property

    ''' <summary>
    ''' Called once per handle during Children's enumeration; always returning True lets the
    ''' enumeration visit every window.
    ''' </summary>
    Private Function ChildrenFun(ByVal h As IntPtr, ByVal para As IntPtr) As Boolean
        _ChildWnds.Add(New Wnd(h))
        Return True
    End Function

    Public ReadOnly Property Children() As List(Of Wnd)
        Get
            ' EnumChildWindows visits all descendants, not only direct children, so grandchildren
            ' appear in the list too; it returns only after every callback has run, so the list is
            ' complete when returned.
            _ChildWnds.Clear()
            EnumChildWindows(Me.Handle, AddressOf ChildrenFun, IntPtr.Zero)
            Return _ChildWnds
        End Get
    End Property

    Public ReadOnly Property HasChild() As Boolean
        Get
            ' Performs a full enumeration and refills _ChildWnds just to test for at least one
            ' child.
            If Children.Count > 0 Then
                Return True
            End If

            Return False
        End Get
    End Property

    Public ReadOnly Property Process() As Process
        Get
            Dim pid As UInteger

            ' The return value (thread id) is ignored; only the process id written through the
            ' ByRef argument is used.
            GetWindowThreadProcessId(Me.Handle, pid)

            ' GetProcessById throws if no process with that id is running.
            Return Diagnostics.Process.GetProcessById(Convert.ToInt32(pid))
        End Get
    End Property

    Public ReadOnly Property ExeFile() As String
        Get
            ' Each read of Process repeats the handle-to-process lookup, including inside the loop
            ' below.
            Dim s As New ManagementObjectSearcher("select * from Win32_Process where ProcessId=" & Process.Id.ToString)
            Dim c As ManagementObjectCollection = s.Get

            For Each m As ManagementObject In c
                ' Rows whose ProcessId does not match are skipped; the first match supplies the
                ' path, and no match gives String.Empty.
                If m.GetPropertyValue("ProcessId").ToString <> Process.Id.ToString Then
                    Continue For
                Else
                    ' WMI gives no path (Nothing) for a process it may not read; that reads as empty.
                    Return Convert.ToString(m.GetPropertyValue("ExecutablePath"))
                End If
            Next

            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property Icon() As Drawing.Icon
        Get
            ' Takes the first icon (index 0) of the window's executable, which goes through the
            ' WMI lookup in ExeFile.
            Dim hIcon As IntPtr = ExtractIcon(IntPtr.Zero, ExeFile, 0)

            ' ExtractIcon returns 1 when the file is not an executable, DLL or icon file, and zero
            ' when it holds no icons; both count as no icon.
            If hIcon.ToInt32 = 1 OrElse hIcon = IntPtr.Zero Then
                Throw New Exception("没有可用图标。")
            End If

            Return Drawing.Icon.FromHandle(hIcon)
        End Get
    End Property

    Public Property Opacity() As Integer
        Get
            Dim alpha As UInt16
            Dim color As UInteger = 0
            Dim flag As UInteger = 0

            If GetLayeredWindowAttributes(Handle, color, alpha, flag) = 0 Then
                Throw New Exception("获取透明度失败。")
            End If

            ' Maps the layered alpha back to the percentage the setter takes: alpha 153 gives (255
            ' - 153) / 255 * 100 = 40, and a fully opaque alpha of 255 gives 0.
            Return Convert.ToInt32((255 - alpha) / 255 * 100)
        End Get
        Set(ByVal per As Integer)
            ' Index -20 is GWL_EXSTYLE; a window whose extended style is zero is treated as a
            ' failure here.
            Dim exstyle As Integer = GetWindowLong(Handle, -20)

            If exstyle = 0 Then
                Throw New Exception("获取扩展属性失败。")
            End If

            ' &H80000 is WS_EX_LAYERED, which must be set before SetLayeredWindowAttributes can
            ' change the alpha.
            exstyle = exstyle Or &H80000
            If SetWindowLong(Handle, -20, exstyle) = 0 Then
                Throw New Exception("设置扩展属性失败。")
            End If

            ' Inverse of the getter: per 40 gives 255 - 102 = 153, per 0 gives 255 (opaque) and
            ' per 100 gives 0; values over 100 make the result negative and Convert.ToUInt16
            ' throws.
            Dim alpha As UInt16 = Convert.ToUInt16(255 - 2.55 * per)

            ' Flag 2 is LWA_ALPHA, so the color key argument 0 is ignored.
            If SetLayeredWindowAttributes(Handle, 0, alpha, 2) = 0 Then
                Throw New Exception("设置透明度失败。")
            End If
        End Set
    End Property
#End Region

#Region "函数定义"
    ''' <summary>
    ''' Only stores the handle; no check is made that a window exists.
    ''' </summary>
    Public Sub New(ByVal h As IntPtr)
        Me._Handle = h
    End Sub

    ''' <summary>
    ''' Shared across all instances and callers; GetAllTopLevelWnds clears it on every call, so
    ''' callers that keep the result must copy it.
    ''' </summary>
    Shared _TopLevelWnds As New List(Of Wnd)

    Private Shared Function TopLevFun(ByVal h As IntPtr, ByVal para As IntPtr) As Boolean
        _TopLevelWnds.Add(New Wnd(h))
        Return True
    End Function

    ''' <summary>
    ''' 获得当前系统中所有的顶级窗体
    ''' </summary>
    Public Shared Function GetAllTopLevelWnds() As List(Of Wnd)
        ' With a null parent EnumChildWindows enumerates the top-level windows, each appended by
        ' TopLevFun.
        _TopLevelWnds.Clear()
        EnumChildWindows(IntPtr.Zero, AddressOf TopLevFun, IntPtr.Zero)

        Return _TopLevelWnds
    End Function

    ''' <summary>
    ''' 获取桌面窗体句柄
    ''' </summary>
    Public Shared Function GetDesk() As Wnd
        Return New Wnd(GetDesktopWindow)
    End Function

    ''' <summary>
    ''' 置前窗体
    ''' </summary>
    Public Sub BringToTop()
        ' For a child window the call is made on its root, since that is what gets raised among
        ' other top-level windows.
        If Not HasParent Then
            If BringWindowToTop(Handle) = 0 Then
                Throw New Exception("前置窗口失败。")
            End If
        Else
            If BringWindowToTop(Root.Handle) = 0 Then
                Throw New Exception("前置窗口失败。")
            End If
        End If
    End Sub

    ''' <summary>
    ''' 关闭窗体
    ''' </summary>
    Public Sub Close()
        ' EndTask is asked not to force the close and not as part of shutdown, so the window may
        ' refuse.
        If EndTask(Handle, False, False) = 0 Then
            Throw New Exception("关闭窗口失败。")
        End If
    End Sub

    ''' <summary>
    ''' 设置窗口保持最前
    ''' </summary>
    Public Sub TopMost(ByVal b As Boolean)
        If b Then
            ' Flags 3 are SWP_NOSIZE and SWP_NOMOVE, so the 0, 0, 100, 100 values are ignored; -1
            ' is HWND_TOPMOST and -2 below is HWND_NOTOPMOST.
            If SetWindowPos(Handle, New IntPtr(-1), 0, 0, 100, 100, 3) = 0 Then
                Throw New Exception("窗口保持最前设置失败。")
            End If
        Else
            If SetWindowPos(Handle, New IntPtr(-2), 0, 0, 100, 100, 3) = 0 Then
                Throw New Exception("取消窗口保持最前失败。")
            End If
        End If
    End Sub

    ''' <summary>
    ''' 判断窗体是否存在
    ''' </summary>
    Public Function Exist() As Boolean
        ' Checks that the stored handle still identifies a window right now.
        Return If(IsWindow(Handle) = 0, False, True)
    End Function

#End Region

End Class
