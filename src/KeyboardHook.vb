Imports System.Runtime.InteropServices

''' <summary>
''' A low-level keyboard hook for lock-down mode. It swallows the keys that would take the child
''' out of the browser (Alt+Tab, Alt+Esc, Ctrl+Esc and the Windows keys) and hands every other key
''' on. Both calls are harmless when the hook is already set or was never set.
''' </summary>
Public Class KeyboardHook
    Private Const WH_KEYBOARD_LL As Integer = 13
    Private Const LLKHF_ALTDOWN As Integer = &H20

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure KBDLLHOOKSTRUCT
        Public vkCode As Integer
        Public scanCode As Integer
        Public flags As Integer
        Public time As Integer
        Public dwExtraInfo As IntPtr
    End Structure

    Private Delegate Function LowLevelKeyboardProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByRef lParam As KBDLLHOOKSTRUCT) As IntPtr

    <DllImport("user32.dll")> _
    Private Shared Function SetWindowsHookEx(ByVal idHook As Integer, ByVal lpfn As LowLevelKeyboardProc, ByVal hMod As IntPtr, ByVal dwThreadId As Integer) As IntPtr
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function UnhookWindowsHookEx(ByVal hhk As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function CallNextHookEx(ByVal hhk As IntPtr, ByVal nCode As Integer, ByVal wParam As IntPtr, ByRef lParam As KBDLLHOOKSTRUCT) As IntPtr
    End Function

    Private Hook As IntPtr = IntPtr.Zero
    ''' <summary>Kept so that the procedure stays alive while Windows holds the hook.</summary>
    Private Proc As LowLevelKeyboardProc

    Public Sub HookKeyboard()
        If Hook <> IntPtr.Zero Then Exit Sub
        Proc = AddressOf KeyboardProc
        Hook = SetWindowsHookEx(WH_KEYBOARD_LL, Proc, Marshal.GetHINSTANCE(GetType(KeyboardHook).Module), 0)
    End Sub

    Public Sub UnhookKeyboard()
        If Hook = IntPtr.Zero Then Exit Sub
        UnhookWindowsHookEx(Hook)
        Hook = IntPtr.Zero
        Proc = Nothing
    End Sub

    Private Function KeyboardProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByRef lParam As KBDLLHOOKSTRUCT) As IntPtr
        If nCode >= 0 Then
            Dim Alt As Boolean = (lParam.flags And LLKHF_ALTDOWN) <> 0
            Dim Ctrl As Boolean = (Control.ModifierKeys And Keys.Control) = Keys.Control
            Select Case CType(lParam.vkCode, Keys)
                Case Keys.Tab
                    If Alt Then Return New IntPtr(1)
                Case Keys.Escape
                    If Alt Or Ctrl Then Return New IntPtr(1)
                Case Keys.LWin, Keys.RWin
                    Return New IntPtr(1)
            End Select
        End If
        Return CallNextHookEx(Hook, nCode, wParam, lParam)
    End Function
End Class
