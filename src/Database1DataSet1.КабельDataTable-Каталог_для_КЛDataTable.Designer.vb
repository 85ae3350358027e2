Partial Public Class Database1DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class КабельDataTable
        Inherits Global.System.Data.TypedTableBase(Of КабельRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnНомер = New Global.System.Data.DataColumn("Номер", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНомер)
            Me.columnМарка = New Global.System.Data.DataColumn("Марка", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnМарка)
            Me.columnСпецификация = New Global.System.Data.DataColumn("Спецификация", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnСпецификация)
            Me.columnОъем_работ = New Global.System.Data.DataColumn("Оъем работ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnОъем_работ)
            Me.columnЗавод = New Global.System.Data.DataColumn("Завод", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnЗавод)
            Me.columnUном = New Global.System.Data.DataColumn("Uном", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUном)
            Me.columnSжилы = New Global.System.Data.DataColumn("Sжилы", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSжилы)
            Me.columnМатериал_жилы = New Global.System.Data.DataColumn("Материал жилы", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnМатериал_жилы)
            Me.columnКонструкция_жилы = New Global.System.Data.DataColumn("Конструкция жилы", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnКонструкция_жилы)
            Me.columndжилы = New Global.System.Data.DataColumn("dжилы", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndжилы)
            Me.columnR0м = New Global.System.Data.DataColumn("R0м", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnR0м)
            Me.columndнар = New Global.System.Data.DataColumn("dнар", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndнар)
            Me.columnQж = New Global.System.Data.DataColumn("Qж", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQж)
            Me.columnSэкрана = New Global.System.Data.DataColumn("Sэкрана", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSэкрана)
            Me.columnМатериал_экрана = New Global.System.Data.DataColumn("Материал экрана", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnМатериал_экрана)
            Me.columnКонструкция_экрана = New Global.System.Data.DataColumn("Конструкция экрана", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnКонструкция_экрана)
            Me.columntэкрана = New Global.System.Data.DataColumn("tэкрана", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntэкрана)
            Me.columntпп_жилы = New Global.System.Data.DataColumn("tпп_жилы", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntпп_жилы)
            Me.columnМакс_tэкр = New Global.System.Data.DataColumn("Макс_tэкр", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnМакс_tэкр)
            Me.columnSж_пр_ = New Global.System.Data.DataColumn("Sж_пр_", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSж_пр_)
            Me.columnЕмкость_кабеля = New Global.System.Data.DataColumn("Емкость кабеля", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnЕмкость_кабеля)
            Me.columntизол_ном = New Global.System.Data.DataColumn("tизол_ном", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntизол_ном)
            Me.columntпп_экр = New Global.System.Data.DataColumn("tпп_экр", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntпп_экр)
            Me.columntвдн_внут = New Global.System.Data.DataColumn("tвдн_внут", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntвдн_внут)
            Me.columntвдн_внеш = New Global.System.Data.DataColumn("tвдн_внеш", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntвдн_внеш)
            Me.columntалмп = New Global.System.Data.DataColumn("tалмп", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntалмп)
            Me.columnРизол = New Global.System.Data.DataColumn("Ризол", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnРизол)
            Me.columnРобол = New Global.System.Data.DataColumn("Робол", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnРобол)
            Me.columnРвдн = New Global.System.Data.DataColumn("Рвдн", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnРвдн)
            Me.columnQfж = New Global.System.Data.DataColumn("Qfж", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQfж)
            Me.columnQfэкр = New Global.System.Data.DataColumn("Qfэкр", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQfэкр)
            Me.columnnопт_в = New Global.System.Data.DataColumn("nопт_в", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnопт_в)
            Me.columnQвдн = New Global.System.Data.DataColumn("Qвдн", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQвдн)
            Me.columnQпэ = New Global.System.Data.DataColumn("Qпэ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQпэ)
            Me.columnКоэффициент_СПЭ = New Global.System.Data.DataColumn("Коэффициент СПЭ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnКоэффициент_СПЭ)
            Me.columnПроницаемость_СПЭ = New Global.System.Data.DataColumn("Проницаемость СПЭ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnПроницаемость_СПЭ)
            Me.columnНаличие_ленты = New Global.System.Data.DataColumn("Наличие ленты", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНаличие_ленты)
            Me.columnФото = New Global.System.Data.DataColumn("Фото", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnФото)
            Me._columnМасса__кг_км = New Global.System.Data.DataColumn("Масса, кг/км", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._columnМасса__кг_км.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "_columnМасса__кг_км")
            Me._columnМасса__кг_км.ExtendedProperties.Add("Generator_UserColumnName", "Масса, кг/км")
            MyBase.Columns.Add(Me._columnМасса__кг_км)
            Me._columnRизгиба__м = New Global.System.Data.DataColumn("Rизгиба, м", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._columnRизгиба__м.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "_columnRизгиба__м")
            Me._columnRизгиба__м.ExtendedProperties.Add("Generator_UserColumnName", "Rизгиба, м")
            MyBase.Columns.Add(Me._columnRизгиба__м)
            Me._columnУсилия__кН = New Global.System.Data.DataColumn("Усилия, кН", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._columnУсилия__кН.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "_columnУсилия__кН")
            Me._columnУсилия__кН.ExtendedProperties.Add("Generator_UserColumnName", "Усилия, кН")
            MyBase.Columns.Add(Me._columnУсилия__кН)
            Me.columnДДТок = New Global.System.Data.DataColumn("ДДТок", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДДТок)
            Me.columnДополнительно1 = New Global.System.Data.DataColumn("Дополнительно1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно1)
            Me.columnДополнительно2 = New Global.System.Data.DataColumn("Дополнительно2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно2)
            Me.columnДополнительно3 = New Global.System.Data.DataColumn("Дополнительно3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно3)
            Me.columnДополнительно4 = New Global.System.Data.DataColumn("Дополнительно4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно4)
            Me.columnДополнительно5 = New Global.System.Data.DataColumn("Дополнительно5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnДополнительно5)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnНомер}, true))
            Me.columnНомер.AllowDBNull = false
            Me.columnНомер.Unique = true
            Me.columnМарка.MaxLength = 300
            Me.columnСпецификация.MaxLength = 1000
            Me.columnОъем_работ.MaxLength = 1000
            Me.columnЗавод.MaxLength = 100
            Me.columnUном.MaxLength = 100
            Me.columnSжилы.MaxLength = 100
            Me.columnМатериал_жилы.MaxLength = 100
            Me.columnКонструкция_жилы.MaxLength = 100
            Me.columndжилы.MaxLength = 100
            Me.columnR0м.MaxLength = 100
            Me.columndнар.MaxLength = 100
            Me.columnQж.MaxLength = 100
            Me.columnSэкрана.MaxLength = 100
            Me.columnМатериал_экрана.MaxLength = 100
            Me.columnКонструкция_экрана.MaxLength = 100
            Me.columntэкрана.MaxLength = 100
            Me.columntпп_жилы.MaxLength = 100
            Me.columnМакс_tэкр.MaxLength = 100
            Me.columnSж_пр_.MaxLength = 100
            Me.columnЕмкость_кабеля.MaxLength = 100
            Me.columntизол_ном.MaxLength = 100
            Me.columntпп_экр.MaxLength = 100
            Me.columntвдн_внут.MaxLength = 100
            Me.columntвдн_внеш.MaxLength = 100
            Me.columntалмп.MaxLength = 100
            Me.columnРизол.MaxLength = 100
            Me.columnРобол.MaxLength = 100
            Me.columnРвдн.MaxLength = 100
            Me.columnQfж.MaxLength = 100
            Me.columnQfэкр.MaxLength = 100
            Me.columnnопт_в.MaxLength = 100
            Me.columnQвдн.MaxLength = 100
            Me.columnQпэ.MaxLength = 100
            Me.columnКоэффициент_СПЭ.MaxLength = 100
            Me.columnПроницаемость_СПЭ.MaxLength = 100
            Me.columnНаличие_ленты.MaxLength = 100
            Me.columnФото.MaxLength = 100
            Me._columnМасса__кг_км.MaxLength = 100
            Me._columnRизгиба__м.MaxLength = 100
            Me._columnУсилия__кН.MaxLength = 100
            Me.columnДДТок.MaxLength = 100
            Me.columnДополнительно1.MaxLength = 100
            Me.columnДополнительно2.MaxLength = 100
            Me.columnДополнительно3.MaxLength = 100
            Me.columnДополнительно4.MaxLength = 100
            Me.columnДополнительно5.MaxLength = 100
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewКабельRow() As КабельRow
            Return CType(Me.NewRow,КабельRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New КабельRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(КабельRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent КабельRowChanged(Me, New КабельRowChangeEvent(CType(e.Row,КабельRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent КабельRowChanging(Me, New КабельRowChangeEvent(CType(e.Row,КабельRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent КабельRowDeleted(Me, New КабельRowChangeEvent(CType(e.Row,КабельRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent КабельRowDeleting(Me, New КабельRowChangeEvent(CType(e.Row,КабельRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveКабельRow(ByVal row As КабельRow)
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
            attribute2.FixedValue = "КабельDataTable"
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
    Partial Public Class Каталог_для_КЛDataTable
        Inherits Global.System.Data.TypedTableBase(Of Каталог_для_КЛRow)
        
        Private columnНомер As Global.System.Data.DataColumn
        
        Private columnПозиция As Global.System.Data.DataColumn
        
        Private columnНаименование As Global.System.Data.DataColumn
        
        Private columnКатегория As Global.System.Data.DataColumn
        
        Private columnТип As Global.System.Data.DataColumn
        
        Private columnМасса As Global.System.Data.DataColumn
        
        Private columnОбъем As Global.System.Data.DataColumn
        
        Private columnРазмер As Global.System.Data.DataColumn
        
        Private columnЕд__измерения As Global.System.Data.DataColumn
        
        Private columnИзготовитель As Global.System.Data.DataColumn
        
        Private columnФото As Global.System.Data.DataColumn
        
        Private columnГОСТ As Global.System.Data.DataColumn
        
        Private columnОбъемы_работ As Global.System.Data.DataColumn
        
        Private columnДополнительно_1 As Global.System.Data.DataColumn
        
        Private columnДополнительно_2 As Global.System.Data.DataColumn
        
        Private columnДополнительно_3 As Global.System.Data.DataColumn
        
        Private columnДополнительно_4 As Global.System.Data.DataColumn
        
        Private columnДополнительно_5 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Каталог для КЛ"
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
        Public ReadOnly Property НаименованиеColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnНаименование
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property КатегорияColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnКатегория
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
        Public ReadOnly Property МассаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnМасса
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ОбъемColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnОбъем
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property РазмерColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnРазмер
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Ед__измеренияColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnЕд__измерения
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ИзготовительColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnИзготовитель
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
        Public ReadOnly Property ГОСТColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnГОСТ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Объемы_работColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnОбъемы_работ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Дополнительно_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДополнительно_1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Дополнительно_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДополнительно_2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Дополнительно_3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДополнительно_3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Дополнительно_4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДополнительно_4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Дополнительно_5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДополнительно_5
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As Каталог_для_КЛRow
            Get
                Return CType(Me.Rows(index),Каталог_для_КЛRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Каталог_для_КЛRowChanging As Каталог_для_КЛRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Каталог_для_КЛRowChanged As Каталог_для_КЛRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Каталог_для_КЛRowDeleting As Каталог_для_КЛRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Каталог_для_КЛRowDeleted As Каталог_для_КЛRowChangeEventHandler
        
    End Class
    
End Class
