Namespace My.Resources

    ''' <summary>
    ''' The images of lorveTo.Resources (Resources.resx) that the designers read.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("lorveTo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property icons8_preview_pane_100() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_preview_pane_100"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_stop_100__1_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_stop_100__1_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_pause_button_100() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_pause_button_100"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_play_button_circled_100() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_play_button_circled_100"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
