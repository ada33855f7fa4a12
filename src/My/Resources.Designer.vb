Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ZENTATIX.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property равно() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("равно"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Неравно() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Неравно"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Плюс() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Плюс"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button_ok_9181() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("button_ok_9181"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property бомба() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("бомба"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property СИП_1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("СИП_1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property СИП_2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("СИП_2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property СИП_3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("СИП_3"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property СИП_4() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("СИП_4"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Провод_АС() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Провод_АС"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property photo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("photo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _33_256x256() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_33_256x256"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Forward() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Forward"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Back() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Back"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Редактировать() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Редактировать"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property info_8770() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("info_8770"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property __() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("__"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property __1() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("__1"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property delete() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("delete"), Global.System.Drawing.Icon)
            End Get
        End Property

    End Module
End Namespace
