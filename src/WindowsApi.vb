' Declares two Win32 imports: ExtractIconExW reads large and small icon handles from a file, and
' DestroyIcon frees those handles once they are no longer needed.
Imports System.Runtime.InteropServices

Class WindowsApi

    <DllImport("shell32.dll", SetLastError:=True, EntryPoint:="ExtractIconExW", CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function ExtractIconEx(<[In](), MarshalAs(UnmanagedType.LPWStr)> lpszFile As String, nIconIndex As Integer, ByRef phiconLarge As IntPtr, ByRef phiconSmall As IntPtr, nIcons As UInteger) As UInteger
    End Function

    <DllImport("user32.dll", SetLastError:=True)>
    Public Shared Function DestroyIcon(hIcon As IntPtr) As Boolean
    End Function

End Class
