Namespace My.Resources
    '项目的图片资源 (Resources.resx)
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("图书管理系统.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property 新大门1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("新大门1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _171949798() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_171949798"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
