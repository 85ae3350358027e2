Namespace My.Resources
    
    '''<summary>
    '''  Класс ресурса со строгой типизацией для поиска локализованных строк и т.д.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Возвращает кэшированный экземпляр ResourceManager, использованный этим классом.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TELREVAN.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Перезаписывает свойство CurrentUICulture текущего потока для всех
        '''  обращений к ресурсу с помощью этого класса ресурса со строгой типизацией.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property __() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("__", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property __1() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("__1", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property __2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("__2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _33_256x256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_33_256x256", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _34_256x256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_34_256x256", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Back() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Back", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property button_ok_9181() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_ok_9181", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property change_text_styles__cts__1_6() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("change_text_styles__cts__1_6", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property database_1292() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("database_1292", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property delete() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("delete", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property edit_paste_6725() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit_paste_6725", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property error_8281() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("error_8281", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Forward() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Forward", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property GB() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("GB", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property go_down_1970() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("go_down_1970", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property go_up_5864() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("go_up_5864", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property helpkabel() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("helpkabel", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property info_8770() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("info_8770", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property onebit_31_6168() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("onebit_31_6168", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property onebit_32_9157() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("onebit_32_9157", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property photo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("photo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RU() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RU", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Блоки() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Блоки", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property Блоки1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Блоки1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property бомба() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("бомба", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Заморозить() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Заморозить", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Неравно() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Неравно", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Общие_настройки() As String
            Get
                Return ResourceManager.GetString("Общие_настройки", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Плюс() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Плюс", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка10", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка11", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка13", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка14", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка15", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка17", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка18", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка19() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка19", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка20", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка21", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка22() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка22", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка23() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка23", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка25() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка25", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка26() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка26", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка27() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка27", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка28() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка28", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка7", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Поопорка9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Поопорка9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Провод_АС() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Провод_АС", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property равно() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("равно", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Редактировать() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Редактировать", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property TELREVAN_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TELREVAN_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TELREVAN_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TELREVAN_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TELREVAN_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TELREVAN_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TELREVAN_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TELREVAN_4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TELREVAN_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TELREVAN_5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Спецификация() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Спецификация", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property ФАЙЛ_ПРОЕКТА() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ФАЙЛ_ПРОЕКТА", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property
    End Module
End Namespace
