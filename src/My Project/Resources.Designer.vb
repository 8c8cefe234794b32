Namespace My.Resources

    ''' <summary>
    ''' The images of My Project/Resources.resx, read by the designer file's menu items.
    ''' </summary>
    Friend Module Resources

        Private ResourceManagerValue As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If ResourceManagerValue Is Nothing Then
                    ResourceManagerValue = New Global.System.Resources.ResourceManager("DalnoZo.Radical.Simpsons.HitAndRun.CarShadowAdjuster.Resources", GetType(Resources).Assembly)
                End If
                Return ResourceManagerValue
            End Get
        End Property

        Friend ReadOnly Property openHS As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("openHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property saveHS As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("saveHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
