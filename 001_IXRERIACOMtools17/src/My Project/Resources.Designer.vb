Namespace My.Resources

    ''' <summary>The add-in's resources: its ribbon XML and icons (My Project/Resources.resx).</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("IXRERIA.COMtools17.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property xlMenuribbon_EN() As String
            Get
                Return ResourceManager.GetString("xlMenuribbon_EN")
            End Get
        End Property

        Friend ReadOnly Property xlMenuribbon_HE() As String
            Get
                Return ResourceManager.GetString("xlMenuribbon_HE")
            End Get
        End Property

        Friend ReadOnly Property TikQueryIcon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("TikQueryIcon"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property MesCopyIcon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("MesCopyIcon"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Slicer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Slicer"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property freeze() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("freeze"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ColumnSortIcon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ColumnSortIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flat() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flat"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property select_margins() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("select_margins"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property define_margins() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("define_margins"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property create_margins() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("create_margins"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property log() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("log"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property youtube() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("youtube"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property report_optimize() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("report_optimize"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property robot() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("robot"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _date() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_date"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
