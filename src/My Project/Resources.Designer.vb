Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to the resources in Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("AutoViewer.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AutoViewer_Logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AutoViewer_Logo"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
