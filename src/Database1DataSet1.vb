' The parts of the typed data set Database1DataSet1 that its pieces use and that none of them
' holds: the data set's own tables, the row change event types, and the members some tables and
' rows lack.
Partial Public Class Database1DataSet1
    Inherits Global.System.Data.DataSet

    Private table_Стойка_ж_б As _Стойка_ж_бDataTable
    Private tableПроект As ПроектDataTable
    Private tableПровода_Zalnonix As Провода_ZalnonixDataTable
    Private tableТраншея As ТраншеяDataTable
    Private tableКабель As КабельDataTable
    Private tableКаталог_для_КЛ As Каталог_для_КЛDataTable
    Private tableКаталог As КаталогDataTable
    Private tableОпора As ОпораDataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property _Стойка_ж_б() As _Стойка_ж_бDataTable
        Get
            Return Me.table_Стойка_ж_б
        End Get
    End Property

    Public ReadOnly Property Проект() As ПроектDataTable
        Get
            Return Me.tableПроект
        End Get
    End Property

    Public ReadOnly Property Провода_Zalnonix() As Провода_ZalnonixDataTable
        Get
            Return Me.tableПровода_Zalnonix
        End Get
    End Property

    Public ReadOnly Property Траншея() As ТраншеяDataTable
        Get
            Return Me.tableТраншея
        End Get
    End Property

    Public ReadOnly Property Кабель() As КабельDataTable
        Get
            Return Me.tableКабель
        End Get
    End Property

    Public ReadOnly Property Каталог_для_КЛ() As Каталог_для_КЛDataTable
        Get
            Return Me.tableКаталог_для_КЛ
        End Get
    End Property

    Public ReadOnly Property Каталог() As КаталогDataTable
        Get
            Return Me.tableКаталог
        End Get
    End Property

    Public ReadOnly Property Опора() As ОпораDataTable
        Get
            Return Me.tableОпора
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "Database1DataSet1"
        Me.Namespace = "http://tempuri.org/Database1DataSet1.xsd"
        Me.table_Стойка_ж_б = New _Стойка_ж_бDataTable()
        MyBase.Tables.Add(Me.table_Стойка_ж_б)
        Me.tableПроект = New ПроектDataTable()
        MyBase.Tables.Add(Me.tableПроект)
        Me.tableПровода_Zalnonix = New Провода_ZalnonixDataTable()
        MyBase.Tables.Add(Me.tableПровода_Zalnonix)
        Me.tableТраншея = New ТраншеяDataTable()
        MyBase.Tables.Add(Me.tableТраншея)
        Me.tableКабель = New КабельDataTable()
        MyBase.Tables.Add(Me.tableКабель)
        Me.tableКаталог_для_КЛ = New Каталог_для_КЛDataTable()
        MyBase.Tables.Add(Me.tableКаталог_для_КЛ)
        Me.tableКаталог = New КаталогDataTable()
        MyBase.Tables.Add(Me.tableКаталог)
        Me.tableОпора = New ОпораDataTable()
        MyBase.Tables.Add(Me.tableОпора)
    End Sub

    Partial Public Class _Стойка_ж_бDataTable
        Inherits Global.System.Data.TypedTableBase(Of _Стойка_ж_бRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "Стойка ж/б"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property НомерColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnНомер
            End Get
        End Property

        Public ReadOnly Property МаркаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnМарка
            End Get
        End Property

        Public ReadOnly Property ТипColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnТип
            End Get
        End Property

        Public ReadOnly Property LColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnL
            End Get
        End Property

        Public ReadOnly Property VColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnV
            End Get
        End Property

        Public ReadOnly Property mColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnm
            End Get
        End Property

        Public ReadOnly Property ИзгибColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnИзгиб
            End Get
        End Property

        Public ReadOnly Property МорозостойкостьColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnМорозостойкость
            End Get
        End Property

        Public ReadOnly Property ВодонепроницаемостьColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnВодонепроницаемость
            End Get
        End Property

        Public ReadOnly Property ФотоColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnФото
            End Get
        End Property

        Public ReadOnly Property ТипажColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnТипаж
            End Get
        End Property

        Public ReadOnly Property ИзготовительColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnИзготовитель
            End Get
        End Property

        Public ReadOnly Property ГОСТColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnГОСТ
            End Get
        End Property
    End Class

    Partial Public Class КабельDataTable
        Inherits Global.System.Data.TypedTableBase(Of КабельRow)

        Public Event КабельRowChanging As КабельRowChangeEventHandler

        Public Event КабельRowChanged As КабельRowChangeEventHandler

        Public Event КабельRowDeleting As КабельRowChangeEventHandler

        Public Event КабельRowDeleted As КабельRowChangeEventHandler

        Public ReadOnly Property UномColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUном
            End Get
        End Property

        Public ReadOnly Property SжилыColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSжилы
            End Get
        End Property

        Public ReadOnly Property Материал_жилыColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnМатериал_жилы
            End Get
        End Property

        Public ReadOnly Property Конструкция_жилыColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnКонструкция_жилы
            End Get
        End Property

        Public ReadOnly Property dжилыColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndжилы
            End Get
        End Property

        Public ReadOnly Property R0мColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnR0м
            End Get
        End Property

        Public ReadOnly Property dнарColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndнар
            End Get
        End Property

        Public ReadOnly Property QжColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQж
            End Get
        End Property

        Public ReadOnly Property SэкранаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSэкрана
            End Get
        End Property

        Public ReadOnly Property Материал_экранаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnМатериал_экрана
            End Get
        End Property

        Public ReadOnly Property Конструкция_экранаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnКонструкция_экрана
            End Get
        End Property

        Public ReadOnly Property tэкранаColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntэкрана
            End Get
        End Property

        Public ReadOnly Property tпп_жилыColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntпп_жилы
            End Get
        End Property

        Public ReadOnly Property Макс_tэкрColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnМакс_tэкр
            End Get
        End Property

        Public ReadOnly Property Sж_пр_Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSж_пр_
            End Get
        End Property

        Public ReadOnly Property Емкость_кабеляColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnЕмкость_кабеля
            End Get
        End Property

        Public ReadOnly Property tизол_номColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntизол_ном
            End Get
        End Property

        Public ReadOnly Property tпп_экрColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntпп_экр
            End Get
        End Property

        Public ReadOnly Property tвдн_внутColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntвдн_внут
            End Get
        End Property

        Public ReadOnly Property tвдн_внешColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntвдн_внеш
            End Get
        End Property

        Public ReadOnly Property tалмпColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntалмп
            End Get
        End Property

        Public ReadOnly Property РизолColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnРизол
            End Get
        End Property

        Public ReadOnly Property РоболColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnРобол
            End Get
        End Property

        Friend Sub InitVars()
            Me.columnНомер = MyBase.Columns("Номер")
            Me.columnМарка = MyBase.Columns("Марка")
            Me.columnСпецификация = MyBase.Columns("Спецификация")
            Me.columnОъем_работ = MyBase.Columns("Оъем работ")
            Me.columnЗавод = MyBase.Columns("Завод")
            Me.columnUном = MyBase.Columns("Uном")
            Me.columnSжилы = MyBase.Columns("Sжилы")
            Me.columnМатериал_жилы = MyBase.Columns("Материал жилы")
            Me.columnКонструкция_жилы = MyBase.Columns("Конструкция жилы")
            Me.columndжилы = MyBase.Columns("dжилы")
            Me.columnR0м = MyBase.Columns("R0м")
            Me.columndнар = MyBase.Columns("dнар")
            Me.columnQж = MyBase.Columns("Qж")
            Me.columnSэкрана = MyBase.Columns("Sэкрана")
            Me.columnМатериал_экрана = MyBase.Columns("Материал экрана")
            Me.columnКонструкция_экрана = MyBase.Columns("Конструкция экрана")
            Me.columntэкрана = MyBase.Columns("tэкрана")
            Me.columntпп_жилы = MyBase.Columns("tпп_жилы")
            Me.columnМакс_tэкр = MyBase.Columns("Макс_tэкр")
            Me.columnSж_пр_ = MyBase.Columns("Sж_пр_")
            Me.columnЕмкость_кабеля = MyBase.Columns("Емкость кабеля")
            Me.columntизол_ном = MyBase.Columns("tизол_ном")
            Me.columntпп_экр = MyBase.Columns("tпп_экр")
            Me.columntвдн_внут = MyBase.Columns("tвдн_внут")
            Me.columntвдн_внеш = MyBase.Columns("tвдн_внеш")
            Me.columntалмп = MyBase.Columns("tалмп")
            Me.columnРизол = MyBase.Columns("Ризол")
            Me.columnРобол = MyBase.Columns("Робол")
            Me.columnРвдн = MyBase.Columns("Рвдн")
            Me.columnQfж = MyBase.Columns("Qfж")
            Me.columnQfэкр = MyBase.Columns("Qfэкр")
            Me.columnnопт_в = MyBase.Columns("nопт_в")
            Me.columnQвдн = MyBase.Columns("Qвдн")
            Me.columnQпэ = MyBase.Columns("Qпэ")
            Me.columnКоэффициент_СПЭ = MyBase.Columns("Коэффициент СПЭ")
            Me.columnПроницаемость_СПЭ = MyBase.Columns("Проницаемость СПЭ")
            Me.columnНаличие_ленты = MyBase.Columns("Наличие ленты")
            Me.columnФото = MyBase.Columns("Фото")
            Me._columnМасса__кг_км = MyBase.Columns("Масса, кг/км")
            Me._columnRизгиба__м = MyBase.Columns("Rизгиба, м")
            Me._columnУсилия__кН = MyBase.Columns("Усилия, кН")
            Me.columnДДТок = MyBase.Columns("ДДТок")
            Me.columnДополнительно1 = MyBase.Columns("Дополнительно1")
            Me.columnДополнительно2 = MyBase.Columns("Дополнительно2")
            Me.columnДополнительно3 = MyBase.Columns("Дополнительно3")
            Me.columnДополнительно4 = MyBase.Columns("Дополнительно4")
            Me.columnДополнительно5 = MyBase.Columns("Дополнительно5")
        End Sub
    End Class

    Partial Public Class ТраншеяRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableТраншея = CType(Me.Table, ТраншеяDataTable)
        End Sub
    End Class

    Partial Public Class Каталог_для_КЛRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableКаталог_для_КЛ = CType(Me.Table, Каталог_для_КЛDataTable)
        End Sub
    End Class

    Public Class ОпораRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Delegate Sub _Стойка_ж_бRowChangeEventHandler(ByVal sender As Object, ByVal e As _Стойка_ж_бRowChangeEvent)

    Public Class _Стойка_ж_бRowChangeEvent
        Inherits Global.System.EventArgs

        Public Sub New(ByVal row As _Стойка_ж_бRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.Row = row
            Me.Action = action
        End Sub

        Public ReadOnly Property Row As _Стойка_ж_бRow

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    Public Delegate Sub ПроектRowChangeEventHandler(ByVal sender As Object, ByVal e As ПроектRowChangeEvent)

    Public Class ПроектRowChangeEvent
        Inherits Global.System.EventArgs

        Public Sub New(ByVal row As ПроектRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.Row = row
            Me.Action = action
        End Sub

        Public ReadOnly Property Row As ПроектRow

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    Public Delegate Sub Провода_ZalnonixRowChangeEventHandler(ByVal sender As Object, ByVal e As Провода_ZalnonixRowChangeEvent)

    Public Class Провода_ZalnonixRowChangeEvent
        Inherits Global.System.EventArgs

        Public Sub New(ByVal row As Провода_ZalnonixRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.Row = row
            Me.Action = action
        End Sub

        Public ReadOnly Property Row As Провода_ZalnonixRow

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    Public Delegate Sub ТраншеяRowChangeEventHandler(ByVal sender As Object, ByVal e As ТраншеяRowChangeEvent)

    Public Class ТраншеяRowChangeEvent
        Inherits Global.System.EventArgs

        Public Sub New(ByVal row As ТраншеяRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.Row = row
            Me.Action = action
        End Sub

        Public ReadOnly Property Row As ТраншеяRow

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    Public Delegate Sub КабельRowChangeEventHandler(ByVal sender As Object, ByVal e As КабельRowChangeEvent)

    Public Class КабельRowChangeEvent
        Inherits Global.System.EventArgs

        Public Sub New(ByVal row As КабельRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.Row = row
            Me.Action = action
        End Sub

        Public ReadOnly Property Row As КабельRow

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    Public Delegate Sub Каталог_для_КЛRowChangeEventHandler(ByVal sender As Object, ByVal e As Каталог_для_КЛRowChangeEvent)

    Public Class Каталог_для_КЛRowChangeEvent
        Inherits Global.System.EventArgs

        Public Sub New(ByVal row As Каталог_для_КЛRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.Row = row
            Me.Action = action
        End Sub

        Public ReadOnly Property Row As Каталог_для_КЛRow

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    Public Delegate Sub КаталогRowChangeEventHandler(ByVal sender As Object, ByVal e As КаталогRowChangeEvent)

    Public Class КаталогRowChangeEvent
        Inherits Global.System.EventArgs

        Public Sub New(ByVal row As КаталогRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.Row = row
            Me.Action = action
        End Sub

        Public ReadOnly Property Row As КаталогRow

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    Public Delegate Sub ОпораRowChangeEventHandler(ByVal sender As Object, ByVal e As ОпораRowChangeEvent)

    Public Class ОпораRowChangeEvent
        Inherits Global.System.EventArgs

        Public Sub New(ByVal row As ОпораRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.Row = row
            Me.Action = action
        End Sub

        Public ReadOnly Property Row As ОпораRow

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class
End Class
