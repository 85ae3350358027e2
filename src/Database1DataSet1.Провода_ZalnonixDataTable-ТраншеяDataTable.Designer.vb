Option Strict Off
Option Explicit On

Partial Public Class Database1DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Провода_ZalnonixDataTable
        Inherits Global.System.Data.TypedTableBase(Of Провода_ZalnonixRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Доп6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnДоп6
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As Провода_ZalnonixRow
            Get
                Return CType(Me.Rows(index),Провода_ZalnonixRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Провода_ZalnonixRowChanging As Провода_ZalnonixRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Провода_ZalnonixRowChanged As Провода_ZalnonixRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Провода_ZalnonixRowDeleting As Провода_ZalnonixRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event Провода_ZalnonixRowDeleted As Провода_ZalnonixRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddПровода_ZalnonixRow(ByVal row As Провода_ZalnonixRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddПровода_ZalnonixRow( _
                    ByVal Номер As Decimal,  _
                    ByVal TELREVAN As String,  _
                    ByVal Марка_провода As String,  _
                    ByVal _Наружный_диаметр__мм As String,  _
                    ByVal _Масса_провода__кг_км As String,  _
                    ByVal Расшифровка_TELREVAN As String,  _
                    ByVal Изображение_провода() As Byte,  _
                    ByVal Изготовитель As String,  _
                    ByVal Прочность As String,  _
                    ByVal Сопротивление_жилы As String,  _
                    ByVal Проект As String,  _
                    ByVal Sжилы As String,  _
                    ByVal R0 As String,  _
                    ByVal X0 As String,  _
                    ByVal Iдоп As String,  _
                    ByVal Sнес As String,  _
                    ByVal ГОСТ As String,  _
                    ByVal КЗ As String,  _
                    ByVal Тмин As String,  _
                    ByVal Тмакс As String,  _
                    ByVal Тмон As String,  _
                    ByVal Nфазных As String,  _
                    ByVal Nнесущих As String,  _
                    ByVal Модуль As String,  _
                    ByVal Коэффициент As String,  _
                    ByVal Доп1 As String,  _
                    ByVal Доп2 As String,  _
                    ByVal Доп3 As String,  _
                    ByVal Доп4 As String,  _
                    ByVal Доп5 As String,  _
                    ByVal Доп6 As String) As Провода_ZalnonixRow
            Dim rowПровода_ZalnonixRow As Провода_ZalnonixRow = CType(Me.NewRow,Провода_ZalnonixRow)
            Dim columnValuesArray() As Object = New Object() {Номер, TELREVAN, Марка_провода, _Наружный_диаметр__мм, _Масса_провода__кг_км, Расшифровка_TELREVAN, Изображение_провода, Изготовитель, Прочность, Сопротивление_жилы, Проект, Sжилы, R0, X0, Iдоп, Sнес, ГОСТ, КЗ, Тмин, Тмакс, Тмон, Nфазных, Nнесущих, Модуль, Коэффициент, Доп1, Доп2, Доп3, Доп4, Доп5, Доп6}
            rowПровода_ZalnonixRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowПровода_ZalnonixRow)
            Return rowПровода_ZalnonixRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByНомер(ByVal Номер As Decimal) As Провода_ZalnonixRow
            Return CType(Me.Rows.Find(New Object() {Номер}),Провода_ZalnonixRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Провода_ZalnonixDataTable = CType(MyBase.Clone,Провода_ZalnonixDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Провода_ZalnonixDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnНомер = MyBase.Columns("Номер")
            Me.columnСИП = MyBase.Columns("TELREVAN")
            Me.columnМарка_провода = MyBase.Columns("Марка провода")
            Me._columnНаружный_диаметр__мм = MyBase.Columns("Наружный диаметр, мм")
            Me._columnМасса_провода__кг_км = MyBase.Columns("Масса провода, кг/км")
            Me.columnРасшифровка_TELREVAN = MyBase.Columns("Расшифровка TELREVAN")
            Me.columnИзображение_провода = MyBase.Columns("Изображение провода")
            Me.columnИзготовитель = MyBase.Columns("Изготовитель")
            Me.columnПрочность = MyBase.Columns("Прочность")
            Me.columnСопротивление_жилы = MyBase.Columns("Сопротивление жилы")
            Me.columnПроект = MyBase.Columns("Проект")
            Me.columnSжилы = MyBase.Columns("Sжилы")
            Me.columnR0 = MyBase.Columns("R0")
            Me.columnX0 = MyBase.Columns("X0")
            Me.columnIдоп = MyBase.Columns("Iдоп")
            Me.columnSнес = MyBase.Columns("Sнес")
            Me.columnГОСТ = MyBase.Columns("ГОСТ")
            Me.columnКЗ = MyBase.Columns("КЗ")
            Me.columnТмин = MyBase.Columns("Тмин")
            Me.columnТмакс = MyBase.Columns("Тмакс")
            Me.columnТмон = MyBase.Columns("Тмон")
            Me.columnNфазных = MyBase.Columns("Nфазных")
            Me.columnNнесущих = MyBase.Columns("Nнесущих")
            Me.columnМодуль = MyBase.Columns("Модуль")
            Me.columnКоэффициент = MyBase.Columns("Коэффициент")
            Me.columnДоп1 = MyBase.Columns("Доп1")
            Me.columnДоп2 = MyBase.Columns("Доп2")
            Me.columnДоп3 = MyBase.Columns("Доп3")
            Me.columnДоп4 = MyBase.Columns("Доп4")
            Me.columnДоп5 = MyBase.Columns("Доп5")
            Me.columnДоп6 = MyBase.Columns("Доп6")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnНомер = New Global.System.Data.DataColumn("Номер", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnНомер)
            Me.columnСИП = New Global.System.Data.DataColumn("TELREVAN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnСИП)
            Me.columnМарка_провода = New Global.System.Data.DataColumn("Марка провода", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnМарка_провода)
            Me._columnНаружный_диаметр__мм = New Global.System.Data.DataColumn("Наружный диаметр, мм", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._columnНаружный_диаметр__мм.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "_columnНаружный_диаметр__мм")
            Me._columnНаружный_диаметр__мм.ExtendedProperties.Add("Generator_UserColumnName", "Наружный диаметр, мм")
            MyBase.Columns.Add(Me._columnНаружный_диаметр__мм)
            Me._columnМасса_провода__кг_км = New Global.System.Data.DataColumn("Масса провода, кг/км", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me._columnМасса_провода__кг_км.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "_columnМасса_провода__кг_км")
            Me._columnМасса_провода__кг_км.ExtendedProperties.Add("Generator_UserColumnName", "Масса провода, кг/км")
            MyBase.Columns.Add(Me._columnМасса_провода__кг_км)
            Me.columnРасшифровка_TELREVAN = New Global.System.Data.DataColumn("Расшифровка TELREVAN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnРасшифровка_TELREVAN)
            Me.columnИзображение_провода = New Global.System.Data.DataColumn("Изображение провода", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnИзображение_провода)
            Me.columnИзготовитель = New Global.System.Data.DataColumn("Изготовитель", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnИзготовитель)
            Me.columnПрочность = New Global.System.Data.DataColumn("Прочность", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnПрочность)
            Me.columnСопротивление_жилы = New Global.System.Data.DataColumn("Сопротивление жилы", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnСопротивление_жилы)
            Me.columnПроект = New Global.System.Data.DataColumn("Проект", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnПроект)
            Me.columnSжилы = New Global.System.Data.DataColumn("Sжилы", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSжилы)
            Me.columnR0 = New Global.System.Data.DataColumn("R0", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnR0)
            Me.columnX0 = New Global.System.Data.DataColumn("X0", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnX0)
            Me.columnIдоп = New Global.System.Data.DataColumn("Iдоп", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIдоп)
            Me.columnSнес = New Global.System.Data.DataColumn("Sнес", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSнес)
            Me.columnГОСТ = New Global.System.Data.DataColumn("ГОСТ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnГОСТ)
            Me.columnКЗ = New Global.System.Data.DataColumn("КЗ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnКЗ)
            Me.columnТмин = New Global.System.Data.DataColumn("Тмин", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnТмин)
            Me.columnТмакс = New Global.System.Data.DataColumn("Тмакс", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnТмакс)
            Me.columnТмон = New Global.System.Data.DataColumn("Тмон", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnТмон)
            Me.columnNфазных = New Global.System.Data.DataColumn("Nфазных", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNфазных)
            Me.columnNнесущих = New Global.System.Data.DataColumn("Nнесущих", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNнесущих)
            Me.columnМодуль = New Global.System.Data.DataColumn("Модуль", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnМодуль)
            Me.columnКоэффициент = New Global.System.Data.DataColumn("Коэффициент", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnКоэффициент)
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
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnНомер}, true))
            Me.columnНомер.AllowDBNull = false
            Me.columnНомер.Unique = true
            Me.columnСИП.MaxLength = 100
            Me.columnМарка_провода.MaxLength = 100
            Me._columnНаружный_диаметр__мм.MaxLength = 100
            Me._columnМасса_провода__кг_км.MaxLength = 100
            Me.columnРасшифровка_TELREVAN.MaxLength = 1000
            Me.columnИзготовитель.MaxLength = 100
            Me.columnПрочность.MaxLength = 100
            Me.columnСопротивление_жилы.MaxLength = 100
            Me.columnПроект.MaxLength = 3000
            Me.columnSжилы.MaxLength = 100
            Me.columnR0.MaxLength = 100
            Me.columnX0.MaxLength = 100
            Me.columnIдоп.MaxLength = 100
            Me.columnSнес.MaxLength = 100
            Me.columnГОСТ.MaxLength = 100
            Me.columnКЗ.MaxLength = 100
            Me.columnТмин.MaxLength = 100
            Me.columnТмакс.MaxLength = 100
            Me.columnТмон.MaxLength = 100
            Me.columnNфазных.MaxLength = 100
            Me.columnNнесущих.MaxLength = 100
            Me.columnМодуль.MaxLength = 100
            Me.columnКоэффициент.MaxLength = 100
            Me.columnДоп1.MaxLength = 100
            Me.columnДоп2.MaxLength = 100
            Me.columnДоп3.MaxLength = 100
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewПровода_ZalnonixRow() As Провода_ZalnonixRow
            Return CType(Me.NewRow,Провода_ZalnonixRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Провода_ZalnonixRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Провода_ZalnonixRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent Провода_ZalnonixRowChanged(Me, New Провода_ZalnonixRowChangeEvent(CType(e.Row,Провода_ZalnonixRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent Провода_ZalnonixRowChanging(Me, New Провода_ZalnonixRowChangeEvent(CType(e.Row,Провода_ZalnonixRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent Провода_ZalnonixRowDeleted(Me, New Провода_ZalnonixRowChangeEvent(CType(e.Row,Провода_ZalnonixRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent Провода_ZalnonixRowDeleting(Me, New Провода_ZalnonixRowChangeEvent(CType(e.Row,Провода_ZalnonixRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveПровода_ZalnonixRow(ByVal row As Провода_ZalnonixRow)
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
            attribute2.FixedValue = "Провода_ZalnonixDataTable"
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
    Partial Public Class ТраншеяDataTable
        Inherits Global.System.Data.TypedTableBase(Of ТраншеяRow)
        
        Private columnНомер As Global.System.Data.DataColumn
        
        Private columnНаименование As Global.System.Data.DataColumn
        
        Private columnТип As Global.System.Data.DataColumn
        
        Private columnСостав As Global.System.Data.DataColumn
        
        Private columnФото As Global.System.Data.DataColumn
        
        Private columnДополнительно_1 As Global.System.Data.DataColumn
        
        Private columnДополнительно_2 As Global.System.Data.DataColumn
        
        Private columnДополнительно_3 As Global.System.Data.DataColumn
        
        Private columnДополнительно_4 As Global.System.Data.DataColumn
        
        Private columnДополнительно_5 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Траншея"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
    End Class
    
End Class
