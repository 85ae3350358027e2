Option Strict Off
Option Explicit On

Partial Public Class Database1DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class КаталогDataTable
        Inherits Global.System.Data.TypedTableBase(Of КаталогRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ДОП1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДОП1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ДОП2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДОП2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ДОП3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДОП3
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As КаталогRow
            Get
                Return CType(Me.Rows(index),КаталогRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event КаталогRowChanging As КаталогRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event КаталогRowChanged As КаталогRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event КаталогRowDeleting As КаталогRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event КаталогRowDeleted As КаталогRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddКаталогRow(ByVal row As КаталогRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddКаталогRow( _
                    ByVal Номер As Decimal,  _
                    ByVal Позиция As String,  _
                    ByVal Имя As String,  _
                    ByVal Назначение As String,  _
                    ByVal Масса As String,  _
                    ByVal Нагрузка As String,  _
                    ByVal Тип As String,  _
                    ByVal Фото() As Byte,  _
                    ByVal Спецификация1 As String,  _
                    ByVal Спецификация2 As String,  _
                    ByVal Производитель As String,  _
                    ByVal Файл As String,  _
                    ByVal ГОСТ As String,  _
                    ByVal Еденица As String,  _
                    ByVal Аналог As String,  _
                    ByVal Напряжение As String,  _
                    ByVal Провод As String,  _
                    ByVal Ответвление As String,  _
                    ByVal СТО As String,  _
                    ByVal История As String,  _
                    ByVal ДОП1 As String,  _
                    ByVal ДОП2 As String,  _
                    ByVal ДОП3 As String) As КаталогRow
            Dim rowКаталогRow As КаталогRow = CType(Me.NewRow,КаталогRow)
            Dim columnValuesArray() As Object = New Object() {Номер, Позиция, Имя, Назначение, Масса, Нагрузка, Тип, Фото, Спецификация1, Спецификация2, Производитель, Файл, ГОСТ, Еденица, Аналог, Напряжение, Провод, Ответвление, СТО, История, ДОП1, ДОП2, ДОП3}
            rowКаталогRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowКаталогRow)
            Return rowКаталогRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByНомер(ByVal Номер As Decimal) As КаталогRow
            Return CType(Me.Rows.Find(New Object() {Номер}),КаталогRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As КаталогDataTable = CType(MyBase.Clone,КаталогDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New КаталогDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnНомер = MyBase.Columns("Номер")
            Me.columnПозиция = MyBase.Columns("Позиция")
            Me.columnИмя = MyBase.Columns("Имя")
            Me.columnНазначение = MyBase.Columns("Назначение")
            Me.columnМасса = MyBase.Columns("Масса")
            Me.columnНагрузка = MyBase.Columns("Нагрузка")
            Me.columnТип = MyBase.Columns("Тип")
            Me.columnФото = MyBase.Columns("Фото")
            Me.columnСпецификация1 = MyBase.Columns("Спецификация1")
            Me.columnСпецификация2 = MyBase.Columns("Спецификация2")
            Me.columnПроизводитель = MyBase.Columns("Производитель")
            Me.columnФайл = MyBase.Columns("Файл")
            Me.columnГОСТ = MyBase.Columns("ГОСТ")
            Me.columnЕденица = MyBase.Columns("Еденица")
            Me.columnАналог = MyBase.Columns("Аналог")
            Me.columnНапряжение = MyBase.Columns("Напряжение")
            Me.columnПровод = MyBase.Columns("Провод")
            Me.columnОтветвление = MyBase.Columns("Ответвление")
            Me.columnСТО = MyBase.Columns("СТО")
            Me.columnИстория = MyBase.Columns("История")
            Me.columnДОП1 = MyBase.Columns("ДОП1")
            Me.columnДОП2 = MyBase.Columns("ДОП2")
            Me.columnДОП3 = MyBase.Columns("ДОП3")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnНомер = New Global.System.Data.DataColumn("Номер", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНомер)
            Me.columnПозиция = New Global.System.Data.DataColumn("Позиция", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnПозиция)
            Me.columnИмя = New Global.System.Data.DataColumn("Имя", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnИмя)
            Me.columnНазначение = New Global.System.Data.DataColumn("Назначение", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНазначение)
            Me.columnМасса = New Global.System.Data.DataColumn("Масса", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnМасса)
            Me.columnНагрузка = New Global.System.Data.DataColumn("Нагрузка", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНагрузка)
            Me.columnТип = New Global.System.Data.DataColumn("Тип", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnТип)
            Me.columnФото = New Global.System.Data.DataColumn("Фото", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnФото)
            Me.columnСпецификация1 = New Global.System.Data.DataColumn("Спецификация1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnСпецификация1)
            Me.columnСпецификация2 = New Global.System.Data.DataColumn("Спецификация2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnСпецификация2)
            Me.columnПроизводитель = New Global.System.Data.DataColumn("Производитель", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnПроизводитель)
            Me.columnФайл = New Global.System.Data.DataColumn("Файл", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnФайл)
            Me.columnГОСТ = New Global.System.Data.DataColumn("ГОСТ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnГОСТ)
            Me.columnЕденица = New Global.System.Data.DataColumn("Еденица", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnЕденица)
            Me.columnАналог = New Global.System.Data.DataColumn("Аналог", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnАналог)
            Me.columnНапряжение = New Global.System.Data.DataColumn("Напряжение", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНапряжение)
            Me.columnПровод = New Global.System.Data.DataColumn("Провод", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnПровод)
            Me.columnОтветвление = New Global.System.Data.DataColumn("Ответвление", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnОтветвление)
            Me.columnСТО = New Global.System.Data.DataColumn("СТО", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnСТО)
            Me.columnИстория = New Global.System.Data.DataColumn("История", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnИстория)
            Me.columnДОП1 = New Global.System.Data.DataColumn("ДОП1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДОП1)
            Me.columnДОП2 = New Global.System.Data.DataColumn("ДОП2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДОП2)
            Me.columnДОП3 = New Global.System.Data.DataColumn("ДОП3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДОП3)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnНомер}, true))
            Me.columnНомер.AllowDBNull = false
            Me.columnНомер.Unique = true
            Me.columnПозиция.MaxLength = 100
            Me.columnИмя.MaxLength = 300
            Me.columnНазначение.MaxLength = 500
            Me.columnМасса.MaxLength = 100
            Me.columnНагрузка.MaxLength = 100
            Me.columnТип.MaxLength = 100
            Me.columnСпецификация1.MaxLength = 2000
            Me.columnСпецификация2.MaxLength = 2000
            Me.columnПроизводитель.MaxLength = 100
            Me.columnФайл.MaxLength = 300
            Me.columnГОСТ.MaxLength = 100
            Me.columnЕденица.MaxLength = 100
            Me.columnАналог.MaxLength = 2000
            Me.columnНапряжение.MaxLength = 100
            Me.columnПровод.MaxLength = 2000
            Me.columnОтветвление.MaxLength = 2000
            Me.columnСТО.MaxLength = 1000
            Me.columnИстория.MaxLength = 1000
            Me.columnДОП1.MaxLength = 2000
            Me.columnДОП2.MaxLength = 1000
            Me.columnДОП3.MaxLength = 1000
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewКаталогRow() As КаталогRow
            Return CType(Me.NewRow,КаталогRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New КаталогRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(КаталогRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent КаталогRowChanged(Me, New КаталогRowChangeEvent(CType(e.Row,КаталогRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent КаталогRowChanging(Me, New КаталогRowChangeEvent(CType(e.Row,КаталогRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent КаталогRowDeleted(Me, New КаталогRowChangeEvent(CType(e.Row,КаталогRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent КаталогRowDeleting(Me, New КаталогRowChangeEvent(CType(e.Row,КаталогRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveКаталогRow(ByVal row As КаталогRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As Database1DataSet1 = New Database1DataSet1()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "КаталогDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ОпораDataTable
        Inherits Global.System.Data.TypedTableBase(Of ОпораRow)
        
        Private columnНомер As Global.System.Data.DataColumn
        
        Private columnИмя As Global.System.Data.DataColumn
        
        Private columnТип As Global.System.Data.DataColumn
        
        Private columnЦепь As Global.System.Data.DataColumn
        
        Private columnСтойка As Global.System.Data.DataColumn
        
        Private columnNст As Global.System.Data.DataColumn
        
        Private columnHст As Global.System.Data.DataColumn
        
        Private columngст As Global.System.Data.DataColumn
        
        Private columnSст As Global.System.Data.DataColumn
        
        Private columnУгол As Global.System.Data.DataColumn
        
        Private columnФото As Global.System.Data.DataColumn
        
        Private columnПроект As Global.System.Data.DataColumn
        
        Private columnСпецификация As Global.System.Data.DataColumn
        
        Private columnКартинка As Global.System.Data.DataColumn
        
        Private columnВыбор As Global.System.Data.DataColumn
        
        Private columnОттяжка As Global.System.Data.DataColumn
        
        Private columnДополнение As Global.System.Data.DataColumn
        
        Private columnПровод As Global.System.Data.DataColumn
        
        Private columnДополнительно1 As Global.System.Data.DataColumn
        
        Private columnДополнительно2 As Global.System.Data.DataColumn
        
        Private columnДоп__спецификация As Global.System.Data.DataColumn
        
        Private columnСсылка As Global.System.Data.DataColumn
        
        Private columnОборудование As Global.System.Data.DataColumn
        
        Private columnДоп1 As Global.System.Data.DataColumn
        
        Private columnДоп2 As Global.System.Data.DataColumn
        
        Private columnДоп3 As Global.System.Data.DataColumn
        
        Private columnДоп4 As Global.System.Data.DataColumn
        
        Private columnДоп5 As Global.System.Data.DataColumn
        
        Private columnДоп6 As Global.System.Data.DataColumn
        
        Private columnДоп7 As Global.System.Data.DataColumn
        
        Private columnДоп8 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Опора"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property НомерColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnНомер
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ИмяColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnИмя
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ТипColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnТип
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ЦепьColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnЦепь
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property СтойкаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnСтойка
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property NстColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNст
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HстColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHст
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property gстColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columngст
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SстColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSст
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property УголColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnУгол
            End Get
        End Property
        
    End Class
    
End Class
