''' <summary>
''' The Windows calls the program makes. They load only on Windows: under Mono on Linux a call
''' throws EntryPointNotFoundException or DllNotFoundException.
''' </summary>
Public Class Win32
    Public Declare Function ShowWindowAsync Lib "user32" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    Public Declare Function PlaySoundA Lib "winmm" (ByVal pszSound As String, ByVal hmod As IntPtr, ByVal fdwSound As Integer) As Boolean
End Class
