Namespace My.Resources

    ''' <summary>
    ''' The pictures of My Project\Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ねこふせん.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _04() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_04"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _051() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_051"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _061() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_061"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _071() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_071"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
