' A stand-in for the System.Management assembly (WMI), which Mono does not implement: only the
' members that WndMgr's Wnd.ExeFile calls, in the shapes of the framework's reference assembly.
' It answers "select * from Win32_Process where ProcessId=N" from /proc: ProcessId and
' ExecutablePath (the target of /proc/N/exe), and no row when the process is gone.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace System.Management

    Public Class ManagementBaseObject
        Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Function GetPropertyValue(ByVal propertyName As String) As Object
            ' An unknown property name throws KeyNotFoundException here, where System.Management
            ' throws ManagementException.
            Return Properties(propertyName)
        End Function
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject
    End Class

    Public Class ManagementObjectCollection
        Private ReadOnly Rows As List(Of ManagementObject)

        Friend Sub New(ByVal rows As List(Of ManagementObject))
            Me.Rows = rows
        End Sub

        Public Function GetEnumerator() As ManagementObjectEnumerator
            Return New ManagementObjectEnumerator(Rows)
        End Function

        Public Class ManagementObjectEnumerator
            Implements IDisposable

            Private ReadOnly Rows As List(Of ManagementObject)
            Private Index As Integer = -1

            Friend Sub New(ByVal rows As List(Of ManagementObject))
                Me.Rows = rows
            End Sub

            Public ReadOnly Property Current As ManagementBaseObject
                Get
                    Return Rows(Index)
                End Get
            End Property

            Public Function MoveNext() As Boolean
                Index += 1
                Return Index < Rows.Count
            End Function

            Public Sub Dispose() Implements IDisposable.Dispose
            End Sub
        End Class
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly Query As String

        <DllImport("libc", SetLastError:=True)>
        Private Shared Function readlink(ByVal path As String, ByVal buf As Byte(), ByVal size As IntPtr) As IntPtr
        End Function

        Public Sub New(ByVal queryString As String)
            Query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim q As Match = Regex.Match(Query, "^\s*select\s+\*\s+from\s+Win32_Process\s+where\s+ProcessId\s*=\s*(\d+)\s*$", RegexOptions.IgnoreCase)
            ' Any other query is refused here, unlike System.Management, which passes any WQL
            ' query on to WMI.
            If Not q.Success Then
                Throw New NotSupportedException(Query)
            End If

            Dim rows As New List(Of ManagementObject)
            Dim pid As String = q.Groups(1).Value
            Dim buf(4095) As Byte
            Dim n As Integer = readlink("/proc/" & pid & "/exe", buf, New IntPtr(buf.Length)).ToInt32()

            If IO.Directory.Exists("/proc/" & pid) Then
                Dim row As New ManagementObject()
                row.Properties("ProcessId") = Convert.ToUInt32(pid)
                row.Properties("ExecutablePath") = If(n > 0, Text.Encoding.UTF8.GetString(buf, 0, n), Nothing)
                rows.Add(row)
            End If

            Return New ManagementObjectCollection(rows)
        End Function
    End Class

End Namespace
