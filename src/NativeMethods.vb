''' <summary>
''' The Windows loader functions the form calls to load the encoder and decoder libraries. Declare
''' sets SetLastError, so Marshal.GetLastWin32Error reads the loader's error after each call.
''' </summary>
Friend NotInheritable Class NativeMethods
    Friend Declare Unicode Function LoadLibrary Lib "kernel32.dll" Alias "LoadLibraryW" (lpFileName As String) As IntPtr
    Friend Declare Ansi Function GetProcAddress Lib "kernel32.dll" (hModule As IntPtr, lpProcName As String) As IntPtr
    Friend Declare Function FreeLibrary Lib "kernel32.dll" (hModule As IntPtr) As Boolean
End Class
