''' <summary>
''' The Windows loader functions the form calls to load the encoder and decoder libraries, each
''' with SetLastError, so that Marshal.GetLastWin32Error reads the loader's error.
''' </summary>
Friend NotInheritable Class NativeMethods
    <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Friend Shared Function LoadLibrary(lpFileName As String) As IntPtr
    End Function

    <DllImport("kernel32.dll", CharSet:=CharSet.Ansi, ExactSpelling:=True, SetLastError:=True)>
    Friend Shared Function GetProcAddress(hModule As IntPtr, lpProcName As String) As IntPtr
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Friend Shared Function FreeLibrary(hModule As IntPtr) As Boolean
    End Function
End Class
