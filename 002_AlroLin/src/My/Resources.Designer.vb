Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The program's images, read from My\Resources.resx (blank placeholders).
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("AlroLin.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property P3() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("P3", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ncp_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ncp_4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ncp_4p() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ncp_4p", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ncp_4r() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ncp_4r", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ncp_4rp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ncp_4rp", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ncp_8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ncp_8", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ncp_8r() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ncp_8r", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ncp_12() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ncp_12", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property anchor03() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("anchor03", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property anchor04() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("anchor04", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property anchor07() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("anchor07", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HP2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HP2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HP3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HP3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HP4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HP4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HP5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HP5", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HP6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HP6", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ST2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ST2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ST3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ST3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ST4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ST4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ST5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ST5", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ST6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ST6", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property slbEX01() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("slbEX01", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property slbEE() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("slbEE", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property slbCE() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("slbCE", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property slbEW() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("slbEW", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property slbCW() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("slbCW", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property slbEN() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("slbEN", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property slbCN() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("slbCN", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property slbES() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("slbES", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property slbCS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("slbCS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
