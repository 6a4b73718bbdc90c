' Declares user32 window and messaging functions, together with the message, flag and index
' constants they take, so other code can find windows, walk their children, reparent, reposition
' and show them, and send or post text, keys and clicks to them. Declare statements in a class are
' implicitly Shared, so every call is made through the class name and no instance state exists.
' The "A" aliases bind the ANSI entry points, so String arguments are marshalled as ANSI text.
' GetClassName is declared twice and the overload is chosen by whether a StringBuilder or a String
' buffer is passed.
Imports System.Text
Public Class Win32Functions

    ''' <summary>
    ''' Callback for EnumChildWindows, which calls it once for each child window and continues while
    ''' it returns nonzero, stopping as soon as it returns zero.
    ''' </summary>
    Public Delegate Function EnumChildProc(ByVal hWnd As IntPtr, ByRef lParam As IntPtr) As Integer

    ' "user32", "GetWindow"
    Public Declare Function GetWindow Lib "user32" Alias "GetWindow" (ByVal hWnd As IntPtr, ByVal wCmd As Integer) As IntPtr

    ' "user32", "SetForegroundWindow"
    Public Declare Function SetForegroundWindow Lib "user32" Alias "SetForegroundWindow" (ByVal hwnd As IntPtr) As Integer

    ' "user32", "SetWindowLongA"
    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer

    ' "user32", "GetWindowLongA"
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer) As Integer

    ' "user32", "SetParent"
    Public Declare Function SetParent Lib "user32" Alias "SetParent" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr

    ''' <summary>
    ''' Combine these with Or for SetWindowPos's wFlags; for example, SWP_NOMOVE Or SWP_NOSIZE Or
    ''' SWP_NOZORDER Or SWP_FRAMECHANGED gives &amp;H27, which leaves position, size and Z order
    ''' unchanged but makes the window redraw its frame after a style change made with
    ''' SetWindowLong.
    ''' </summary>
    Public Const SWP_FRAMECHANGED As Integer = &H20
    Public Const SWP_NOACTIVATE As Integer = &H10
    Public Const SWP_NOMOVE As Integer = &H2
    Public Const SWP_NOSIZE As Integer = &H1
    Public Const SWP_NOZORDER As Integer = &H4
    Public Const SWP_SHOWWINDOW As Integer = &H40
    Public Const SWP_NOSENDCHANGING As Integer = &H400

    ' "user32", "SetWindowPos"
    Public Declare Function SetWindowPos Lib "user32" Alias "SetWindowPos" (ByVal hwnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    ' "user32", "GetClassNameA"
    Public Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hWnd As IntPtr, ByVal lpClassName As StringBuilder, ByVal nMaxCount As Integer) As Integer

    ' "user32","EnumChildWindows"
    Public Declare Function EnumChildWindows Lib "user32" Alias "EnumChildWindows" (ByVal hWndParent As IntPtr, ByVal lpEnumFunc As EnumChildProc, ByRef lParam As IntPtr) As Integer

    ' "user32", "RegisterWindowMessageA"
    Public Declare Function RegisterWindowMessage Lib "user32" Alias "RegisterWindowMessageA" (ByVal lpString As String) As Integer

    ' "user32", "SendMessageTimeoutA"
    Public Declare Function SendMessageTimeout Lib "user32" Alias "SendMessageTimeoutA" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer, ByVal fuFlags As Integer, ByVal uTimeout As Integer, ByRef lpdwResult As Integer) As Integer

    ' "user32", "ShowWindow"
    Public Declare Function ShowWindow Lib "user32" Alias "ShowWindow" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean

    ' "user32.dll", "FindWindowA"
    Public Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

    ' "user32.dll", "FindWindowExA"
    Public Declare Function FindWindowEx Lib "user32.dll" Alias "FindWindowExA" (ByVal hWnd1 As IntPtr, ByVal hWnd2 As IntPtr, ByVal lpsz1 As String, ByVal lpsz2 As String) As IntPtr

    ' "user32", "PostMessageA"
    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean

    ' "user32.dll", "SendMessageA"
    Public Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer

    ''' <summary>
    ''' Virtual-key code for Enter, passed as wParam with WM_KEYDOWN and WM_KEYUP, or as the
    ''' character with WM_CHAR, to simulate pressing Enter in another window.
    ''' </summary>
    Public Const VK_RETURN As Long = &HD&

    ''' <summary>
    ''' Message IDs for the msg or wMsg argument of SendMessage, PostMessage and SendMessageTimeout;
    ''' WM_GETTEXTLENGTH is sent before WM_GETTEXT so the receiving buffer can be sized.
    ''' </summary>
    Public Const WM_GETTEXTLENGTH As Long = &HE
    Public Const WM_SETTEXT As Long = &HC
    Public Const WM_GETTEXT As Long = &HD
    Public Const WM_CHAR As Long = &H102
    Public Const WM_KEYDOWN As Long = &H100
    Public Const WM_KEYUP As Long = &H101
    Public Const WM_PASTE As Long = &H302
    Public Const WM_COPYDATA As Long = &H4A
    Public Const WM_RBUTTONDOWN As Long = &H204
    Public Const WM_LBUTTONDOWN As Long = &H201
    Public Const WM_LBUTTONUP As Long = &H202

    ' "user32", "GetMenu"
    Public Declare Function GetMenu Lib "user32" Alias "GetMenu" (ByVal hWnd As IntPtr) As IntPtr

    ' "user32", "GetMenuItemID"
    Public Declare Function GetMenuItemID Lib "user32" Alias "GetMenuItemID" (ByVal hMenu As IntPtr, ByVal nPos As Integer) As Integer

    ' "user32", "GetMenuStringA"
    Public Declare Function GetMenuString Lib "user32" Alias "GetMenuStringA" (ByVal hMenu As IntPtr, ByVal ByValwIDItem As Integer, ByVal lpString As String, ByVal nMaxCount As Integer, ByVal wFlag As Integer) As Integer

    ''' <summary>
    ''' Flag for SendMessageTimeout's fuFlags, which blocks the calling thread until the call
    ''' returns or the timeout passes.
    ''' </summary>
    Public Const SMTO_BLOCK As Long = &H1

    Public Const WM_CLOSE As Integer = &H10
    Public Const WM_SETFOCUS As Integer = 7

    ''' <summary>
    ''' Negative index for GetWindowLong and SetWindowLong that selects the window procedure rather
    ''' than a style word.
    ''' </summary>
    Public Const GWL_WNDPROC As Integer = -4

    Public Const WM_MENUSELECT As Integer = &H11F

    Public Const WM_RBUTTONUP As Long = &H205

    ' "user32.dll","GetWindowTextA"
    Public Declare Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hwnd As IntPtr, ByVal lpString As String, ByVal cch As Integer) As Integer

    ' "user32.dll","GetWindowTextLengthA"
    Public Declare Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hwnd As IntPtr) As Integer

    ' "user32.dll","GetClassNameA"
    Public Declare Function GetClassName Lib "user32.dll" Alias "GetClassNameA" (ByVal hwnd As IntPtr, ByVal lpClassName As String, ByVal nMaxCount As Integer) As Integer


    ''' <summary>
    ''' Commands for GetWindow's wCmd; GW_CHILD returns the first child, and repeated GW_HWNDNEXT
    ''' calls walk its siblings until IntPtr.Zero comes back.
    ''' </summary>
    Public Const GW_HWNDFIRST As Integer = 0
    Public Const GW_HWNDNEXT As Integer = 2
    Public Const GW_CHILD As Integer = 5

    ''' <summary>
    ''' Decides whether GetMenuString reads its item argument as a command ID or as a zero-based
    ''' position in the menu.
    ''' </summary>
    Public Const MF_BYCOMMAND As Long = 0
    Public Const MF_BYPOSITION As Long = &H400&

    ''' <summary>
    ''' Makes SendMessageTimeout return at once when the target thread looks hung; it can be Or'd
    ''' with SMTO_BLOCK to give 3.
    ''' </summary>
    Public Const SMTO_ABORTIFHUNG As Integer = &H2

End Class
