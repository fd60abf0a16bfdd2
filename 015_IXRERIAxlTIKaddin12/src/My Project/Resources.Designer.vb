' My.Resources of 015: the ribbon XML (English, Hebrew), and the icons and pictures of the ribbon and
' the command bars (blank placeholders).
Namespace My.Resources
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("IXRERIA.xlTIKaddin12.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property xmlMelvotixMenuxl12EN() As String
            Get
                Return ResourceManager.GetString("xmlMelvotixMenuxl12EN")
            End Get
        End Property

        Friend ReadOnly Property xmlMelvotixMenuxl12HE() As String
            Get
                Return ResourceManager.GetString("xmlMelvotixMenuxl12HE")
            End Get
        End Property

        Friend ReadOnly Property Melvotix() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Melvotix"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Tik() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Tik"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property icoPlan() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("icoPlan"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property icoHelp() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("icoHelp"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_table_new() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("ico_table_new"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_table_refresh() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("ico_table_refresh"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_table_connection() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("ico_table_connection"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_table_replace() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("ico_table_replace"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property IcoExit() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("IcoExit"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property OpenIdx() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OpenIdx"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Settings() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Settings"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Recalc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Recalc"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Repair() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Repair"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp101() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp101"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp102() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp102"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp103() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp103"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp104() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp104"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp105() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp105"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp106() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp106"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp107() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp107"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp108() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp108"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp110() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp110"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp111() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp111"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp112() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp112"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp114() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp114"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bmp117() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmp117"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
