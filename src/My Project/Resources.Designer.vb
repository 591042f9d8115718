Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>The images of My Project/Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("welvaVia.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property CallSettings3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CallSettings3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Contact3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Contact3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cross16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cross16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tick16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tick16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Unlicense16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Unlicense16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Email3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Email3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Locate3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Locate3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MakeCall3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MakeCall3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Web3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Web3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeviceDE16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeviceDE16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property License16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("License16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Email16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Email16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Web16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Web16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Locate16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Locate16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Makecall16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Makecall16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property warning() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("warning", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
