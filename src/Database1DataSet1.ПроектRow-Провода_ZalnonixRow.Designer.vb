Option Strict Off
Option Explicit On

Partial Public Class Database1DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ПроектRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Доп6() As String
            Get
                Try 
                    Return CType(Me(Me.tableПроект.Доп6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Доп6' в таблице 'Проект' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПроект.Доп6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Доп7() As String
            Get
                Try 
                    Return CType(Me(Me.tableПроект.Доп7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Доп7' в таблице 'Проект' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПроект.Доп7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsШифрNull() As Boolean
            Return Me.IsNull(Me.tableПроект.ШифрColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetШифрNull()
            Me(Me.tableПроект.ШифрColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsТипNull() As Boolean
            Return Me.IsNull(Me.tableПроект.ТипColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetТипNull()
            Me(Me.tableПроект.ТипColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsНапряжениеNull() As Boolean
            Return Me.IsNull(Me.tableПроект.НапряжениеColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetНапряжениеNull()
            Me(Me.tableПроект.НапряжениеColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsТяжениеNull() As Boolean
            Return Me.IsNull(Me.tableПроект.ТяжениеColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetТяжениеNull()
            Me(Me.tableПроект.ТяжениеColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДоп1Null() As Boolean
            Return Me.IsNull(Me.tableПроект.Доп1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДоп1Null()
            Me(Me.tableПроект.Доп1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДоп2Null() As Boolean
            Return Me.IsNull(Me.tableПроект.Доп2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДоп2Null()
            Me(Me.tableПроект.Доп2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДоп3Null() As Boolean
            Return Me.IsNull(Me.tableПроект.Доп3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДоп3Null()
            Me(Me.tableПроект.Доп3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДоп4Null() As Boolean
            Return Me.IsNull(Me.tableПроект.Доп4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДоп4Null()
            Me(Me.tableПроект.Доп4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДоп5Null() As Boolean
            Return Me.IsNull(Me.tableПроект.Доп5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДоп5Null()
            Me(Me.tableПроект.Доп5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДоп6Null() As Boolean
            Return Me.IsNull(Me.tableПроект.Доп6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДоп6Null()
            Me(Me.tableПроект.Доп6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДоп7Null() As Boolean
            Return Me.IsNull(Me.tableПроект.Доп7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДоп7Null()
            Me(Me.tableПроект.Доп7Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class Провода_ZalnonixRow
        Inherits Global.System.Data.DataRow
        
        Private tableПровода_Zalnonix As Провода_ZalnonixDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableПровода_Zalnonix = CType(Me.Table,Провода_ZalnonixDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Номер() As Decimal
            Get
                Return CType(Me(Me.tableПровода_Zalnonix.НомерColumn),Decimal)
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.НомерColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TELREVAN() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.СИПColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'TELREVAN' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.СИПColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Марка_провода() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.Марка_проводаColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Марка провода' в таблице 'Провода Zalnonix' равно DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.Марка_проводаColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _Наружный_диаметр__мм() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix._Наружный_диаметр__ммColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Наружный диаметр, мм' в таблице 'Провода Zalnonix' равн"& _ 
                            "о DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix._Наружный_диаметр__ммColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property _Масса_провода__кг_км() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix._Масса_провода__кг_кмColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Масса провода, кг/км' в таблице 'Провода Zalnonix' равно"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix._Масса_провода__кг_кмColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Расшифровка_TELREVAN() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.Расшифровка_СИПColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Расшифровка TELREVAN' в таблице 'Провода Zalnonix' равно DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.Расшифровка_СИПColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Изображение_провода() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.Изображение_проводаColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Изображение провода' в таблице 'Провода Zalnonix' равно "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.Изображение_проводаColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Изготовитель() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.ИзготовительColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Изготовитель' в таблице 'Провода Zalnonix' равно DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.ИзготовительColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Прочность() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.ПрочностьColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Прочность' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.ПрочностьColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Сопротивление_жилы() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.Сопротивление_жилыColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Сопротивление жилы' в таблице 'Провода Zalnonix' равно D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.Сопротивление_жилыColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Проект() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.ПроектColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Проект' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.ПроектColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Sжилы() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.SжилыColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Sжилы' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.SжилыColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property R0() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.R0Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'R0' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.R0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property X0() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.X0Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'X0' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.X0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Iдоп() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.IдопColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Iдоп' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.IдопColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Sнес() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.SнесColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Sнес' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.SнесColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ГОСТ() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.ГОСТColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'ГОСТ' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.ГОСТColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property КЗ() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.КЗColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'КЗ' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.КЗColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Тмин() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.ТминColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Тмин' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.ТминColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Тмакс() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.ТмаксColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Тмакс' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.ТмаксColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Тмон() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.ТмонColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Тмон' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.ТмонColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nфазных() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.NфазныхColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Nфазных' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.NфазныхColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nнесущих() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.NнесущихColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Nнесущих' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.NнесущихColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Модуль() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.МодульColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Модуль' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.МодульColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Коэффициент() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.КоэффициентColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Коэффициент' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.КоэффициентColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Доп1() As String
            Get
                Try 
                    Return CType(Me(Me.tableПровода_Zalnonix.Доп1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Доп1' в таблице 'Провода Zalnonix' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableПровода_Zalnonix.Доп1Column) = value
            End Set
        End Property
        
    End Class
    
End Class
