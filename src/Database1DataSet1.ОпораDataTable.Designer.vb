Option Strict Off
Option Explicit On

Partial Public Class Database1DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ОпораDataTable
        Inherits Global.System.Data.TypedTableBase(Of ОпораRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ФотоColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnФото
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ПроектColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnПроект
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property СпецификацияColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnСпецификация
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property КартинкаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnКартинка
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ВыборColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnВыбор
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ОттяжкаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnОттяжка
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ДополнениеColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnДополнение
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ПроводColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnПровод
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Дополнительно1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДополнительно1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Дополнительно2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДополнительно2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Доп__спецификацияColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnДоп__спецификация
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property СсылкаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnСсылка
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ОборудованиеColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnОборудование
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Доп1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДоп1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Доп2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДоп2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Доп3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДоп3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Доп4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДоп4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Доп5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДоп5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Доп6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДоп6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Доп7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДоп7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Доп8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДоп8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ОпораRow
            Get
                Return CType(Me.Rows(index),ОпораRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event ОпораRowChanging As ОпораRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event ОпораRowChanged As ОпораRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event ОпораRowDeleting As ОпораRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event ОпораRowDeleted As ОпораRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddОпораRow(ByVal row As ОпораRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddОпораRow( _
                    ByVal Номер As Decimal,  _
                    ByVal Имя As String,  _
                    ByVal Тип As String,  _
                    ByVal Цепь As String,  _
                    ByVal Стойка As String,  _
                    ByVal Nст As String,  _
                    ByVal Hст As String,  _
                    ByVal gст As String,  _
                    ByVal Sст As String,  _
                    ByVal Угол As String,  _
                    ByVal Фото() As Byte,  _
                    ByVal Проект As String,  _
                    ByVal Спецификация As String,  _
                    ByVal Картинка As String,  _
                    ByVal Выбор As String,  _
                    ByVal Оттяжка As String,  _
                    ByVal Дополнение As String,  _
                    ByVal Провод As String,  _
                    ByVal Дополнительно1 As String,  _
                    ByVal Дополнительно2 As String,  _
                    ByVal Доп__спецификация As String,  _
                    ByVal Ссылка As String,  _
                    ByVal Оборудование As String,  _
                    ByVal Доп1 As String,  _
                    ByVal Доп2 As String,  _
                    ByVal Доп3 As String,  _
                    ByVal Доп4 As String,  _
                    ByVal Доп5 As String,  _
                    ByVal Доп6 As String,  _
                    ByVal Доп7 As String,  _
                    ByVal Доп8 As String) As ОпораRow
            Dim rowОпораRow As ОпораRow = CType(Me.NewRow,ОпораRow)
            Dim columnValuesArray() As Object = New Object() {Номер, Имя, Тип, Цепь, Стойка, Nст, Hст, gст, Sст, Угол, Фото, Проект, Спецификация, Картинка, Выбор, Оттяжка, Дополнение, Провод, Дополнительно1, Дополнительно2, Доп__спецификация, Ссылка, Оборудование, Доп1, Доп2, Доп3, Доп4, Доп5, Доп6, Доп7, Доп8}
            rowОпораRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowОпораRow)
            Return rowОпораRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByНомер(ByVal Номер As Decimal) As ОпораRow
            Return CType(Me.Rows.Find(New Object() {Номер}),ОпораRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ОпораDataTable = CType(MyBase.Clone,ОпораDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ОпораDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnНомер = MyBase.Columns("Номер")
            Me.columnИмя = MyBase.Columns("Имя")
            Me.columnТип = MyBase.Columns("Тип")
            Me.columnЦепь = MyBase.Columns("Цепь")
            Me.columnСтойка = MyBase.Columns("Стойка")
            Me.columnNст = MyBase.Columns("Nст")
            Me.columnHст = MyBase.Columns("Hст")
            Me.columngст = MyBase.Columns("gст")
            Me.columnSст = MyBase.Columns("Sст")
            Me.columnУгол = MyBase.Columns("Угол")
            Me.columnФото = MyBase.Columns("Фото")
            Me.columnПроект = MyBase.Columns("Проект")
            Me.columnСпецификация = MyBase.Columns("Спецификация")
            Me.columnКартинка = MyBase.Columns("Картинка")
            Me.columnВыбор = MyBase.Columns("Выбор")
            Me.columnОттяжка = MyBase.Columns("Оттяжка")
            Me.columnДополнение = MyBase.Columns("Дополнение")
            Me.columnПровод = MyBase.Columns("Провод")
            Me.columnДополнительно1 = MyBase.Columns("Дополнительно1")
            Me.columnДополнительно2 = MyBase.Columns("Дополнительно2")
            Me.columnДоп__спецификация = MyBase.Columns("Доп_ спецификация")
            Me.columnСсылка = MyBase.Columns("Ссылка")
            Me.columnОборудование = MyBase.Columns("Оборудование")
            Me.columnДоп1 = MyBase.Columns("Доп1")
            Me.columnДоп2 = MyBase.Columns("Доп2")
            Me.columnДоп3 = MyBase.Columns("Доп3")
            Me.columnДоп4 = MyBase.Columns("Доп4")
            Me.columnДоп5 = MyBase.Columns("Доп5")
            Me.columnДоп6 = MyBase.Columns("Доп6")
            Me.columnДоп7 = MyBase.Columns("Доп7")
            Me.columnДоп8 = MyBase.Columns("Доп8")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnНомер = New Global.System.Data.DataColumn("Номер", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНомер)
            Me.columnИмя = New Global.System.Data.DataColumn("Имя", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnИмя)
            Me.columnТип = New Global.System.Data.DataColumn("Тип", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnТип)
            Me.columnЦепь = New Global.System.Data.DataColumn("Цепь", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnЦепь)
            Me.columnСтойка = New Global.System.Data.DataColumn("Стойка", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnСтойка)
            Me.columnNст = New Global.System.Data.DataColumn("Nст", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNст)
            Me.columnHст = New Global.System.Data.DataColumn("Hст", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHст)
            Me.columngст = New Global.System.Data.DataColumn("gст", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngст)
            Me.columnSст = New Global.System.Data.DataColumn("Sст", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSст)
            Me.columnУгол = New Global.System.Data.DataColumn("Угол", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnУгол)
            Me.columnФото = New Global.System.Data.DataColumn("Фото", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnФото)
            Me.columnПроект = New Global.System.Data.DataColumn("Проект", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnПроект)
            Me.columnСпецификация = New Global.System.Data.DataColumn("Спецификация", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnСпецификация)
            Me.columnКартинка = New Global.System.Data.DataColumn("Картинка", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnКартинка)
            Me.columnВыбор = New Global.System.Data.DataColumn("Выбор", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnВыбор)
            Me.columnОттяжка = New Global.System.Data.DataColumn("Оттяжка", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnОттяжка)
            Me.columnДополнение = New Global.System.Data.DataColumn("Дополнение", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнение)
            Me.columnПровод = New Global.System.Data.DataColumn("Провод", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnПровод)
            Me.columnДополнительно1 = New Global.System.Data.DataColumn("Дополнительно1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно1)
            Me.columnДополнительно2 = New Global.System.Data.DataColumn("Дополнительно2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно2)
            Me.columnДоп__спецификация = New Global.System.Data.DataColumn("Доп_ спецификация", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДоп__спецификация)
            Me.columnСсылка = New Global.System.Data.DataColumn("Ссылка", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnСсылка)
            Me.columnОборудование = New Global.System.Data.DataColumn("Оборудование", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnОборудование)
            Me.columnДоп1 = New Global.System.Data.DataColumn("Доп1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДоп1)
            Me.columnДоп2 = New Global.System.Data.DataColumn("Доп2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДоп2)
            Me.columnДоп3 = New Global.System.Data.DataColumn("Доп3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДоп3)
            Me.columnДоп4 = New Global.System.Data.DataColumn("Доп4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДоп4)
            Me.columnДоп5 = New Global.System.Data.DataColumn("Доп5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДоп5)
            Me.columnДоп6 = New Global.System.Data.DataColumn("Доп6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДоп6)
            Me.columnДоп7 = New Global.System.Data.DataColumn("Доп7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДоп7)
            Me.columnДоп8 = New Global.System.Data.DataColumn("Доп8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДоп8)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnНомер}, true))
            Me.columnНомер.AllowDBNull = false
            Me.columnНомер.Unique = true
            Me.columnИмя.MaxLength = 200
            Me.columnТип.MaxLength = 200
            Me.columnЦепь.MaxLength = 100
            Me.columnСтойка.MaxLength = 300
            Me.columnNст.MaxLength = 100
            Me.columnHст.MaxLength = 200
            Me.columngст.MaxLength = 200
            Me.columnSст.MaxLength = 200
            Me.columnУгол.MaxLength = 100
            Me.columnПроект.MaxLength = 100
            Me.columnСпецификация.MaxLength = 4000
            Me.columnКартинка.MaxLength = 300
            Me.columnВыбор.MaxLength = 100
            Me.columnОттяжка.MaxLength = 100
            Me.columnДополнение.MaxLength = 4000
            Me.columnПровод.MaxLength = 1000
            Me.columnДополнительно1.MaxLength = 500
            Me.columnДополнительно2.MaxLength = 500
            Me.columnДоп__спецификация.MaxLength = 200
            Me.columnСсылка.MaxLength = 2000
            Me.columnОборудование.MaxLength = 200
            Me.columnДоп1.MaxLength = 100
            Me.columnДоп2.MaxLength = 3000
            Me.columnДоп3.MaxLength = 100
            Me.columnДоп4.MaxLength = 3000
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewОпораRow() As ОпораRow
            Return CType(Me.NewRow,ОпораRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ОпораRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ОпораRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ОпораRowChangedEvent) Is Nothing) Then
                RaiseEvent ОпораRowChanged(Me, New ОпораRowChangeEvent(CType(e.Row,ОпораRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ОпораRowChangingEvent) Is Nothing) Then
                RaiseEvent ОпораRowChanging(Me, New ОпораRowChangeEvent(CType(e.Row,ОпораRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ОпораRowDeletedEvent) Is Nothing) Then
                RaiseEvent ОпораRowDeleted(Me, New ОпораRowChangeEvent(CType(e.Row,ОпораRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ОпораRowDeletingEvent) Is Nothing) Then
                RaiseEvent ОпораRowDeleting(Me, New ОпораRowChangeEvent(CType(e.Row,ОпораRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveОпораRow(ByVal row As ОпораRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
