Namespace My.Resources

    ''' <summary>The project's pictures, from My Project/Resources.resx (blank placeholders).</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("QuataVan.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property Apply_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Apply_16x16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Apply_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Apply_32x32", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cancel_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancel_16x16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cancel_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancel_32x32", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add_16x16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bo_category() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bo_category", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property bo_price_item() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bo_price_item", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property bo_unknown() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bo_unknown", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property bo_unknown1() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("bo_unknown1", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property box1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box1", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property changeview() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("changeview", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property changeview1() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("changeview1", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property clearheaderandfooter() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("clearheaderandfooter", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property delete_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete_16x16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edit() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("edit", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property expandcollapse() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("expandcollapse", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property gettingstarted() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gettingstarted", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property handtool() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("handtool", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property linespacing() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("linespacing", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property movedown_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("movedown_16x16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property moveup_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("moveup_16x16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property next1() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("next1", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property open_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open_16x16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property prev() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("prev", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property save_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_16x16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_32x32", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property selectpivottable() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("selectpivottable", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend ReadOnly Property shopping_box1() As Global.DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("shopping_box1", Culture), Global.DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

    End Module

End Namespace
