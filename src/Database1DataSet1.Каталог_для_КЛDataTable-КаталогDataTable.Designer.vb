Option Strict Off
Option Explicit On

Partial Public Class Database1DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Каталог_для_КЛDataTable
        Inherits Global.System.Data.TypedTableBase(Of Каталог_для_КЛRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddКаталог_для_КЛRow(ByVal row As Каталог_для_КЛRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddКаталог_для_КЛRow( _
                    ByVal Номер As Decimal,  _
                    ByVal Позиция As String,  _
                    ByVal Наименование As String,  _
                    ByVal Категория As String,  _
                    ByVal Тип As String,  _
                    ByVal Масса As String,  _
                    ByVal Объем As String,  _
                    ByVal Размер As String,  _
                    ByVal Ед__измерения As String,  _
                    ByVal Изготовитель As String,  _
                    ByVal Фото As String,  _
                    ByVal ГОСТ As String,  _
                    ByVal Объемы_работ As String,  _
                    ByVal Дополнительно_1 As String,  _
                    ByVal Дополнительно_2 As String,  _
                    ByVal Дополнительно_3 As String,  _
                    ByVal Дополнительно_4 As String,  _
                    ByVal Дополнительно_5 As String) As Каталог_для_КЛRow
            Dim rowКаталог_для_КЛRow As Каталог_для_КЛRow = CType(Me.NewRow,Каталог_для_КЛRow)
            Dim columnValuesArray() As Object = New Object() {Номер, Позиция, Наименование, Категория, Тип, Масса, Объем, Размер, Ед__измерения, Изготовитель, Фото, ГОСТ, Объемы_работ, Дополнительно_1, Дополнительно_2, Дополнительно_3, Дополнительно_4, Дополнительно_5}
            rowКаталог_для_КЛRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowКаталог_для_КЛRow)
            Return rowКаталог_для_КЛRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByНомер(ByVal Номер As Decimal) As Каталог_для_КЛRow
            Return CType(Me.Rows.Find(New Object() {Номер}),Каталог_для_КЛRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Каталог_для_КЛDataTable = CType(MyBase.Clone,Каталог_для_КЛDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Каталог_для_КЛDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnНомер = MyBase.Columns("Номер")
            Me.columnПозиция = MyBase.Columns("Позиция")
            Me.columnНаименование = MyBase.Columns("Наименование")
            Me.columnКатегория = MyBase.Columns("Категория")
            Me.columnТип = MyBase.Columns("Тип")
            Me.columnМасса = MyBase.Columns("Масса")
            Me.columnОбъем = MyBase.Columns("Объем")
            Me.columnРазмер = MyBase.Columns("Размер")
            Me.columnЕд__измерения = MyBase.Columns("Ед_ измерения")
            Me.columnИзготовитель = MyBase.Columns("Изготовитель")
            Me.columnФото = MyBase.Columns("Фото")
            Me.columnГОСТ = MyBase.Columns("ГОСТ")
            Me.columnОбъемы_работ = MyBase.Columns("Объемы работ")
            Me.columnДополнительно_1 = MyBase.Columns("Дополнительно 1")
            Me.columnДополнительно_2 = MyBase.Columns("Дополнительно 2")
            Me.columnДополнительно_3 = MyBase.Columns("Дополнительно 3")
            Me.columnДополнительно_4 = MyBase.Columns("Дополнительно 4")
            Me.columnДополнительно_5 = MyBase.Columns("Дополнительно 5")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnНомер = New Global.System.Data.DataColumn("Номер", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНомер)
            Me.columnПозиция = New Global.System.Data.DataColumn("Позиция", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnПозиция)
            Me.columnНаименование = New Global.System.Data.DataColumn("Наименование", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНаименование)
            Me.columnКатегория = New Global.System.Data.DataColumn("Категория", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnКатегория)
            Me.columnТип = New Global.System.Data.DataColumn("Тип", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnТип)
            Me.columnМасса = New Global.System.Data.DataColumn("Масса", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnМасса)
            Me.columnОбъем = New Global.System.Data.DataColumn("Объем", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnОбъем)
            Me.columnРазмер = New Global.System.Data.DataColumn("Размер", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnРазмер)
            Me.columnЕд__измерения = New Global.System.Data.DataColumn("Ед_ измерения", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnЕд__измерения)
            Me.columnИзготовитель = New Global.System.Data.DataColumn("Изготовитель", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnИзготовитель)
            Me.columnФото = New Global.System.Data.DataColumn("Фото", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnФото)
            Me.columnГОСТ = New Global.System.Data.DataColumn("ГОСТ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnГОСТ)
            Me.columnОбъемы_работ = New Global.System.Data.DataColumn("Объемы работ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnОбъемы_работ)
            Me.columnДополнительно_1 = New Global.System.Data.DataColumn("Дополнительно 1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно_1)
            Me.columnДополнительно_2 = New Global.System.Data.DataColumn("Дополнительно 2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно_2)
            Me.columnДополнительно_3 = New Global.System.Data.DataColumn("Дополнительно 3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно_3)
            Me.columnДополнительно_4 = New Global.System.Data.DataColumn("Дополнительно 4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно_4)
            Me.columnДополнительно_5 = New Global.System.Data.DataColumn("Дополнительно 5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно_5)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnНомер}, true))
            Me.columnНомер.AllowDBNull = false
            Me.columnНомер.Unique = true
            Me.columnПозиция.MaxLength = 300
            Me.columnНаименование.MaxLength = 300
            Me.columnКатегория.MaxLength = 300
            Me.columnТип.MaxLength = 300
            Me.columnМасса.MaxLength = 100
            Me.columnОбъем.MaxLength = 100
            Me.columnРазмер.MaxLength = 2000
            Me.columnЕд__измерения.MaxLength = 100
            Me.columnИзготовитель.MaxLength = 300
            Me.columnФото.MaxLength = 1000
            Me.columnГОСТ.MaxLength = 300
            Me.columnОбъемы_работ.MaxLength = 2000
            Me.columnДополнительно_1.MaxLength = 2000
            Me.columnДополнительно_2.MaxLength = 2000
            Me.columnДополнительно_3.MaxLength = 2000
            Me.columnДополнительно_4.MaxLength = 2000
            Me.columnДополнительно_5.MaxLength = 2000
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewКаталог_для_КЛRow() As Каталог_для_КЛRow
            Return CType(Me.NewRow,Каталог_для_КЛRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Каталог_для_КЛRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Каталог_для_КЛRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent Каталог_для_КЛRowChanged(Me, New Каталог_для_КЛRowChangeEvent(CType(e.Row,Каталог_для_КЛRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent Каталог_для_КЛRowChanging(Me, New Каталог_для_КЛRowChangeEvent(CType(e.Row,Каталог_для_КЛRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent Каталог_для_КЛRowDeleted(Me, New Каталог_для_КЛRowChangeEvent(CType(e.Row,Каталог_для_КЛRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent Каталог_для_КЛRowDeleting(Me, New Каталог_для_КЛRowChangeEvent(CType(e.Row,Каталог_для_КЛRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveКаталог_для_КЛRow(ByVal row As Каталог_для_КЛRow)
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
            attribute2.FixedValue = "Каталог_для_КЛDataTable"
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
    Partial Public Class КаталогDataTable
        Inherits Global.System.Data.TypedTableBase(Of КаталогRow)
        
        Private columnНомер As Global.System.Data.DataColumn
        
        Private columnПозиция As Global.System.Data.DataColumn
        
        Private columnИмя As Global.System.Data.DataColumn
        
        Private columnНазначение As Global.System.Data.DataColumn
        
        Private columnМасса As Global.System.Data.DataColumn
        
        Private columnНагрузка As Global.System.Data.DataColumn
        
        Private columnТип As Global.System.Data.DataColumn
        
        Private columnФото As Global.System.Data.DataColumn
        
        Private columnСпецификация1 As Global.System.Data.DataColumn
        
        Private columnСпецификация2 As Global.System.Data.DataColumn
        
        Private columnПроизводитель As Global.System.Data.DataColumn
        
        Private columnФайл As Global.System.Data.DataColumn
        
        Private columnГОСТ As Global.System.Data.DataColumn
        
        Private columnЕденица As Global.System.Data.DataColumn
        
        Private columnАналог As Global.System.Data.DataColumn
        
        Private columnНапряжение As Global.System.Data.DataColumn
        
        Private columnПровод As Global.System.Data.DataColumn
        
        Private columnОтветвление As Global.System.Data.DataColumn
        
        Private columnСТО As Global.System.Data.DataColumn
        
        Private columnИстория As Global.System.Data.DataColumn
        
        Private columnДОП1 As Global.System.Data.DataColumn
        
        Private columnДОП2 As Global.System.Data.DataColumn
        
        Private columnДОП3 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Каталог"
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
        Public ReadOnly Property ПозицияColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnПозиция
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
        Public ReadOnly Property НазначениеColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnНазначение
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property МассаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnМасса
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property НагрузкаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnНагрузка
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
        Public ReadOnly Property ФотоColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnФото
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Спецификация1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnСпецификация1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Спецификация2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnСпецификация2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ПроизводительColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnПроизводитель
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ФайлColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnФайл
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ГОСТColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnГОСТ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ЕденицаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnЕденица
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property АналогColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnАналог
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property НапряжениеColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnНапряжение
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
        Public ReadOnly Property ОтветвлениеColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnОтветвление
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property СТОColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnСТО
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ИсторияColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnИстория
            End Get
        End Property
        
    End Class
    
End Class
