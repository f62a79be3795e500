Option Strict On
Option Explicit On

Namespace My.Resources

    'Strongly typed access to Resources.resx (embedded as ThesesAssistDrawer_Word.Resources.resources).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ThesesAssistDrawer_Word.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AppIcon() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("AppIcon"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property b_l_d0_c() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b_l_d0_c"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property horiline_none() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("horiline_none"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_cha_chong() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_cha_chong"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_gai_chong() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_gai_chong"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_main_func() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_main_func"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_multi_fig_layout_separate_cap() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_multi_fig_layout_separate_cap"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_multi_fig_layout_share_cap() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_multi_fig_layout_share_cap"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_page_edit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_page_edit"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_page_landscape() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_page_landscape"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_page_layout() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_page_layout"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_page_orientation() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_page_orientation"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_page_portrait() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_page_portrait"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_set_up() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("z_set_up"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
