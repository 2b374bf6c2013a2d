' Stores the browser's settings, favorites and allowed-site list in a Jet database file in the
' shared application-data folder, all through one OleDbConnection held by the instance.
' OpenDatabase has to run first, because every property and method builds its command on Conn and
' needs it open. The settings properties each read or write one column of tblConfig. The favorites
' and allowed-site methods read, insert, update or delete rows by ID. IsUrlAllowed checks a page's
' host against the stored sites.
Imports System.Data.OleDb

Public Class LittleExplorerData
    ''' <summary>
    ''' The one connection every command uses. It is created unopened here and only gets a
    ''' connection string in OpenDatabase.
    ''' </summary>
    Private Conn As OleDbConnection

    Public Sub New()
        Conn = New OleDbConnection
    End Sub

    ''' <summary>
    ''' Each setting getter reads the first row ExecuteScalar returns. Each setter has no Where
    ''' clause, so it writes the value into every row of tblConfig.
    ''' </summary>
    Public Property HomePage() As String
        Get
            Dim R As OleDbCommand
            R = New OleDbCommand("Select HomePage From tblConfig", Conn)
            ' If tblConfig has no rows, ExecuteScalar returns Nothing and the ToString call throws
            ' instead of returning an empty string.
            Return R.ExecuteScalar.ToString
        End Get
        Set(ByVal value As String)
            Dim R As OleDbCommand
            R = New OleDbCommand("Update tblConfig Set HomePage = @HomePage", Conn)
            With R.Parameters
                .Add("@HomePage", OleDbType.VarChar, 255).Value = value
            End With
            R.ExecuteNonQuery()
        End Set
    End Property

    Public Property PrintPassword() As Boolean
        Get
            Dim R As OleDbCommand
            R = New OleDbCommand("Select PrintPassword From tblConfig", Conn)
            ' The Object result is converted to Boolean implicitly: no row gives False, and a null
            ' column throws an invalid cast.
            Return R.ExecuteScalar
        End Get
        Set(ByVal value As Boolean)
            Dim R As OleDbCommand
            R = New OleDbCommand("Update tblConfig Set PrintPassword = @PrintPassword", Conn)
            With R.Parameters
                .Add("@PrintPassword", OleDbType.Boolean).Value = value
            End With
            R.ExecuteNonQuery()
        End Set
    End Property

    Public Property Password() As String
        Get
            Dim R As OleDbCommand
            ' Password is bracketed because it is a reserved word in Jet SQL, and the setter below
            ' brackets it for the same reason.
            R = New OleDbCommand("Select [Password] From tblConfig", Conn)
            Return R.ExecuteScalar.ToString
        End Get
        Set(ByVal value As String)
            Dim R As OleDbCommand
            R = New OleDbCommand("Update tblConfig Set [Password] = @Password", Conn)
            With R.Parameters
                .Add("@Password", OleDbType.VarChar, 20).Value = value
            End With
            R.ExecuteNonQuery()
        End Set
    End Property

    Public Property PasswordHint() As String
        Get
            Dim R As OleDbCommand
            R = New OleDbCommand("Select PasswordHint From tblConfig", Conn)
            Return R.ExecuteScalar.ToString
        End Get
        Set(ByVal value As String)
            Dim R As OleDbCommand
            R = New OleDbCommand("Update tblConfig Set PasswordHint = @PasswordHint", Conn)
            With R.Parameters
                .Add("@PasswordHint", OleDbType.VarChar, 200).Value = value
            End With
            R.ExecuteNonQuery()
        End Set
    End Property

    Public Property LockDown() As Boolean
        Get
            Dim R As OleDbCommand
            R = New OleDbCommand("Select LockDown From tblConfig", Conn)
            Return R.ExecuteScalar
        End Get
        Set(ByVal value As Boolean)
            Dim R As OleDbCommand
            R = New OleDbCommand("Update tblConfig Set LockDown = @LockDown", Conn)
            With R.Parameters
                .Add("@LockDown", OleDbType.Boolean).Value = value
            End With
            R.ExecuteNonQuery()
        End Set
    End Property

    Public Property AllowAllSites() As Boolean
        Get
            Dim R As OleDbCommand
            R = New OleDbCommand("Select AllowAllSites From tblConfig", Conn)
            Return R.ExecuteScalar
        End Get
        Set(ByVal value As Boolean)
            Dim R As OleDbCommand
            R = New OleDbCommand("Update tblConfig Set AllowAllSites = @AllowAllSites", Conn)
            With R.Parameters
                .Add("@AllowAllSites", OleDbType.Boolean).Value = value
            End With
            R.ExecuteNonQuery()
        End Set
    End Property

    Public Sub OpenDatabase()
        ' The whole setup is skipped when the connection is already open, so calling this twice is
        ' harmless.
        If Conn.State <> ConnectionState.Open Then
            '<<<<<<<<<<<<<<<GET DBPATH>>>>>>>>>>>>>>>>>>
            Dim DBPath As String
            Dim DBDir As String
            Dim DBDi As System.IO.DirectoryInfo
            DBDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\VelvoVo\Little Explorer"
            ' The folder is created and given an access rule only on first run. A folder that
            ' already exists keeps whatever permissions it has.
            If System.IO.Directory.Exists(DBDir) = False Then
                DBDi = System.IO.Directory.CreateDirectory(DBDir)
                Dim DBDs As System.Security.AccessControl.DirectorySecurity = DBDi.GetAccessControl
                ' Gives the built-in Users group Modify rights, inherited by files and subfolders,
                ' so users other than the one who created the folder can write the database file.
                DBDs.AddAccessRule(New System.Security.AccessControl.FileSystemAccessRule("BUILTIN\Users", System.Security.AccessControl.FileSystemRights.Modify, System.Security.AccessControl.InheritanceFlags.ObjectInherit Or System.Security.AccessControl.InheritanceFlags.ContainerInherit, System.Security.AccessControl.PropagationFlags.None, System.Security.AccessControl.AccessControlType.Allow))
                DBDi.SetAccessControl(DBDs)
            End If
            DBPath = DBDir & "\LittleExplorer.mdb"
            ' On first run the empty template shipped beside the executable is copied in.
            ' File.Copy throws if that template is missing.
            If System.IO.File.Exists(DBPath) = False Then
                System.IO.File.Copy(Application.StartupPath & "\LittleExplorer_default.mdb", DBPath)
            End If
            '<<<<<<<<<<<<<<<GET DBPATH>>>>>>>>>>>>>>>>>>

            Conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & DBPath & "; Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;"

            Conn.Open()
        End If
    End Sub

    ''' <summary>
    ''' Dispose follows Close, so this is meant as the last call made on the instance.
    ''' </summary>
    Public Sub CloseDatabase()
        Conn.Close()
        Conn.Dispose()
    End Sub

    ''' <summary>
    ''' Fill returns a disconnected table sorted by Name, which callers can bind to or read without
    ''' keeping the connection busy.
    ''' </summary>
    Public Function GetFavorites() As DataTable
        Dim A As OleDbDataAdapter
        Dim D As DataTable
        A = New OleDbDataAdapter("Select FavoriteID, [Name], URL from tblFavorite Order By [Name]", Conn)
        D = New DataTable
        A.Fill(D)
        Return D
    End Function

    Public Function GetAllowedSites() As DataTable
        Dim A As OleDbDataAdapter
        Dim D As DataTable
        A = New OleDbDataAdapter("Select AllowedSiteID, Site from tblAllowedSite Order By Site", Conn)
        D = New DataTable
        A.Fill(D)
        Return D
    End Function

    Public Sub AddFavorite(ByVal Name As String, ByVal URL As String)
        Dim I As OleDbCommand
        ' OleDb matches parameters by position, not by name, so they must be added in the order
        ' their placeholders appear in the SQL.
        I = New OleDbCommand("Insert Into tblFavorite ([Name], URL) Values (@Name, @URL)", Conn)
        With I.Parameters
            .Add("@Name", OleDbType.VarChar, 100).Value = Name
            .Add("@URL", OleDbType.VarChar, 255).Value = URL
        End With
        I.ExecuteNonQuery()
    End Sub

    Public Sub UpdateFavorite(ByVal FavoriteID As Integer, ByVal Name As String, ByVal URL As String)
        Dim I As OleDbCommand
        I = New OleDbCommand("Update tblFavorite Set [Name] = @Name, URL = @URL Where FavoriteID = @FavoriteID", Conn)
        With I.Parameters
            .Add("@Name", OleDbType.VarChar, 100).Value = Name
            .Add("@URL", OleDbType.VarChar, 255).Value = URL
            ' FavoriteID is added last because its placeholder comes last, in the Where clause.
            ' Moving it ahead of the others would bind the wrong values.
            .Add("@FavoriteID", OleDbType.Integer).Value = FavoriteID
        End With
        I.ExecuteNonQuery()
    End Sub

    Public Sub DeleteFavorite(ByVal FavoriteID As Integer)
        Dim I As OleDbCommand
        I = New OleDbCommand("Delete From tblFavorite Where FavoriteID = @FavoriteID", Conn)
        With I.Parameters
            .Add("@FavoriteID", OleDbType.Integer).Value = FavoriteID
        End With
        I.ExecuteNonQuery()
    End Sub

    Public Sub AddAllowedSite(ByVal Site As String)
        Dim I As OleDbCommand
        ' Nothing here stops the same site from being added twice, and IsUrlAllowed only needs one
        ' matching row.
        I = New OleDbCommand("Insert Into tblAllowedSite (Site) Values (@Site)", Conn)
        With I.Parameters
            .Add("@Site", OleDbType.VarChar, 255).Value = Site
        End With
        I.ExecuteNonQuery()
    End Sub

    Public Sub DeleteAllowedSite(ByVal AllowedSiteID As Integer)
        Dim I As OleDbCommand
        I = New OleDbCommand("Delete From tblAllowedSite Where AllowedSiteID = @AllowedSiteID", Conn)
        With I.Parameters
            .Add("@AllowedSiteID", OleDbType.Integer).Value = AllowedSiteID
        End With
        I.ExecuteNonQuery()
    End Sub

    Public Function IsUrlAllowed(ByVal PageUrl As String) As Boolean
        Dim S As OleDbCommand
        Dim R As OleDbDataReader
        ' The Uri constructor throws on a relative or malformed address, so callers must pass an
        ' absolute URL.
        Dim U As New Uri(PageUrl)
        Dim Site As String
        S = New OleDbCommand("Select [Site] From tblAllowedSite", Conn)
        R = S.ExecuteReader
        While R.Read
            With R
                Site = .Item("Site").ToString
                ' An exact host match, ignoring case, allows the page.
                If U.Host.Equals(Site, StringComparison.OrdinalIgnoreCase) = True Then
                    R.Close()
                    Return True
                End If
                If U.Host.EndsWith("." & Site, StringComparison.OrdinalIgnoreCase) = True Then
                    R.Close()
                    Return True
                End If
            End With
        End While
        ' The reader is closed on every exit path so it does not keep holding the shared
        ' connection. No match, or an empty table, gives False.
        R.Close()
        Return False
    End Function

End Class
