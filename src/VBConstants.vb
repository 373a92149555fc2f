''' <summary>
''' Win32 declares and constants that VBUtils_class calls through VBConstants.
''' </summary>
Public Module VBConstants
    ''' <summary>
    ''' Predefined root handle that is passed to RegOpenKeyEx when reading keys under
    ''' HKEY_LOCAL_MACHINE.
    ''' </summary>
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    ''' <summary>
    ''' Registry calls return this code on success, and QueryValueEx compares each result with it.
    ''' </summary>
    Public Const ERROR_NONE As Integer = 0
    ''' <summary>
    ''' QueryValueEx reads only this type and REG_DWORD, and returns -1 for any other type.
    ''' </summary>
    Public Const REG_SZ As Integer = 1
    Public Const REG_DWORD As Integer = 4

    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    Public Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' Returns nonzero on success, which ReposWindow turns into True with CBool.
    ''' </summary>
    Public Declare Function SetWindowPos Lib "user32" (ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Public Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
    ''' <summary>
    ''' The three aliases of one ANSI export differ only in lpData. Passing 0 here reads just the
    ''' type and size, which then size the buffer for the String or Long call.
    ''' </summary>
    Public Declare Function RegQueryValueExNULL Lib "advapi32" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As Integer, ByRef lpcbData As Integer) As Integer
    Public Declare Function RegQueryValueExString Lib "advapi32" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
    Public Declare Function RegQueryValueExLong Lib "advapi32" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As Integer, ByRef lpcbData As Integer) As Integer
    Public Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As Integer) As Integer
End Module
