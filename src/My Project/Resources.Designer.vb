Namespace My.Resources

    'NOTE: This file is auto-generated from Resources.resx; do not modify it directly.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Pipetka.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property пипетка_0005_Layer_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("пипетка_0005_Layer_4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property пипетка_0009_Фон() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("пипетка_0009_Фон", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Безымянный() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Безымянный", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property пипетка_0008_Rounded_Rectangle_15() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("пипетка_0008_Rounded_Rectangle_15", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property пипетка_0008_Rounded_Rectangle_1вчвапавпавпва() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("пипетка_0008_Rounded_Rectangle_1вчвапавпавпва", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
