Imports Microsoft.Win32

''' <summary>
''' Sets and clears the Windows policy that disables Task Manager for the current user.
''' </summary>
Public Class TaskManager
    Private Const PolicyKey As String = "Software\Microsoft\Windows\CurrentVersion\Policies\System"

    Public Shared Sub Disable()
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(PolicyKey)
            Key.SetValue("DisableTaskMgr", 1, RegistryValueKind.DWord)
        End Using
    End Sub

    Public Shared Sub Enable()
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(PolicyKey, True)
            If Key IsNot Nothing Then Key.DeleteValue("DisableTaskMgr", False)
        End Using
    End Sub
End Class
