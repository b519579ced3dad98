Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("MediaSync.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The splash background shown until Timer1 ticks.
        ''' </summary>
        Friend ReadOnly Property MEDIASYNC() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MEDIASYNC"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
