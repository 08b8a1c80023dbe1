' Stand-in for the DesktopBridge.Helpers library: asks Windows whether the process has a package
' identity; where that call does not exist the process is not packaged.
Imports System.Runtime.InteropServices

Namespace DesktopBridge
    Public Class Helpers
        <DllImport("kernel32.dll", CharSet:=CharSet.Unicode)>
        Private Shared Function GetCurrentPackageFullName(ByRef packageFullNameLength As Integer, packageFullName As System.Text.StringBuilder) As Integer
        End Function

        Public Function IsRunningAsUwp() As Boolean
            Try
                Dim length As Integer = 0
                ' 15700 is APPMODEL_ERROR_NO_PACKAGE.
                Return GetCurrentPackageFullName(length, Nothing) <> 15700
            Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
                Return False
            End Try
        End Function
    End Class
End Namespace
