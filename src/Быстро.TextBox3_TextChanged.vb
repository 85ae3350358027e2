Option Strict Off
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite


Partial Public Class Быстро
    Inherits System.Windows.Forms.Form

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Try
            Dim selStart As Integer = TextBox3.SelectionStart 'запоминаем позицию курсора
            Dim point = TextBox3.Text.Contains(".") 'ищем точку
            If point Then
                TextBox3.Text = TextBox3.Text.Replace(".", ",") 'заменяем на запятую
                TextBox3.SelectionStart = selStart 'возвращаем на место курсор
            End If
        Catch ex As Exception
        End Try
        Try
            If TextBox3.Text = "" Or TextBox3.Text = "0" Then GoTo 1000
        Catch ex As Exception
        End Try

        Try
            Dim objApp = Nothing
            Dim objDoc = Nothing
            If Svoistva = 2 Then
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then 'если открыт автокад
                    Try 'пробуем найти открытый автокад
                        objApp = Marshal.GetActiveObject(Кабель_основная.progIDstr) 'открываем автокад
                        objDoc = objApp.ActiveDocument 'объявляем активный документ
                        objApp.Visible = True
                    Catch ex As Exception
                        Me.Text = "Не запущен AutoCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox2.BackColor = Color.White
                        TextBox2.ForeColor = Color.Black
                        GoTo 1000
                    End Try
                    Try
                        If objApp.GetAcadState.IsQuiescent = False Then 'если автокад занят
                            Me.Text = "AutoCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox2.BackColor = Color.White
                            TextBox2.ForeColor = Color.Black
                            Obhandle = ""
                            GoTo 1000
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If


            If Svoistva = 1 Then
                If Form1.progIDstr = "AutoCAD.Application" Then 'если открыт автокад
                    Try 'пробуем найти открытый автокад
                        objApp = Marshal.GetActiveObject(Form1.progIDstr) 'открываем автокад
                        objDoc = objApp.ActiveDocument 'объявляем активный документ
                    Catch ex As Exception
                        Me.Text = "Не запущен AutoCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox2.BackColor = Color.White
                        TextBox2.ForeColor = Color.Black
                        GoTo 1000
                    End Try
                    Try
                        If objApp.GetAcadState.IsQuiescent = False Then 'если автокад занят
                            Me.Text = "AutoCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox2.BackColor = Color.White
                            TextBox2.ForeColor = Color.Black
                            Obhandle = ""
                            GoTo 1000
                        End If
                    Catch ex As Exception
                    End Try
                End If
                If Form1.progIDstr = "NanoCAD.Application" Then 'если открыт наноавтокад
                    Try 'пробуем найти открытый автокад
                        objApp = Marshal.GetActiveObject(Form1.progIDstr) 'открываем автокад
                        objDoc = objApp.ActiveDocument 'объявляем активный документ
                    Catch ex As Exception
                        Me.Text = "Не запущен NanoCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox2.BackColor = Color.White
                        TextBox2.ForeColor = Color.Black
                        GoTo 1000
                    End Try
                    Try
                        If objApp.GetState.IsQuiescent = False Then 'если автокад занят
                            Me.Text = "NanoCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox2.BackColor = Color.White
                            TextBox2.ForeColor = Color.Black
                            Obhandle = ""
                            GoTo 1000
                        End If
                    Catch ex As Exception

                    End Try
                End If
                If Form1.progIDstr = "BricscadApp.AcadApplication" Then 'если открыт Бриксаркад
                    Try 'пробуем найти открытый бриксаркад
                        objApp = Marshal.GetActiveObject(Form1.progIDstr) 'открываем автокад
                        objDoc = objApp.ActiveDocument 'объявляем активный документ
                    Catch ex As Exception
                        Me.Text = "Не запущен BricsCAD!!!"
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox1.Enabled = False
                        TextBox2.Enabled = False
                        TextBox3.Enabled = False
                        TextBox2.BackColor = Color.White
                        TextBox2.ForeColor = Color.Black
                        GoTo 1000
                    End Try
                    Try
                        If objApp.GetAcadState.IsQuiescent = False Then 'если автокад занят
                            Me.Text = "BricsCAD занят!!!"
                            TextBox1.Text = ""
                            TextBox2.Text = ""
                            TextBox3.Text = ""
                            TextBox1.Enabled = False
                            TextBox2.Enabled = False
                            TextBox3.Enabled = False
                            TextBox2.BackColor = Color.White
                            TextBox2.ForeColor = Color.Black
                            Obhandle = ""
                            GoTo 1000
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If

            Try
                Dim vBlock = objDoc.HandleToObject(Obhandle) ' выбираем блок из чертежа по его handle
                Dim Attributes = vBlock.GetAttributes() 'получаем его атрибуты
                Dim dynprops = vBlock.GetDynamicBlockProperties() ' берём динамические свойства (длина стрелок)

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''КАБЕЛЬНАЯ ЛИНИЯ'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Кабельная линия" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Привязка 2
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''ТРУБА'''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Труба" Then
                    Dim iDoubleLeft As Double = 0
                    Try
                        iDoubleLeft = dynprops(13).value 'запоминаем длину полочки
                        dynprops(13).value = 0.0 'выравниваем полку с грунтом
                    Catch ex As Exception

                    End Try
                    Try
                        Attributes(3).Height = CDbl(TextBox3.Text) 'Глубина прокладки
                        Attributes(5).Height = CDbl(TextBox3.Text) 'Привязка 2
                        Attributes(7).Height = CDbl(TextBox3.Text) 'Привязка 3
                    Catch ex As Exception
                    End Try
                    Try 'Условие при котором расстояние между привязками не равно нулю
                        If dynprops(5).value <> "4) С футляром d710" Then
                            Dim double1 As Double = Math.Abs(Attributes(3).InsertionPoint(0) - Attributes(3).TextAlignmentPoint(0)) 'расстояние от привязки 2 до точки вставки высота текста
                            Dim double2 As Double = 0 'расстояние от привязки 1 до точки вставки высота текста
                            If Кабель_основная.progIDstr = "AutoCAD.Application" Then 'Условие для кабельных трасс автокада
                                double2 = Math.Abs(Attributes(5).InsertionPoint(0) - Attributes(5).TextAlignmentPoint(0)) 'расстояние от привязки 1 до точки вставки высота текста
                            End If
                            If double1 > double2 Then
                                dynprops(27).value = double1 * 2 'длина конечной полки выноса высоты текста
                                dynprops(33).value = dynprops(27).value / 2 'Положение ножки по X
                            Else
                                dynprops(27).value = double2 * 2 'длина конечной полки выноса высоты текста
                                dynprops(33).value = dynprops(27).value / 2 'Положение ножки по X
                            End If
                        Else 'Условие при котором расстояние между привязками равно нулю
                            Dim double1 As Double = Math.Abs(Attributes(3).InsertionPoint(0) - Attributes(3).TextAlignmentPoint(0)) 'расстояние от привязки 2 до точки вставки высота текста
                            Dim double2 As Double = 0 'расстояние от привязки 3 до точки вставки высота текста
                            If Кабель_основная.progIDstr = "AutoCAD.Application" Then 'Условие для кабельных трасс автокада
                                double2 = Math.Abs(Attributes(7).InsertionPoint(0) - Attributes(7).TextAlignmentPoint(0)) 'расстояние от привязки 3 до точки вставки высота текста
                            End If
                            If double1 > double2 Then
                                dynprops(27).value = double1 * 2 'длина конечной полки выноса высоты текста
                                dynprops(33).value = dynprops(27).value / 2 'Положение ножки по X
                            Else
                                dynprops(27).value = double2 * 2 'длина конечной полки выноса высоты текста
                                dynprops(33).value = dynprops(27).value / 2 'Положение ножки по X
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        dynprops(13).value = iDoubleLeft 'Возвращаем длину полки обратно
                    Catch ex As Exception
                    End Try
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''МУФТА'''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Муфта" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''ГНБ'''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "ГНБ" Then
                    Dim dynRaznost As Double = 0
                    Try
                        dynRaznost = dynprops(14).value 'запоминаем отступ
                        dynprops(14).value = 0.0 'выравниваем основную полку с грунтом
                    Catch ex As Exception

                    End Try
                    Try
                    Attributes(5).Height = CDbl(TextBox3.Text) 'Глубина прокладки вертикаль
                    Attributes(6).Height = CDbl(TextBox3.Text) 'Глубина прокладки верт 2
                    Attributes(8).Height = CDbl(TextBox3.Text) 'Глубина прокладки вход 2
                    Attributes(9).Height = CDbl(TextBox3.Text) 'Глубина прокладки вход
                    Attributes(DISTANCE).Height = CDbl(TextBox3.Text) 'Глубина прокладки выход

                    Try 'Условие при котором расстояние между привязками не равно нулю
                        If dynprops(13).value = "1) ГНБ 1 прокол" Or dynprops(13).value = "4) ГШБ 1 прокол" Then 'для одного прокола
                            Dim double1 As Double = Math.Abs(Attributes(6).InsertionPoint(0) - Attributes(6).TextAlignmentPoint(0)) 'расстояние от привязки 2 до точки вставки высота текста
                            Dim double2 As Double = Math.Abs(Attributes(8).InsertionPoint(0) - Attributes(8).TextAlignmentPoint(0)) 'расстояние от привязки 1 до точки вставки высота текста
                            If double1 > double2 Then
                                dynprops(60).value = double1 * 2 'длина конечной полки выноса высоты текста
                                dynprops(62).value = dynprops(60).value / 2 'Положение ножки по X
                            Else
                                dynprops(60).value = double2 * 2 'длина конечной полки выноса высоты текста
                                dynprops(62).value = dynprops(60).value / 2 'Положение ножки по X
                            End If
                        End If


                        If dynprops(13).value = "2) ГНБ 2 прокола" Or dynprops(13).value = "5) ГШБ 2 прокола" Then 'для двух проколов
                            Dim double1 As Double = Math.Abs(Attributes(6).InsertionPoint(0) - Attributes(6).TextAlignmentPoint(0)) 'расстояние от привязки 2 до точки вставки высота текста
                            Dim double2 As Double = Math.Abs(Attributes(9).InsertionPoint(0) - Attributes(9).TextAlignmentPoint(0)) 'расстояние от привязки 3 до точки вставки высота текста
                            If double1 > double2 Then
                                dynprops(60).value = double1 * 2 'длина конечной полки выноса высоты текста
                                dynprops(62).value = dynprops(60).value / 2 'Положение ножки по X
                            Else
                                dynprops(60).value = double2 * 2 'длина конечной полки выноса высоты текста
                                dynprops(62).value = dynprops(60).value / 2 'Положение ножки по X
                            End If
                        End If

                        If dynprops(13).value = "3) ГНБ 3 прокола" Or dynprops(13).value = "6) ГШБ 3 прокола" Then 'для трёх проколов
                            Dim double1 As Double = Math.Abs(Attributes(6).InsertionPoint(0) - Attributes(6).TextAlignmentPoint(0)) 'расстояние от привязки 2 до точки вставки высота текста
                            Dim double2 As Double = Math.Abs(Attributes(DISTANCE).InsertionPoint(0) - Attributes(DISTANCE).TextAlignmentPoint(0)) 'расстояние от привязки 4 до точки вставки высота текста
                            If double1 > double2 Then
                                dynprops(60).value = double1 * 2 'длина конечной полки выноса высоты текста
                                dynprops(62).value = dynprops(60).value / 2 'Положение ножки по X
                            Else
                                dynprops(60).value = double2 * 2 'длина конечной полки выноса высоты текста
                                dynprops(62).value = dynprops(60).value / 2 'Положение ножки по X
                            End If
                        End If

                        If dynprops(13).value = "7) Кривое ГНБ" Then 'для кривого ГНБ
                            Dim double1 As Double = Math.Abs(Attributes(6).InsertionPoint(0) - Attributes(6).TextAlignmentPoint(0)) 'расстояние от привязки 2 до точки вставки высота текста
                            dynprops(60).value = double1 * 2 'длина конечной полки выноса высоты текста
                            dynprops(62).value = dynprops(60).value / 2 'Положение ножки по X
                        End If
                    Catch ex As Exception
                    End Try
                    Finally
                        Try
                            dynprops(14).value = dynRaznost 'возвращаем обратно отступ
                        Catch ex As Exception
                        End Try
                    End Try

                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''ПИКЕТАЖ'''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Пикетаж" Or vBlock.EffectiveName = "Пикет" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''ОПОРА НИЛЕД'''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Блок_Опора_Нилед" Then
                    Attributes(1).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''ДОП НИЛЕД'''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Блок_Дополнительно_Нилед" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''ОПОРА ВЛ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Опора ВЛ" Then
                    Attributes(1).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''ПЕРЕСЕЧЕНИЕ № 1''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Пересечение №1" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''КАБЕЛЬ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Кабель" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и марка
                    Attributes(1).Height = CDbl(TextBox3.Text) 'Количество

                    Try 'Растягиваем блок достаточно широко
                        Dim double1 As Double = Math.Abs(Attributes(0).InsertionPoint(0) - Attributes(0).TextAlignmentPoint(0)) 'расстояние от привязки 1 до точки вставки высота текста
                        Dim double2 As Double = 0 'расстояние от привязки 2 до точки вставки высота текста
                        double2 = Math.Abs(Attributes(1).InsertionPoint(0) - Attributes(1).TextAlignmentPoint(0)) 'расстояние от привязки 2 до точки вставки высота текста
                        If double1 > double2 Then
                            dynprops(12).value = double1 * 2 'длина конечной полки выноса высоты текста
                            dynprops(30).value = dynprops(12).value / 2 'Положение ножки по X
                        Else
                            dynprops(12).value = double2 * 2 'длина конечной полки выноса высоты текста
                            dynprops(30).value = dynprops(12).value / 2 'Положение ножки по X
                        End If
                    Catch ex As Exception
                    End Try

                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''ПЛИТА''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Плита" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и марка
                    Attributes(1).Height = CDbl(TextBox3.Text) 'На вертикаль 2

                    Try 'Растягиваем блок достаточно широко
                        Dim double1 As Double = Math.Abs(Attributes(0).InsertionPoint(0) - Attributes(0).TextAlignmentPoint(0)) 'расстояние от привязки 1 до точки вставки высота текста
                        Dim double2 As Double = 0 'расстояние от привязки 2 до точки вставки высота текста
                        double2 = Math.Abs(Attributes(1).InsertionPoint(0) - Attributes(1).TextAlignmentPoint(0)) 'расстояние от привязки 2 до точки вставки высота текста
                        If double1 > double2 Then
                            dynprops(7).value = double1 * 2 'длина конечной полки выноса высоты текста
                            dynprops(17).value = dynprops(7).value / 2 'Положение ножки по X
                        Else
                            dynprops(7).value = double2 * 2 'длина конечной полки выноса высоты текста
                            dynprops(17).value = dynprops(7).value / 2 'Положение ножки по X
                        End If
                    Catch ex As Exception
                    End Try

                    vBlock.Update()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''НЕВИДИМАЯ ОБЛАСТЬ'''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Невидимая область" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''Коммуникация''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Коммуникация" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''ТОЧКА''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Точка" Then
                    Attributes(1).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''МУФТА ПРОФИЛЬ''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Муфта_профиль" Then
                    Attributes(7).Height = CDbl(TextBox3.Text) 'Номер и размер

                    vBlock.Update()
                End If


                ''''''''''''''''''''''''''''''''''''''''''''''''''''ДЛЯ ТОЧКИ''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Для точки" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и размер
                    Attributes(1).Height = CDbl(TextBox3.Text) 'Номер и размер
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''РЕЛЬС''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Рельс" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и размер
                    vBlock.Update()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''ОБОЗНАЧЕНИЕ''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Обозначение" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и размер
                    Attributes(1).Height = CDbl(TextBox3.Text) 'Номер и размер
                    vBlock.Update()
                End If


                '''''''''''''''''''''''''''''''''''''''''''''''''''''''БЛОК КВАДРАТ НИЛЕД''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Блок_Квадрат_Нилед" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и марка
                    Attributes(1).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''БЛОК КРУГ НИЛЕД''''''''''''''''''''''''''''''''''''''''''''''''''''''
                If vBlock.EffectiveName = "Блок_Круг_Нилед" Then
                    Attributes(0).Height = CDbl(TextBox3.Text) 'Номер и марка
                    Attributes(1).Height = CDbl(TextBox3.Text) 'Номер и марка
                    vBlock.Update()
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
1000:   End Sub
End Class
