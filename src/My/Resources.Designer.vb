Namespace My.Resources

    Friend Module Resources

        Private ReadOnly rm As New Global.System.Resources.ResourceManager("extMissedSales.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property CaisseArtManques_16() As Bitmap
            Get
                Return CType(rm.GetObject("CaisseArtManques_16"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CaisseArtManques_32() As Bitmap
            Get
                Return CType(rm.GetObject("CaisseArtManques_32"), Bitmap)
            End Get
        End Property

    End Module

End Namespace
