' Stand-in for WMI's moniker, which the VB runtime here can't bind (Mono does not implement
' Marshal.BindToMoniker): GetObject("WinMgmts:") gives an object whose InstancesOf yields this
' machine's baseboard with its SerialNumber, read from /sys/class/dmi/id/board_serial where the
' machine has one (Nothing where it has none). Any other call goes on to Microsoft.VisualBasic's
' GetObject. Compiled into the program only on non-Windows builds: a module in the program's
' namespace is found before Microsoft.VisualBasic's GetObject.
Imports System.IO

Module WinMgmts
    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If String.Equals(PathName, "WinMgmts:", StringComparison.OrdinalIgnoreCase) Then Return New WmiService()
        Return Interaction.GetObject(PathName, [Class])
    End Function
End Module

Public Class WmiService
    ''' <summary>The instances of a class: here Win32_BaseBoard, the one class the program asks for.</summary>
    Public Function InstancesOf(ByVal [Class] As String) As IEnumerable
        Return {New BaseBoard()}
    End Function
End Class

Public Class BaseBoard
    Public ReadOnly Property SerialNumber() As String
        Get
            Try
                Return File.ReadAllText("/sys/class/dmi/id/board_serial").Trim()
            Catch ex As IOException
                Return Nothing
            Catch ex As UnauthorizedAccessException
                Return Nothing
            End Try
        End Get
    End Property
End Class
