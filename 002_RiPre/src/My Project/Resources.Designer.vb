Namespace My.Resources

    ''' <summary>
    ''' Typed access to My Project\Resources.resx: the button images of the register windows.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("RiPre.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AziendeBindingNavigatorSaveItem_Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AziendeBindingNavigatorSaveItem_Image"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BindingNavigatorAddNewItem_Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BindingNavigatorAddNewItem_Image"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BindingNavigatorDeleteItem_Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BindingNavigatorDeleteItem_Image"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
