Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The database is opened before the main form is made, because frmBrowser reads it while
        ''' it is laid out.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            DB.OpenDatabase()
        End Sub

    End Class
End Namespace

''' <summary>The one data store of the program, shared by every form.</summary>
Public Module DataStore
    Public DB As New LittleExplorerData
End Module
