Option Strict Off
Option Explicit On

Partial Public Class Database1DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ТраншеяRow
        Inherits Global.System.Data.DataRow
        
        Private tableТраншея As ТраншеяDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Дополнительно_3() As String
            Get
                Try 
                    Return CType(Me(Me.tableТраншея.Дополнительно_3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Дополнительно 3' в таблице 'Траншея' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableТраншея.Дополнительно_3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Дополнительно_4() As String
            Get
                Try 
                    Return CType(Me(Me.tableТраншея.Дополнительно_4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Дополнительно 4' в таблице 'Траншея' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableТраншея.Дополнительно_4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Дополнительно_5() As String
            Get
                Try 
                    Return CType(Me(Me.tableТраншея.Дополнительно_5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Дополнительно 5' в таблице 'Траншея' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableТраншея.Дополнительно_5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsНаименованиеNull() As Boolean
            Return Me.IsNull(Me.tableТраншея.НаименованиеColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetНаименованиеNull()
            Me(Me.tableТраншея.НаименованиеColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsТипNull() As Boolean
            Return Me.IsNull(Me.tableТраншея.ТипColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetТипNull()
            Me(Me.tableТраншея.ТипColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsСоставNull() As Boolean
            Return Me.IsNull(Me.tableТраншея.СоставColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetСоставNull()
            Me(Me.tableТраншея.СоставColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsФотоNull() As Boolean
            Return Me.IsNull(Me.tableТраншея.ФотоColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetФотоNull()
            Me(Me.tableТраншея.ФотоColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДополнительно_1Null() As Boolean
            Return Me.IsNull(Me.tableТраншея.Дополнительно_1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДополнительно_1Null()
            Me(Me.tableТраншея.Дополнительно_1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДополнительно_2Null() As Boolean
            Return Me.IsNull(Me.tableТраншея.Дополнительно_2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДополнительно_2Null()
            Me(Me.tableТраншея.Дополнительно_2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДополнительно_3Null() As Boolean
            Return Me.IsNull(Me.tableТраншея.Дополнительно_3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДополнительно_3Null()
            Me(Me.tableТраншея.Дополнительно_3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДополнительно_4Null() As Boolean
            Return Me.IsNull(Me.tableТраншея.Дополнительно_4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДополнительно_4Null()
            Me(Me.tableТраншея.Дополнительно_4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsДополнительно_5Null() As Boolean
            Return Me.IsNull(Me.tableТраншея.Дополнительно_5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetДополнительно_5Null()
            Me(Me.tableТраншея.Дополнительно_5Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class КабельRow
        Inherits Global.System.Data.DataRow
        
        Private tableКабель As КабельDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableКабель = CType(Me.Table,КабельDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Номер() As Decimal
            Get
                Return CType(Me(Me.tableКабель.НомерColumn),Decimal)
            End Get
            Set
                Me(Me.tableКабель.НомерColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Марка() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.МаркаColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Марка' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.МаркаColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Спецификация() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.СпецификацияColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Спецификация' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.СпецификацияColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Оъем_работ() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.Оъем_работColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Оъем работ' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.Оъем_работColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Завод() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.ЗаводColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Завод' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.ЗаводColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Uном() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.UномColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Uном' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.UномColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Sжилы() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.SжилыColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Sжилы' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.SжилыColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Материал_жилы() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.Материал_жилыColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Материал жилы' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.Материал_жилыColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Конструкция_жилы() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.Конструкция_жилыColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Конструкция жилы' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.Конструкция_жилыColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dжилы() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.dжилыColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'dжилы' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.dжилыColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property R0м() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.R0мColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'R0м' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.R0мColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dнар() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.dнарColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'dнар' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.dнарColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Qж() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.QжColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Qж' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.QжColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Sэкрана() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.SэкранаColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Sэкрана' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.SэкранаColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Материал_экрана() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.Материал_экранаColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Материал экрана' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.Материал_экранаColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Конструкция_экрана() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.Конструкция_экранаColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Конструкция экрана' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.Конструкция_экранаColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tэкрана() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.tэкранаColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'tэкрана' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.tэкранаColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tпп_жилы() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.tпп_жилыColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'tпп_жилы' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.tпп_жилыColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Макс_tэкр() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.Макс_tэкрColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Макс_tэкр' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.Макс_tэкрColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Sж_пр_() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.Sж_пр_Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Sж_пр_' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.Sж_пр_Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Емкость_кабеля() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.Емкость_кабеляColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Емкость кабеля' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.Емкость_кабеляColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tизол_ном() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.tизол_номColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'tизол_ном' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.tизол_номColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tпп_экр() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.tпп_экрColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'tпп_экр' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.tпп_экрColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tвдн_внут() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.tвдн_внутColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'tвдн_внут' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.tвдн_внутColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tвдн_внеш() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.tвдн_внешColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'tвдн_внеш' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.tвдн_внешColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property tалмп() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.tалмпColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'tалмп' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.tалмпColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Ризол() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.РизолColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Ризол' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.РизолColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Робол() As String
            Get
                Try 
                    Return CType(Me(Me.tableКабель.РоболColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Значение для столбца 'Робол' в таблице 'Кабель' равно DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableКабель.РоболColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
