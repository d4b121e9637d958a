Option Strict On
Option Explicit On

Namespace My.Resources

    '厳密に型指定されたリソース クラス (My Project\Resources.resx の画像)
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ezSteel.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property list2_20() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("list2_20", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property forward5_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("forward5_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property goback5_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("goback5_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property new1_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("new1_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file3_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file3_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder1_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder1_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property print1_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("print1_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoomIn1_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoomIn1_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoomOut1_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoomOut1_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
