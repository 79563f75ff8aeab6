Namespace My.Resources

    ''' <summary>
    ''' The program's resources, from My Project/Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SendToVB.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property picWarning() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picWarning"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
