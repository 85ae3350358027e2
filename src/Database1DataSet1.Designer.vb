Option Strict Off
Option Explicit On

Partial Public Class Database1DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class _Стойка_ж_бDataTable
        Inherits Global.System.Data.TypedTableBase(Of _Стойка_ж_бRow)
        
        Private columnНомер As Global.System.Data.DataColumn
        
        Private columnМарка As Global.System.Data.DataColumn
        
        Private columnТип As Global.System.Data.DataColumn
        
        Private columnL As Global.System.Data.DataColumn
        
        Private columnV As Global.System.Data.DataColumn
        
        Private columnm As Global.System.Data.DataColumn
        
        Private columnИзгиб As Global.System.Data.DataColumn
        
        Private columnМорозостойкость As Global.System.Data.DataColumn
        
        Private columnВодонепроницаемость As Global.System.Data.DataColumn
        
        Private columnФото As Global.System.Data.DataColumn
        
        Private columnТипаж As Global.System.Data.DataColumn
        
        Private columnИзготовитель As Global.System.Data.DataColumn
        
        Private columnГОСТ As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event _Стойка_ж_бRowChanging As _Стойка_ж_бRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event _Стойка_ж_бRowChanged As _Стойка_ж_бRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event _Стойка_ж_бRowDeleting As _Стойка_ж_бRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event _Стойка_ж_бRowDeleted As _Стойка_ж_бRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub Add_Стойка_ж_бRow(ByVal row As _Стойка_ж_бRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function Add_Стойка_ж_бRow( _
                    ByVal Номер As Decimal,  _
                    ByVal Марка As String,  _
                    ByVal Тип As String,  _
                    ByVal L As String,  _
                    ByVal V As String,  _
                    ByVal m As String,  _
                    ByVal Изгиб As String,  _
                    ByVal Морозостойкость As String,  _
                    ByVal Водонепроницаемость As String,  _
                    ByVal Фото() As Byte,  _
                    ByVal Типаж As String,  _
                    ByVal Изготовитель As String,  _
                    ByVal ГОСТ As String) As _Стойка_ж_бRow
            Dim row_Стойка_ж_бRow As _Стойка_ж_бRow = CType(Me.NewRow,_Стойка_ж_бRow)
            Dim columnValuesArray() As Object = New Object() {Номер, Марка, Тип, L, V, m, Изгиб, Морозостойкость, Водонепроницаемость, Фото, Типаж, Изготовитель, ГОСТ}
            row_Стойка_ж_бRow.ItemArray = columnValuesArray
            Me.Rows.Add(row_Стойка_ж_бRow)
            Return row_Стойка_ж_бRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByНомер(ByVal Номер As Decimal) As _Стойка_ж_бRow
            Return CType(Me.Rows.Find(New Object() {Номер}),_Стойка_ж_бRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As _Стойка_ж_бDataTable = CType(MyBase.Clone,_Стойка_ж_бDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New _Стойка_ж_бDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnНомер = MyBase.Columns("Номер")
            Me.columnМарка = MyBase.Columns("Марка")
            Me.columnТип = MyBase.Columns("Тип")
            Me.columnL = MyBase.Columns("L")
            Me.columnV = MyBase.Columns("V")
            Me.columnm = MyBase.Columns("m")
            Me.columnИзгиб = MyBase.Columns("Изгиб")
            Me.columnМорозостойкость = MyBase.Columns("Морозостойкость")
            Me.columnВодонепроницаемость = MyBase.Columns("Водонепроницаемость")
            Me.columnФото = MyBase.Columns("Фото")
            Me.columnТипаж = MyBase.Columns("Типаж")
            Me.columnИзготовитель = MyBase.Columns("Изготовитель")
            Me.columnГОСТ = MyBase.Columns("ГОСТ")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnНомер = New Global.System.Data.DataColumn("Номер", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНомер)
            Me.columnМарка = New Global.System.Data.DataColumn("Марка", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnМарка)
            Me.columnТип = New Global.System.Data.DataColumn("Тип", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnТип)
            Me.columnL = New Global.System.Data.DataColumn("L", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL)
            Me.columnV = New Global.System.Data.DataColumn("V", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnV)
            Me.columnm = New Global.System.Data.DataColumn("m", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnm)
            Me.columnИзгиб = New Global.System.Data.DataColumn("Изгиб", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnИзгиб)
            Me.columnМорозостойкость = New Global.System.Data.DataColumn("Морозостойкость", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnМорозостойкость)
            Me.columnВодонепроницаемость = New Global.System.Data.DataColumn("Водонепроницаемость", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnВодонепроницаемость)
            Me.columnФото = New Global.System.Data.DataColumn("Фото", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnФото)
            Me.columnТипаж = New Global.System.Data.DataColumn("Типаж", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnТипаж)
            Me.columnИзготовитель = New Global.System.Data.DataColumn("Изготовитель", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnИзготовитель)
            Me.columnГОСТ = New Global.System.Data.DataColumn("ГОСТ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnГОСТ)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnНомер}, true))
            Me.columnНомер.AllowDBNull = false
            Me.columnНомер.Unique = true
            Me.columnМарка.MaxLength = 100
            Me.columnТип.MaxLength = 1000
            Me.columnL.MaxLength = 100
            Me.columnV.MaxLength = 100
            Me.columnm.MaxLength = 100
            Me.columnИзгиб.MaxLength = 100
            Me.columnМорозостойкость.MaxLength = 100
            Me.columnВодонепроницаемость.MaxLength = 100
            Me.columnТипаж.MaxLength = 100
            Me.columnИзготовитель.MaxLength = 100
            Me.columnГОСТ.MaxLength = 100
            Me.ExtendedProperties.Add("Generator_TableVarName", "_tableСтойка_ж_б")
            Me.ExtendedProperties.Add("Generator_UserTableName", "Стойка ж/б")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function New_Стойка_ж_бRow() As _Стойка_ж_бRow
            Return CType(Me.NewRow,_Стойка_ж_бRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New _Стойка_ж_бRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(_Стойка_ж_бRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me._Стойка_ж_бRowChangedEvent) Is Nothing) Then
                RaiseEvent _Стойка_ж_бRowChanged(Me, New _Стойка_ж_бRowChangeEvent(CType(e.Row,_Стойка_ж_бRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me._Стойка_ж_бRowChangingEvent) Is Nothing) Then
                RaiseEvent _Стойка_ж_бRowChanging(Me, New _Стойка_ж_бRowChangeEvent(CType(e.Row,_Стойка_ж_бRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me._Стойка_ж_бRowDeletedEvent) Is Nothing) Then
                RaiseEvent _Стойка_ж_бRowDeleted(Me, New _Стойка_ж_бRowChangeEvent(CType(e.Row,_Стойка_ж_бRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me._Стойка_ж_бRowDeletingEvent) Is Nothing) Then
                RaiseEvent _Стойка_ж_бRowDeleting(Me, New _Стойка_ж_бRowChangeEvent(CType(e.Row,_Стойка_ж_бRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub Remove_Стойка_ж_бRow(ByVal row As _Стойка_ж_бRow)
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
            attribute2.FixedValue = "_Стойка_ж_бDataTable"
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
    Partial Public Class ПроектDataTable
        Inherits Global.System.Data.TypedTableBase(Of ПроектRow)
        
        Private columnНомер As Global.System.Data.DataColumn
        
        Private columnШифр As Global.System.Data.DataColumn
        
        Private columnТип As Global.System.Data.DataColumn
        
        Private columnНапряжение As Global.System.Data.DataColumn
        
        Private columnТяжение As Global.System.Data.DataColumn
        
        Private columnДоп1 As Global.System.Data.DataColumn
        
        Private columnДоп2 As Global.System.Data.DataColumn
        
        Private columnДоп3 As Global.System.Data.DataColumn
        
        Private columnДоп4 As Global.System.Data.DataColumn
        
        Private columnДоп5 As Global.System.Data.DataColumn
        
        Private columnДоп6 As Global.System.Data.DataColumn
        
        Private columnДоп7 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Проект"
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
        Public ReadOnly Property ШифрColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnШифр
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
        Public ReadOnly Property НапряжениеColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnНапряжение
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ТяжениеColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnТяжение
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ПроектRow
            Get
                Return CType(Me.Rows(index),ПроектRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event ПроектRowChanging As ПроектRowChangeEventHandler
        
    End Class
    
End Class
