Namespace My.Resources

    ''' <summary>
    ''' The images of the menus and buttons, from My Project\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Toleranztabelle.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property flag_great_britain() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_great_britain", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_germany() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_germany", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_china() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_china", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_czech_republic() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_czech_republic", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_netherlands() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_netherlands", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_france() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_france", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_hungary() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_hungary", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_italy() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_italy", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_japan() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_japan", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_south_korea() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_south_korea", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_poland() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_poland", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_portugal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_portugal", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_russia() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_russia", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_spain() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_spain", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_sweden() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_sweden", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_turkey() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_turkey", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh2", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Open() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Open", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Open2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Open2", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Write() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Write", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Write2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Write2", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save2", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SaveAs() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SaveAs", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SaveAs2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SaveAs2", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Add", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Add2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Add2", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete2", Nothing), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
