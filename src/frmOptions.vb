' Shows the options dialog: it copies stored settings, favorites and allowed sites from DB into
' the controls, lets the user change the two lists in memory, and writes everything back only when
' OK passes validation. Rows read from DB keep their ID in the item's Tag, while items added here
' have no Tag, so IsNumeric(Tag) tells new items from stored ones at save time. Removing a stored
' item queues its ID in one of the two deletion lists, and editing a stored favorite sets its
' Checked flag to mark it for update. One BackgroundWorker per loaded favorite fetches the site
' icon and hands the image back to the dialog's thread through BeginInvoke. Cancel writes nothing,
' since every DB write happens in btnOK_Click.
Imports System.ComponentModel

Public Class frmOptions

    ''' <summary>
    ''' IDs of stored allowed sites removed from the list while the dialog is open; they are deleted
    ''' from DB only when OK is pressed.
    ''' </summary>
    Private DeletedAllowedSiteIDs As New List(Of Integer)
    ''' <summary>
    ''' IDs of stored favorites removed from the list while the dialog is open; they are deleted
    ''' from DB only when OK is pressed.
    ''' </summary>
    Private DeletedFavoriteIDs As New List(Of Integer)

    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This is a shared property, so it turns off the cross-thread exception check for every
        ' control in the process, not just this form.
        Control.CheckForIllegalCrossThreadCalls = False
        Me.Cursor = Cursors.WaitCursor

        cboHomePage.Text = DB.HomePage
        chkPrintPassword.Checked = DB.PrintPassword

        LoadFavorites()

        chkLockDown.Checked = DB.LockDown

        ' If this value differs from the designer state, CheckedChanged fires and sets whether the
        ' allowed-site controls are enabled.
        rdoAllowAllSites.Checked = DB.AllowAllSites
        LoadAllowedSites()

        GetAppVersion()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub GetAppVersion()

        Dim Version As Version = My.Application.Info.Version

        Dim Version_String As String = Version.Major & "." & Version.Minor

        If Version.Build <> 0 Then
            Version_String += "." & Version.Build
        End If

        If Version.Revision <> 0 Then
            Version_String += "." & Version.Revision
        End If

        lblVersion.Text = "Version " & Version_String
    End Sub

    Private Sub LoadFavorites()

        ' Added first so that index 0 is the generic document image every favorite shows until its
        ' own icon arrives.
        imglstFavorites.Images.Add(My.Resources.ICO_DOCUMENT.ToBitmap)

        Me.Cursor = Cursors.WaitCursor

        Dim tblFavorites As DataTable = DB.GetFavorites
        Dim rowFavorite As DataRow

        Dim itmFavorite As ListViewItem
        Dim FavIconWorker As BackgroundWorker

        ' Tag holds the row ID and marks the item as stored, and ToolTipText holds the URL, which
        ' is what gets saved and what the icon worker fetches.
        For Each rowFavorite In tblFavorites.Rows
            itmFavorite = New ListViewItem()
            With itmFavorite
                .Text = rowFavorite("Name")
                .ToolTipText = rowFavorite("URL")
                .Tag = rowFavorite("FavoriteID")
                .ImageIndex = 0

                ' Each favorite gets its own worker, passed the item itself, so icons arrive in
                ' any order without blocking the load.
                FavIconWorker = New BackgroundWorker()
                AddHandler FavIconWorker.DoWork, AddressOf FavIconWorker_DoWork
                FavIconWorker.RunWorkerAsync(itmFavorite)

            End With
            lvwFavorites.Items.Add(itmFavorite)
        Next

        ' The table can go because every value it holds has been copied into the list items.
        tblFavorites.Dispose()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub LoadAllowedSites()
        Dim tblAllowedSites As DataTable = DB.GetAllowedSites
        Dim itmAllowedSite As ListViewItem
        Dim rowAllowedSite As DataRow

        For Each rowAllowedSite In tblAllowedSites.Rows
            itmAllowedSite = New ListViewItem()
            With itmAllowedSite
                .Text = rowAllowedSite("Site")
                .Tag = rowAllowedSite("AllowedSiteID")
            End With
            lvwAllowedSites.Items.Add(itmAllowedSite)
        Next

        tblAllowedSites.Dispose()

        ' Sorted after loading so the order matches the sort done after each manual add.
        lvwAllowedSites.Sort()
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing without saving leaves DB untouched and drops the queued deletions and edits.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnUseCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseCurrent.Click
        ' Set home page to current page
        Dim frmBrowser As frmBrowser = Me.Owner
        ' Relies on the dialog having been shown with the browser form as its owner; the address
        ' text is copied as-is and is checked only when OK runs.
        cboHomePage.Text = frmBrowser.cboAddress.Text
    End Sub

    Private Sub btnUseDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseDefault.Click
        cboHomePage.Text = "http://www.funschool.com"
    End Sub

    Private Function ValidateForm() As Boolean

        ' Home Page is required
        If Len(cboHomePage.Text) = 0 Then
            tabOptions.SelectedTab = pgGeneral
            cboHomePage.Select()
            MsgBox("Please enter the home page.", MsgBoxStyle.Exclamation, "Home Page Required")
            Return False

        ElseIf Not (cboHomePage.Text.ToLower.StartsWith("http://") Or _
            cboHomePage.Text.ToLower.StartsWith("https://")) Then
            cboHomePage.Text = "http://" & cboHomePage.Text
        End If

        Return True

    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Validation may rewrite the home page text, so the prefixed value is the one saved below.
        If Not ValidateForm() Then Exit Sub

        DB.HomePage = cboHomePage.Text
        DB.PrintPassword = chkPrintPassword.Checked
        DB.LockDown = chkLockDown.Checked
        DB.AllowAllSites = rdoAllowAllSites.Checked

        ' Delete favorites that were deleted from favorites list
        Dim FavoriteID As Integer
        ' Removed items are already gone from the list, so the add/update loop below never sees
        ' them.
        For Each FavoriteID In DeletedFavoriteIDs
            DB.DeleteFavorite(FavoriteID)
        Next

        ' Save any new favorites or favorite updates
        Dim itmFavorite As ListViewItem
        For Each itmFavorite In lvwFavorites.Items
            ' A Tag that is not numeric (Nothing for items added in this dialog) means a new row;
            ' a stored row is updated only if the edit dialog set Checked.
            If Not IsNumeric(itmFavorite.Tag) Then
                DB.AddFavorite(itmFavorite.Text, _
                    itmFavorite.ToolTipText)
            Else
                If itmFavorite.Checked Then
                    DB.UpdateFavorite(itmFavorite.Tag, _
                        itmFavorite.Text, itmFavorite.ToolTipText)
                End If
            End If
        Next

        ' Delete allowed sites that were deleted from sites list
        Dim AllowedSiteID As Integer
        ' Allowed sites cannot be edited, only added or removed, so stored sites need no update
        ' pass.
        For Each AllowedSiteID In DeletedAllowedSiteIDs
            DB.DeleteAllowedSite(AllowedSiteID)
        Next

        ' Save any new allowed sites
        Dim itmAllowedSite As ListViewItem
        For Each itmAllowedSite In lvwAllowedSites.Items
            If Not IsNumeric(itmAllowedSite.Tag) Then
                DB.AddAllowedSite(itmAllowedSite.Text)
            End If
        Next

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub rdoAllowAllSites_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAllowAllSites.CheckedChanged

        If rdoAllowAllSites.Checked Then
            ' Only the pending text is cleared; sites already in the list stay there and are still
            ' saved on OK.
            txtAllowSite.Text = ""

            txtAllowSite.Enabled = False
            btnAddAllowedSite.Enabled = False
            lvwAllowedSites.Enabled = False
            btnRemoveAllowedSite.Enabled = False
        Else
            txtAllowSite.Enabled = True
            btnAddAllowedSite.Enabled = True
            lvwAllowedSites.Enabled = True
            btnRemoveAllowedSite.Enabled = True
        End If
    End Sub

    Private Sub btnAddAllowedSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllowedSite.Click

        If Len(txtAllowSite.Text) > 0 Then
            ' Added without a Tag, which makes btnOK_Click insert it as a new site.
            lvwAllowedSites.Items.Add(txtAllowSite.Text)
            lvwAllowedSites.Sort()

            txtAllowSite.Text = ""
            txtAllowSite.Focus()
        End If

    End Sub

    Private Sub txtAllowSite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAllowSite.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter acts as the Add button; SuppressKeyPress keeps the keystroke from reaching
                ' the text box.
                btnAddAllowedSite.PerformClick()
                e.Handled = True
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub btnRemoveAllowedSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAllowedSite.Click

        Dim item As ListViewItem
        For Each item In lvwAllowedSites.SelectedItems
            item.Remove()

            ' Only stored items are queued for deletion; items added in this session simply
            ' disappear.
            If IsNumeric(item.Tag) Then
                DeletedAllowedSiteIDs.Add(item.Tag)
            End If
        Next

    End Sub

    Private Sub btnAddFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFavorite.Click

        Dim frmFavorite As New frmFavorite

        If frmFavorite.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The item has no Tag, so it is inserted on OK, and no icon worker is started for it.
            Dim lviFavorite As New ListViewItem()
            With lviFavorite
                .Text = frmFavorite.txtName.Text
                .ToolTipText = frmFavorite.cboURL.Text

            End With

            lvwFavorites.Items.Add(lviFavorite)
            lvwFavorites.Sort()

        End If

        frmFavorite.Dispose()

    End Sub

    Private Sub btnEditFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFavorite.Click

        If lvwFavorites.SelectedItems.Count = 0 Then Exit Sub

        Dim lviFavorite As ListViewItem
        lviFavorite = lvwFavorites.SelectedItems.Item(0)

        Dim frmFavorite As New frmFavorite()
        With frmFavorite
            ' Tag is Nothing for favorites not yet saved.
            .FavoriteID = lviFavorite.Tag
            .txtName.Text = lviFavorite.Text
            .cboURL.Text = lviFavorite.ToolTipText

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                lviFavorite.Text = .txtName.Text
                lviFavorite.ToolTipText = .cboURL.Text
                ' Checked marks a stored favorite for UpdateFavorite on OK; unsaved items are
                ' inserted whether or not it is set.
                lviFavorite.Checked = True

            End If
        End With

        frmFavorite.Dispose()

    End Sub

    Private Sub btnDeleteFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFavorite.Click

        Dim lviFavorite As ListViewItem
        For Each lviFavorite In lvwFavorites.SelectedItems
            lviFavorite.Remove()

            If IsNumeric(lviFavorite.Tag) Then
                DeletedFavoriteIDs.Add(lviFavorite.Tag)
            End If
        Next
    End Sub

    Private Sub lvwFavorites_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwFavorites.ItemActivate
        btnEditFavorite.PerformClick()
    End Sub

    Private Sub lvwAllowedSites_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAllowedSites.ItemActivate
        ' Activating an allowed site removes it rather than editing it.
        btnRemoveAllowedSite.PerformClick()
    End Sub

    Private Sub btnChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword.Click
        Dim frmChangePassword As New frmChangePassword()
        frmChangePassword.ShowDialog(Me)
        frmChangePassword.Dispose()
    End Sub

    Private Sub lvwFavorites_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwFavorites.SelectedIndexChanged
        ' Edit and Delete both follow whether anything is selected.
        btnEditFavorite.Enabled = (lvwFavorites.SelectedItems.Count <> 0)

        btnDeleteFavorite.Enabled = btnEditFavorite.Enabled
    End Sub

    Private Sub lvwAllowedSites_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAllowedSites.SelectedIndexChanged
        btnRemoveAllowedSite.Enabled = lvwAllowedSites.SelectedItems.Count > 0
    End Sub

    Private Sub lnkWeb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWeb.LinkClicked
        ' Reads the stored lock-down value, not the checkbox, so an unsaved change in this dialog
        ' has no effect here.
        If DB.LockDown Then
            MsgBox("Cannot launch links in lock-down mode.  Please close Little Explorer and go to " & vbCrLf & lnkWeb.Text, MsgBoxStyle.Exclamation, "Cannot Launch Link")

        Else
            ' The link text itself is launched through the shell, which opens it in the default
            ' handler.
            System.Diagnostics.Process.Start(lnkWeb.Text)
        End If
    End Sub

    Private Sub lnkDonate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDonate.LinkClicked
        If DB.LockDown Then
            MsgBox("Cannot launch links in lock-down mode.  Please close Little Explorer and go to " & vbCrLf & lnkDonate.Text, MsgBoxStyle.Exclamation, "Cannot Launch Link")

        Else
            System.Diagnostics.Process.Start(lnkDonate.Text)
        End If
    End Sub

    Private Sub FavIconWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim itmFavorite As ListViewItem = e.Argument

        'Get favorite icon for this site
        Dim imgFavIcon As Image = FavIcon.GetFavIcon(itmFavorite.ToolTipText)

        ' An icon is added only when GetFavIcon returns one; otherwise the item keeps image 0.
        If Not imgFavIcon Is Nothing And Not itmFavorite Is Nothing Then
            ' The URL doubles as the image key, so ImageKey below finds the icon just added. The
            ' list belongs to the dialog's thread, so both are done there.
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                 imglstFavorites.Images.Add(itmFavorite.ToolTipText, imgFavIcon)
                                                 itmFavorite.ImageKey = itmFavorite.ToolTipText
                                             End Sub))
        End If

        ' Each worker disposes itself once its single fetch is done.
        Dim FavIconWorker As BackgroundWorker = CType(sender, BackgroundWorker)
        FavIconWorker.Dispose()

    End Sub

End Class
