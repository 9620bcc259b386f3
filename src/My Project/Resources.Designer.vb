' Blank placeholders: the program's art is missing.
Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("CRNav.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property CRAVC() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRAVC"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRADC() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRADC"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRBEN() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRBEN"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRCAD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRCAD"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRCSB() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRCSB"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRCTB() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRCTB"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRCRL() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRCRL"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRGRL() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRGRL"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRLDR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRLDR"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRMGR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRMGR"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRJUD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRJUD"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRPSF() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRPSF"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRPES() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRPES"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRREM() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRREM"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRROT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRROT"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRRES() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRRES"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRTRN() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRTRN"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRSAU() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRSAU"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRPTO() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRPTO"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CRIND() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CRIND"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeaderNav_p01() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeaderNav_p01"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeaderNav_p02() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeaderNav_p02"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeaderNav_p03() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeaderNav_p03"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeaderNav_p04() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HeaderNav_p04"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("update"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
