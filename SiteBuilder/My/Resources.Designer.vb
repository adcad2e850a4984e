Namespace My.Resources

    '<summary>
    '  The program's resources: its icon, splash and toolbar images (missing art is one blank
    '  placeholder image and one blank icon) and the splash's version and copyright texts.
    '</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SiteBuilder.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property AddFromTemplate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddFromTemplate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AddUnit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddUnit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AddUnits() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddUnits", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AlignBottom() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlignBottom", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AlignLeft() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlignLeft", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AlignLeftRight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlignLeftRight", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AlignRight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlignRight", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AlignTop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlignTop", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AlignTopBottom() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlignTopBottom", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BringForward16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BringForward16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BringToFront16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BringToFront16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BuilderSplash() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BuilderSplash", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property centeronunit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("centeronunit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CircleTool() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CircleTool", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CopyrightInfo() As String
            Get
                Return ResourceManager.GetString("CopyrightInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DeleteIcon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeleteIcon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property exit16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("exit16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property findunit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("findunit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LineTool() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LineTool", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pandown() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pandown", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property panleft() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("panleft", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property panright() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("panright", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property panup() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("panup", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PointerIcon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PointerIcon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PolygonTool() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PolygonTool", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PolyLineTool() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PolyLineTool", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrintWindow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PrintWindow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RectRoundIcon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RectRoundIcon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RectTool() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RectTool", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RotateTool() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RotateTool", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SendBackward16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SendBackward16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SendToBack16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SendToBack16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SiteBuilder() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("SiteBuilder", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Undo16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Undo16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VersionInfo() As String
            Get
                Return ResourceManager.GetString("VersionInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property zoom1_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoom1_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoomcenteronunit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoomcenteronunit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoomin() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoomin", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoomout() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoomout", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoomwindow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoomwindow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
