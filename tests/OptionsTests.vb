Imports System.Runtime.InteropServices
Imports Microsoft.Win32

''' <summary>
''' Tests the parent-password gate, the Options dialog and lock-down. InOptions queues the password
''' answer and then the test's own answer, and the base class's timer hands them to the program's
''' dialogs in the order those dialogs open. Answers queued from inside a dialog therefore go to the
''' next dialog that the dialog opens.
''' </summary>
Public Class OptionsTests
    Inherits ProgramTest

    ''' <summary>Hands the keyboard hook a key press: 1 swallowed, 0 handed on, -1 no hook.</summary>
    <DllImport("user32.dll")> _
    Private Shared Function SendHookKey(ByVal vkCode As Integer, ByVal altDown As Integer) As Integer
    End Function

    ''' <summary>An answer that types a wrong password, is told so, and cancels.</summary>
    Private Shared ReadOnly WrongPassword As Action(Of Form) = Sub(F As Form)
                                                                  ' After the wrong OK, the message box gets no answer
                                                                  ' and is closed by the timer. Cancel then ends the
                                                                  ' password dialog.
                                                                  Password("wrong")(F)
                                                                  CType(F, frmPassword).btnCancel.PerformClick()
                                                              End Sub

    ''' <summary>
    ''' Reads the per-user DisableTaskMgr policy. The result is Nothing when the key or the value is
    ''' absent, as the tests expect once lock-down ends.
    ''' </summary>
    Private Shared Function TaskManagerPolicy() As Object
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Policies\System")
            Return If(Key Is Nothing, Nothing, Key.GetValue("DisableTaskMgr"))
        End Using
    End Function

    Private Shared Sub SelectOnly(ByVal List As ListView, ByVal Text As String)
        ' Selects the matching item and clears every other selection, so the edit and delete
        ' buttons act on that one item.
        For Each Item As ListViewItem In List.Items
            Item.Selected = Item.Text = Text
        Next
    End Sub

    ''' <summary>Opens Options with the parent password and hands the dialog to the answer.</summary>
    Private Sub InOptions(ByVal Answer As Action(Of frmOptions))
        ' Order matters: the first program dialog to appear is the password box, and the second is
        ' Options.
        Answers.Enqueue(Password(DB.Password))
        Answers.Enqueue(Sub(F) Answer(F))
        Main.btnOptions.PerformClick()
    End Sub

    <Fact>
    Public Sub OptionsOpenOnlyWithTheParentPassword()
        Start()
        Answers.Enqueue(WrongPassword)
        Main.btnOptions.PerformClick()
        ' A wrong password shows the message and no Options dialog.
        Assert.Equal({"frmPassword: Parent Password", "MessageBoxForm: Incorrect Password"}, Dialogs)
        Dialogs.Clear()
        Answers.Enqueue(Password("password"))
        Main.btnOptions.PerformClick()
        Assert.Equal({"frmPassword: Parent Password", "frmOptions: Options"}, Dialogs)
    End Sub

    <Fact>
    Public Sub PrintingAsksForThePasswordOnlyWhenSet()
        Start()
        Main.btnPrint.PerformClick()
        ' With PrintPassword off, Print goes straight to the preview.
        Assert.Equal("PrintPreviewDialog: ", Dialogs(0))
        DB.PrintPassword = True
        Dialogs.Clear()
        Answers.Enqueue(WrongPassword)
        Main.btnPrint.PerformClick()
        Assert.Equal({"frmPassword: Parent Password", "MessageBoxForm: Incorrect Password"}, Dialogs)
        Dialogs.Clear()
        Answers.Enqueue(Password("password"))
        Main.btnPrint.PerformClick()
        ' Only the first two dialogs are compared.
        Assert.Equal({"frmPassword: Parent Password", "PrintPreviewDialog: "}, Dialogs.Take(2))
    End Sub

    <Fact>
    Public Sub OptionsAreSavedOnOkAndNotOnCancel()
        DB.AddFavorite("Old", "http://old.example/")
        DB.AddFavorite("Gone", "http://gone.example/")
        Start()
        ' This text is what 'Use Current' copies into the home page box.
        Main.cboAddress.Text = "http://current.example/"
        Dim Version As String = "", UseCurrent As String = "", UseDefault As String = ""
        ' Appends 'er' to the name, so 'Old' becomes 'Older'.
        Dim Edit As Action(Of Form) = Sub(F)
                                          CType(F, frmFavorite).txtName.Text &= "er"
                                          CType(F, frmFavorite).btnOK.PerformClick()
                                      End Sub
        Dim Add As Action(Of Form) = Sub(F)
                                         CType(F, frmFavorite).txtName.Text = "New"
                                         CType(F, frmFavorite).cboURL.Text = "new.example"
                                         CType(F, frmFavorite).btnOK.PerformClick()
                                     End Sub
        ' The same edits run twice: after Cancel they must be gone, and after OK they must be
        ' kept.
        Dim Change As Action(Of frmOptions) = Sub(O)
                                                  Version = O.lblVersion.Text
                                                  O.btnUseCurrent.PerformClick()
                                                  UseCurrent = O.cboHomePage.Text
                                                  O.btnUseDefault.PerformClick()
                                                  UseDefault = O.cboHomePage.Text
                                                  O.cboHomePage.Text = "kids.example"
                                                  O.chkPrintPassword.Checked = True
                                                  O.tabOptions.SelectedTab = O.pgFavorites
                                                  ' Each answer is queued just before the button that
                                                  ' opens a frmFavorite, so it is at the head of the
                                                  ' queue when that dialog appears.
                                                  Answers.Enqueue(Add)
                                                  O.btnAddFavorite.PerformClick()
                                                  SelectOnly(O.lvwFavorites, "Old")
                                                  Answers.Enqueue(Edit)
                                                  O.btnEditFavorite.PerformClick()
                                                  SelectOnly(O.lvwFavorites, "Gone")
                                                  ' Delete shows no dialog that needs an answer.
                                                  O.btnDeleteFavorite.PerformClick()
                                                  O.tabOptions.SelectedTab = O.pgAllowedSites
                                                  O.txtAllowSite.Text = "kids.example"
                                                  O.btnAddAllowedSite.PerformClick()
                                                  SelectOnly(O.lvwAllowedSites, "funschool.com")
                                                  O.btnRemoveAllowedSite.PerformClick()
                                                  O.rdoAllowAllSites.Checked = True
                                              End Sub
        InOptions(Sub(O)
                      Change(O)
                      O.btnCancel.PerformClick()
                  End Sub)
        ' After Cancel nothing changed: the default home page, both flags off, both favorites and
        ' only the default site.
        Assert.Equal("http://www.funschool.com", DB.HomePage)
        Assert.False(DB.PrintPassword Or DB.AllowAllSites)
        Assert.Equal({"Gone", "Old"}, DB.GetFavorites.Rows.Cast(Of DataRow).Select(Function(R) R("Name").ToString))
        Assert.Equal("funschool.com", DB.GetAllowedSites.Rows(0)("Site"))
        InOptions(Sub(O)
                      Change(O)
                      O.btnOK.PerformClick()
                  End Sub)
        Assert.Equal("Version 1.0", Version)
        Assert.Equal("http://current.example/", UseCurrent)
        Assert.Equal("http://www.funschool.com", UseDefault)
        Assert.Equal("http://kids.example", DB.HomePage)
        Assert.True(DB.PrintPassword And DB.AllowAllSites)
        Assert.Equal({"New http://new.example", "Older http://old.example/"}, DB.GetFavorites.Rows.Cast(Of DataRow).Select(Function(R) R("Name") & " " & R("URL")))
        Assert.Equal("kids.example", DB.GetAllowedSites.Rows.Cast(Of DataRow).Single()("Site"))
        Assert.Equal({"New", "Older"}, Main.btnFavorites.DropDownItems.Cast(Of ToolStripItem).Select(Function(I) I.Text))
    End Sub

    <Fact>
    Public Sub TheFavoriteDialogNeedsANameAndAnAddress()
        Start()
        Dim Added As String = ""
        Dim Fill As Action(Of Form) = Sub(F)
                                          Dim Favorite As frmFavorite = F
                                          ' The first OK with no name gives 'Name Required'. With
                                          ' a name but no URL it gives 'URL Required'. The third
                                          ' OK succeeds, with the https address kept as typed.
                                          Favorite.btnOK.PerformClick()
                                          Favorite.txtName.Text = "Kids"
                                          Favorite.btnOK.PerformClick()
                                          Favorite.cboURL.Text = "https://kids.example"
                                          Favorite.btnOK.PerformClick()
                                      End Sub
        InOptions(Sub(O)
                      O.tabOptions.SelectedTab = O.pgFavorites
                      Answers.Enqueue(Fill)
                      O.btnAddFavorite.PerformClick()
                      ' The list item shows the name as its text and the URL as its tool tip.
                      Added = O.lvwFavorites.Items(0).Text & " " & O.lvwFavorites.Items(0).ToolTipText
                      O.btnCancel.PerformClick()
                  End Sub)
        Assert.Equal({"frmPassword: Parent Password", "frmOptions: Options", "frmFavorite: Favorite", "MessageBoxForm: Name Required", "MessageBoxForm: URL Required"}, Dialogs)
        Assert.Equal("Kids https://kids.example", Added)
        ' Cancel on Options discards the favorite added inside it.
        Assert.Empty(DB.GetFavorites.Rows)
    End Sub

    <Fact>
    Public Sub ANewParentPasswordIsCheckedAndThenAsked()
        Start()
        Dim Change As Action(Of Form) = Sub(F)
                                            Dim Dialog As frmChangePassword = F
                                            ' Four OKs in turn: empty gives 'New Password
                                            ' Required', three letters give 'New Password Too
                                            ' Short', a mismatched confirmation gives 'Password
                                            ' Mismatch', and the fourth OK accepts 'abcd'.
                                            Dialog.btnOK.PerformClick()
                                            Dialog.txtNewPassword.Text = "abc"
                                            Dialog.btnOK.PerformClick()
                                            Dialog.txtNewPassword.Text = "abcd"
                                            Dialog.txtConfirmPassword.Text = "abce"
                                            Dialog.btnOK.PerformClick()
                                            Dialog.txtConfirmPassword.Text = "abcd"
                                            Dialog.btnOK.PerformClick()
                                        End Sub
        InOptions(Sub(O)
                      O.tabOptions.SelectedTab = O.pgSecurity
                      Answers.Enqueue(Change)
                      O.btnChangePassword.PerformClick()
                      O.btnCancel.PerformClick()
                  End Sub)
        ' Substring(16) drops the 16 characters of 'MessageBoxForm: '.
        Assert.Equal({"New Password Required", "New Password Too Short", "Password Mismatch"}, Dialogs.Where(Function(D) D.StartsWith("MessageBoxForm")).Select(Function(D) D.Substring(16)))
        ' The new password is saved at once, even though Options was then cancelled.
        Assert.Equal("abcd", DB.Password)
        Dialogs.Clear()
        ' A wrong password is still refused after the change.
        Answers.Enqueue(WrongPassword)
        Main.btnOptions.PerformClick()
        Assert.Contains("MessageBoxForm: Incorrect Password", Dialogs)
    End Sub

    ''' <summary>Lock-down as frmBrowser sets it: full screen, on top, keys and Task Manager held.</summary>
    Private Sub AssertLockedDown()
        Assert.Equal(FormBorderStyle.None, Main.FormBorderStyle)
        ' The size is waited for rather than asserted at once.
        WaitFor(Function() Main.Size = Screen.PrimaryScreen.Bounds.Size)
        Assert.True(Main.TopMost And Main.btnExit.Visible)
        Assert.False(Main.MinimizeBox Or Main.MaximizeBox)
        Assert.Equal(1, TaskManagerPolicy())
        ' Alt+Tab and the Windows key are swallowed (1), while Tab and A alone are passed on (0).
        Assert.Equal(1, SendHookKey(Keys.Tab, 1))
        Assert.Equal(1, SendHookKey(Keys.LWin, 0))
        Assert.Equal(0, SendHookKey(Keys.Tab, 0))
        Assert.Equal(0, SendHookKey(Keys.A, 0))
    End Sub

    <Fact>
    Public Sub LockDownAtTheStartEndsOnlyWithTheParentPassword()
        DB.LockDown = True
        Start()
        AssertLockedDown()
        Answers.Enqueue(WrongPassword)
        ' A wrong password on Exit keeps the form open and every part of lock-down in place.
        Main.btnExit.PerformClick()
        Assert.False(Main.IsDisposed)
        AssertLockedDown()
        Answers.Enqueue(Password("password"))
        Main.btnExit.PerformClick()
        ' The right password closes the form, removes the hook (-1) and deletes the policy value.
        Assert.True(Main.IsDisposed)
        Assert.Equal(-1, SendHookKey(Keys.LWin, 0))
        Assert.Null(TaskManagerPolicy())
    End Sub

    <Fact>
    Public Sub LockDownTurnedOnAndOffInOptionsTakesEffectAtOnce()
        Start()
        InOptions(Sub(O)
                      ' Lock-down set in Options applies as soon as OK is clicked, without a
                      ' restart.
                      O.chkLockDown.Checked = True
                      O.btnOK.PerformClick()
                  End Sub)
        AssertLockedDown()
        InOptions(Sub(O)
                      O.chkLockDown.Checked = False
                      O.btnOK.PerformClick()
                  End Sub)
        ' Turning lock-down off restores the normal border, buttons and z-order, and removes both
        ' the hook and the policy value.
        Assert.Equal(FormBorderStyle.Sizable, Main.FormBorderStyle)
        Assert.True(Main.MinimizeBox And Main.MaximizeBox)
        Assert.False(Main.TopMost Or Main.btnExit.Visible)
        Assert.Equal(-1, SendHookKey(Keys.LWin, 0))
        Assert.Null(TaskManagerPolicy())
    End Sub
End Class
