Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   A strongly-typed resource class, for looking up localized strings, etc.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("LittleExplorer.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property IMG_BACK() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_BACK", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_FORWARD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_FORWARD", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_STOP() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_STOP", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_REFRESH() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_REFRESH", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_HOME() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_HOME", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_FAVORITES() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_FAVORITES", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_PRINT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_PRINT", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_OPTIONS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_OPTIONS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_EXIT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_EXIT", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_BLOCKED() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_BLOCKED", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IMG_VELVOVO() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IMG_VELVOVO", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ICO_APP() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("ICO_APP", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ICO_DOCUMENT() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("ICO_DOCUMENT", resourceCulture), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
