' Refreshes the route table from the open CAD drawing. For every checked, visible row it looks up
' the drawing object by the handle in column 0 and rebuilds that row's columns from one of two
' block kinds. One kind keeps its data as XML in an extension-dictionary record. The other keeps
' it in attributes, dynamic properties and XData. The drawing scale is read into Form1.MASHTAB
' before the loop, because every length derived in the loop is divided by it. Rows whose object is
' gone are marked black during the loop and removed afterwards. Every exit jumps to the Next1
' cleanup, which stops the worker thread, hides the progress bar and calls DLINA.
Imports System.Threading
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System
Imports System.Threading.Thread
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlServerCe
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports System.Security
Imports System.Security.Permissions
Imports System.Data.Sql
Imports System.Security.Cryptography
Imports System.Text.Encoding
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Linq
Imports System.Linq.Enumerable
Imports System.Globalization.CultureInfo
Imports System.Xml.Linq

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click


        ' koff stays 1 for the whole refresh and is set back to 0 at the very end, after the Next1
        ' label that every early exit jumps to.
        koff = 1
        ' Counts the rows the loop will process; the count becomes the progress bar maximum, so
        ' each PerformStep matches one processed row.
        Dim SCHETPL As Integer = 0
        ' Counts rows whose handle could not be resolved; a non-zero count switches the final
        ' notice from a toast to a modal message that reports it.
        Dim SCHITOPOR As Integer = 0
        Dim TextAtr As String = ""
        Dim NomStr As Integer = 0
        ' Insertion point and the second, derived point of the current block; both get Z forced to
        ' 0 before use.
        Dim ВтToch(2) As Double
        Dim ptBasePoint2(2) As Double

        ' An empty grid means nothing was loaded, so the command stops before touching the CAD
        ' host.
        If DataGridView1.Rows.Count = 0 Then MsgBox("Файл НЕ ЗАГРУЖЕН!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка") : GoTo Next1

        Dim permit As Integer = 0

        ' FunCADminus reports through permit, passed by reference; a value of 1 ends the command
        ' without any prompt.
        Form1.FunCADminus(permit, AcadApp)
        If permit = 1 Then
            GoTo Next1
        Else


            Try
                ' Activate throws when the drawing has been closed; the form caption, minus its
                ' fixed prefix, supplies the file name for the message.
                Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                GoTo Next1
            End Try

            Dim ASMODAJ1 = "Вы уверены, что хотите ОБНОВИТЬ таблицу??"
            Dim StyleMODAL2 = MsgBoxStyle.YesNoCancel
            Dim ASMODAZ3 = "Сообщение"
            Dim br As MsgBoxResult = MsgBox(ASMODAJ1, StyleMODAL2 + vbQuestion + TopMostMsg, ASMODAZ3)
            ' Only a Yes answer continues; No, Cancel or closing the box jumps to cleanup.
            If br = vbNo Or br = vbCancel Or br = MsgBoxResult.Abort Or br = MsgBoxResult.Ignore Then GoTo Next1

            ' MASHMOZHNO is 1 only while ComboBox14 and TextBox16 are set from the drawing; both
            ' blocks below catch their own errors, so the reset to 0 is always reached.
            Form1.MASHMOZHNO = 1

            Try
                Dim Value As String = ""
                ' Reads the scale from the drawing's custom property. If the key is missing,
                ' GetCustomByKey throws and the catch writes the combo's current text under that
                ' key, so the drawing gains the property and MASHTAB keeps its current value.
                Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", Value)
                Form1.ComboBox14.Text = Value
                ' Setting the combo text selects the matching item, and its index picks the scale:
                ' 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2. Text matching no item leaves MASHTAB
                ' unchanged.
                If Form1.ComboBox14.SelectedIndex = 0 Then
                    Form1.MASHTAB = 10
                End If
                If Form1.ComboBox14.SelectedIndex = 1 Then
                    Form1.MASHTAB = 5
                End If
                If Form1.ComboBox14.SelectedIndex = 2 Then
                    Form1.MASHTAB = 2
                End If
                If Form1.ComboBox14.SelectedIndex = 3 Then
                    Form1.MASHTAB = 1
                End If
                If Form1.ComboBox14.SelectedIndex = 4 Then
                    Form1.MASHTAB = 0.5
                End If
                If Form1.ComboBox14.SelectedIndex = 5 Then
                    Form1.MASHTAB = 0.2
                End If
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)
            End Try

            Try
                Dim Value As String = ""
                Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", Value)

                ' The coefficient is stored in the drawing with a '.' and shown with a ','; the
                ' catch converts back the other way when the property has to be created.
                Form1.TextBox16.Text = Value.Replace(".", ",")
            Catch ex As Exception
                Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
            End Try

            Form1.MASHMOZHNO = 0

            Try
                ' Uses the same checked-and-visible test as the main loop. An exception stops the
                ' count early, which only lowers the progress bar maximum.
                For r As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Item(1, r).Value = True And DataGridView1.Rows(r).Visible Then SCHETPL = SCHETPL + 1
                Next
            Catch ex As Exception

            End Try


            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = SCHETPL
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

            ' F2 is cleared first so the wait loop below cannot see a window left from an earlier
            ' run.
            F2 = Nothing
            ' Task_A runs on a background STA thread. Being a background thread, it does not keep
            ' the process alive, and it is aborted at cleanup.
            trd = New System.Threading.Thread(AddressOf Task_A)
            trd.IsBackground = True
            trd.SetApartmentState(Threading.ApartmentState.STA)
            trd.Start()

            Try
                Dim pp1 As Integer = 0
                ' Spins until F2 exists and is visible. While F2 is still Nothing, reading Visible
                ' throws, and the throw is swallowed. After 10,000,000 passes the loop gives up
                ' and processing starts anyway.
                Do
                    Try
                        If F2.Visible = True Then Exit Do
                    Catch
                    End Try
                    pp1 = pp1 + 1
                    If pp1 > 10000000 Then Exit Do
                Loop
            Catch ex As Exception
            End Try

            Try
                Dim Obj As Object = Nothing


                For I As Integer = 0 To DataGridView1.Rows.Count - 1

                    Try
                        ' F2 becoming hidden during the loop means cancellation. The rows
                        ' refreshed so far keep their new values, but the removal pass for black
                        ' rows is skipped because control jumps straight to cleanup.
                        If F2.Visible = False Then


                            Try

                                ' Random.Next with equal bounds returns that bound, so the toast
                                ' always gets 2000 and a height of 100.
                                Dim Toast As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {
                                    .Height = rng.Next(100, 100)}
                                Toast.Show()

                            Catch ex As Exception
                            End Try
                            GoTo Next1
                        End If
                    Catch ex As Exception
                    End Try

                    ' Same filter as the count above, so PerformStep is called once per counted
                    ' row.
                    If DataGridView1.Item(1, I).Value = True And DataGridView1.Rows(I).Visible Then

                        ToolStripProgressBar1.PerformStep()

                        Try
                            ' Making the cell current scrolls the grid to the row being refreshed;
                            ' its column 3 background is reset from any earlier highlight.
                            DataGridView1.CurrentCell = DataGridView1.Item(3, I)
                            DataGridView1.Item(3, I).Style.BackColor = Color.White
                        Catch ex As Exception
                        End Try
                        NomStr = I

                        Try

                            ' The busy check matches the host's ProgID: NanoCAD exposes GetState,
                            ' the other two GetAcadState. A busy host ends the whole command,
                            ' while a failing check is ignored and processing goes on.
                            If progIDstr = "AutoCAD.Application" Then
                                Try
                                    If AcadApp.GetAcadState().IsQuiescent = False Then
                                        MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo Next1
                                    End If

                                Catch ex As Exception
                                End Try
                            End If
                            If progIDstr = "NanoCAD.Application" Then
                                Try
                                    If AcadApp.GetState().IsQuiescent = False Then
                                        MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo Next1
                                    End If

                                Catch ex As Exception
                                End Try
                            End If
                            If progIDstr = "BricscadApp.AcadApplication" Then
                                Try
                                    If AcadApp.GetAcadState().IsQuiescent = False Then
                                        MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                                        GoTo Next1
                                    End If

                                Catch ex As Exception
                                End Try
                            End If

                            ' Column 0 holds the entity handle. HandleToObject throws when the
                            ' object no longer exists, so the row is marked black in column 0 and
                            ' counted, and the removal pass deletes it after the loop.
                            Obj = Activdoc.HandleToObject(DataGridView1.Item(0, I).Value)


                        Catch ex As Exception
                            DataGridView1.Item(0, I).Style.BackColor = Color.Black
                            SCHITOPOR = SCHITOPOR + 1
                            Continue For
                        End Try

                        ' Both collections are fetched before the block name is tested. The XML
                        ' branch refetches the dynamic properties; the other branch uses them by
                        ' position.
                        Dim Атрибуты = Obj.GetAttributes
                        Dim свойстваДбл = Obj.GetDynamicBlockProperties
                        Try
                            ' EffectiveName gives the block definition name even for anonymous
                            ' dynamic-block instances. Only two names are handled; any other block
                            ' only gets its flag columns reset and PROVERCA called.
                            Dim ИмяБлока As String = Obj.EffectiveName

                            ' For this block kind, the row data comes from XML text stored as the
                            ' first value of an XRecord in the entity's extension dictionary.
                            If ИмяБлока = "Блок_ЛЭП_ПРО_Опора2023" Then

                                '=== Начальная настройка ============================================================================================
                                Dim resbuf As Object = Nothing
                                Dim values As Object = Nothing


                                Dim entSubDict As Object
                                'получение первого, но в нашем случае, единственного словаря расширений, привязанного к данной ДЕ.
                                entSubDict = Obj.GetExtensionDictionary()

                                'получаем из словаря расширений отдельную запись(XRecord) по имени, ранее использованному при записи в блоке
                                Dim Xrec = entSubDict.GetObject("{90CE424B-0E50-454d-80D1-103A3D746B08}")
                                'получаем данные из записи.
                                '1-й параметр - определяет условие извлечения данных, для нашего примера такое условие не определяем, 
                                '               поэтому оставляем значение параметра Nothing
                                '               т.к. метод принимает на входе ссылку на объект(см. аргументы ActiveX функции), соответственно резервируем под них переменную типа "ВАРИАНТ"
                                '2-й параметр - заполняется методом при его внутреннем выполнении.

                                Xrec.GetXRecordData(resbuf, values)
                                ' TryCast yields Nothing when the data is not an object array; the
                                ' following index then throws, and the row is left as far as it
                                ' was filled.
                                Dim myarr As Object() = TryCast(values, Object())
                                Dim bb = myarr(0)
                                'загружаем данные из записи в xml-объект

                                Dim item1 As XDocument = XDocument.Parse(bb)
                                ' Property elements under every Instance/Dimensions element are
                                ' taken in document order. Each field below is read by its
                                ' position in that sequence (0, 1, 2, … 40), so the order of the
                                ' stored properties is what this code relies on. A missing
                                ' position throws and stops the row.
                                Dim aRoot As XElement = item1.Element("Instance")
                                Dim iterator = aRoot.Elements("Dimensions")
                                Dim aa = iterator.Elements("Property")

                                ' Column 0 is replaced by property 8, and it is this value that
                                ' HandleToObject receives on the next refresh.
                                DataGridView1.Item(0, NomStr).Value = aa.ElementAt(8).Attribute("Value").Value


                                DataGridView1.Item(1, NomStr).Value = True
                                ' The block name is kept in column 0's Tag so other code can tell
                                ' which layout the row came from.
                                DataGridView1.Item(0, NomStr).Tag = ИмяБлока

                                ' Properties 0 and 1 are joined and split into a text prefix
                                ' (column 2) and a number part (column 3).
                                Dim stroka As String = aa.ElementAt(0).Attribute("Value").Value + aa.ElementAt(1).Attribute("Value").Value

                                ' Matches are runs of digits. For example, "ОП12" gives one match,
                                ' so column 2 becomes "ОП" and column 3 becomes "12".
                                Dim М = New Regex("[0-9]+(\[0-9]+)?").Matches(stroka)
                                Dim текст = (From M As Match In М Select M.Groups(0).Value).ToArray
                                ' The cases are chosen by match count. With no digits, the whole
                                ' string goes to column 2 and column 3 keeps its old value. With
                                ' several matches, "ПС5-7" splits at the first one into "ПС" and
                                ' "5-7", and a string starting with a digit goes wholly into
                                ' column 3.
                                If текст.Length = 1 Then
                                    DataGridView1.Item(2, NomStr).Value = stroka.Replace(текст(0), "")
                                    DataGridView1.Item(3, NomStr).Value = текст(0)
                                ElseIf текст.Length = 0 Then
                                    DataGridView1.Item(2, NomStr).Value = stroka
                                Else
                                    If stroka.IndexOf(текст(0)) <> 0 Then
                                        DataGridView1.Item(2, NomStr).Value = stroka.Substring(0, stroka.IndexOf(текст(0)))
                                        DataGridView1.Item(3, NomStr).Value = stroka.Replace(stroka.Substring(0, stroka.IndexOf(текст(0))), "")
                                    Else
                                        DataGridView1.Item(2, NomStr).Value = ""
                                        DataGridView1.Item(3, NomStr).Value = stroka
                                    End If
                                End If

                                ' Property 32 holds the support type; that type text overrides the
                                ' prefix, and the same property fills column 25 further down.
                                If aa.ElementAt(32).Attribute("Value").Value = "Абонентское ответвление" Then
                                    DataGridView1.Item(2, NomStr).Value = "Отв. №"
                                End If
                                ' Each tooltip repeats the value just read from the drawing,
                                ' prefixed with "На трассе: ".
                                DataGridView1.Item(2, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(2, NomStr).Value
                                DataGridView1.Item(3, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(3, NomStr).Value


                                DataGridView1.Item(10, NomStr).Value = aa.ElementAt(2).Attribute("Value").Value
                                DataGridView1.Item(10, NomStr).ToolTipText = "На трассе: " + aa.ElementAt(2).Attribute("Value").Value


                                DataGridView1.Item(4, NomStr).Value = aa.ElementAt(10).Attribute("Value").Value
                                DataGridView1.Item(4, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(4, NomStr).Value

                                DataGridView1.Item(5, NomStr).Value = Obj.Layer
                                DataGridView1.Item(5, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(5, NomStr).Value

                                DataGridView1.Item(6, NomStr).Value = aa.ElementAt(26).Attribute("Value").Value

                                DataGridView1.Item(7, NomStr).Value = aa.ElementAt(6).Attribute("Value").Value
                                DataGridView1.Item(7, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(7, NomStr).Value

                                DataGridView1.Item(8, NomStr).Value = aa.ElementAt(3).Attribute("Value").Value
                                DataGridView1.Item(8, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(8, NomStr).Value

                                Dim ValVIN As String = ""
                                Try
                                    ' OBRVINnov returns its result through ValVIN by reference; if
                                    ' it throws, column 9 gets ValVIN as it stands, which starts
                                    ' out empty.
                                    Form1.OBRVINnov(aa.ElementAt(4).Attribute("Value").Value, aa.ElementAt(3).Attribute("Value").Value, ValVIN)
                                Catch ex As Exception
                                End Try
                                DataGridView1.Item(9, NomStr).Value = ValVIN
                                DataGridView1.Item(9, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(9, NomStr).Value


                                ВтToch = Obj.Insertionpoint

                                свойстваДбл = Obj.GetDynamicBlockProperties()

                                ВтToch(2) = 0
                                ' The second point is the insertion point shifted by dynamic
                                ' properties 61 and 62. For example, insertion (100, 200) and
                                ' offsets 30 and 40 give (130, 240).
                                ptBasePoint2(0) = свойстваДбл(61).value + ВтToch(0)
                                ptBasePoint2(1) = свойстваДбл(62).value + ВтToch(1)
                                ptBasePoint2(2) = 0


                                ' Coordinates are written as "x; y" with four decimals; Format
                                ' follows the current culture, so the decimal separator may be a
                                ' comma.
                                DataGridView1.Item(11, NomStr).Value = Format(ВтToch(0), "0.0000") & "; " & Format(ВтToch(1), "0.0000")
                                DataGridView1.Item(11, NomStr).ToolTipText = "На трассе: " + Format(ВтToch(0), "0.0000") & "; " & Format(ВтToch(1), "0.0000")


                                DataGridView1.Item(12, NomStr).Value = Format(ptBasePoint2(0), "0.0000") & "; " & Format(ptBasePoint2(1), "0.0000")
                                DataGridView1.Item(12, NomStr).ToolTipText = "На трассе: " + Format(ptBasePoint2(0), "0.0000") & "; " & Format(ptBasePoint2(1), "0.0000")

                                DataGridView1.Item(13, NomStr).Value = aa.ElementAt(24).Attribute("Value").Value
                                DataGridView1.Item(13, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(13, NomStr).Value

                                DataGridView1.Item(14, NomStr).Value = aa.ElementAt(38).Attribute("Value").Value
                                DataGridView1.Item(14, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(14, NomStr).Value

                                DataGridView1.Item(15, NomStr).Value = aa.ElementAt(39).Attribute("Value").Value
                                DataGridView1.Item(15, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(15, NomStr).Value

                                ' Plain distance between the two points; with the example above it
                                ' is √(30² + 40²) = 50.
                                Dim a21 = Math.Sqrt((ptBasePoint2(0) - ВтToch(0)) * (ptBasePoint2(0) - ВтToch(0)) + (ptBasePoint2(1) - ВтToch(1)) * (ptBasePoint2(1) - ВтToch(1)))
                                Try
                                    ' Property 20, when neither empty nor "-1", is used as the
                                    ' length. Otherwise the distance is divided by MASHTAB (50 / 2
                                    ' gives "25.0"), except for rows whose column 6 contains
                                    ' "(только опора)", which get "0". An exception leaves column
                                    ' 16 unchanged.
                                    If DataGridView1.Item(6, NomStr).Value.ToString.Contains("(только опора)") = False Then
                                        If aa.ElementAt(20).Attribute("Value").Value <> "" And aa.ElementAt(20).Attribute("Value").Value <> "-1" Then
                                            DataGridView1.Item(16, NomStr).Value = aa.ElementAt(20).Attribute("Value").Value
                                        Else
                                            DataGridView1.Item(16, NomStr).Value = Format(a21 / Form1.MASHTAB, "0.0")
                                        End If
                                    Else
                                        If aa.ElementAt(20).Attribute("Value").Value <> "" And aa.ElementAt(20).Attribute("Value").Value <> "-1" Then
                                            DataGridView1.Item(16, NomStr).Value = aa.ElementAt(20).Attribute("Value").Value
                                        Else
                                            DataGridView1.Item(16, NomStr).Value = "0"
                                        End If

                                    End If
                                Catch ex As Exception

                                End Try

                                DataGridView1.Item(16, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(16, NomStr).Value

                                DataGridView1.Item(17, NomStr).ToolTipText = "Открыть!!!"

                                ' Tags carry extra stored properties per cell: 11 and 12 share
                                ' property 19, and 13 and 14 share property 18.
                                DataGridView1.Item(11, NomStr).Tag = aa.ElementAt(19).Attribute("Value").Value
                                DataGridView1.Item(12, NomStr).Tag = aa.ElementAt(19).Attribute("Value").Value

                                DataGridView1.Item(13, NomStr).Tag = aa.ElementAt(18).Attribute("Value").Value
                                DataGridView1.Item(14, NomStr).Tag = aa.ElementAt(18).Attribute("Value").Value
                                DataGridView1.Item(15, NomStr).Tag = aa.ElementAt(12).Attribute("Value").Value
                                DataGridView1.Item(16, NomStr).Tag = aa.ElementAt(13).Attribute("Value").Value


                                ' Columns 18/20, 19/22 and 21/23 are filled in pairs with the same
                                ' value; column 21 is parsed below for the membership flags.
                                DataGridView1.Item(18, NomStr).Value = aa.ElementAt(7).Attribute("Value").Value
                                DataGridView1.Item(20, NomStr).Value = aa.ElementAt(7).Attribute("Value").Value
                                DataGridView1.Item(19, NomStr).Value = aa.ElementAt(40).Attribute("Value").Value
                                DataGridView1.Item(22, NomStr).Value = aa.ElementAt(40).Attribute("Value").Value

                                DataGridView1.Item(19, NomStr).Tag = aa.ElementAt(17).Attribute("Value").Value
                                DataGridView1.Item(22, NomStr).Tag = aa.ElementAt(17).Attribute("Value").Value

                                DataGridView1.Item(21, NomStr).Value = aa.ElementAt(16).Attribute("Value").Value
                                DataGridView1.Item(23, NomStr).Value = aa.ElementAt(16).Attribute("Value").Value

                                DataGridView1.Item(24, NomStr).Value = aa.ElementAt(37).Attribute("Value").Value

                                DataGridView1.Item(25, NomStr).Value = aa.ElementAt(32).Attribute("Value").Value

                                DataGridView1.Item(28, NomStr).Value = "0"

                                ' Column 29 copies the formatted second point. Column 39 copies
                                ' column 25 here, but the flag reset below overwrites it with
                                ' False and may set it True again.
                                DataGridView1.Item(29, NomStr).Value = DataGridView1.Item(12, NomStr).Value
                                DataGridView1.Item(39, NomStr).Value = DataGridView1.Item(25, NomStr).Value

                            End If

                            If ИмяБлока = "Блок_Опора_Нилед" Then
                                ' The layout is this block's own: 60 or more dynamic properties
                                ' means the newer layout.
                                If свойстваДбл.Length >= 60 Then
                                    NOVIYBlock = 1
                                Else
                                    NOVIYBlock = 0
                                End If
                                ' Dynamic property 23 is the type text; it fills both column 6 and
                                ' column 25.
                                Dim STROKA11 As String = свойстваДбл(23).value
                                'ДОБАВЛЯЕМ ПЕРЕМЕННЫЮ ДЛЯ АВТОЗАПОЛНЕНИЯ ТАБЛИЦЫ
                                TextAtr = Атрибуты(1).TextString
                                ' Keeps the attribute text before any stripping; column 10 takes
                                ' its part after the first \P, formatting codes included.
                                Dim ИЗМЕН = TextAtr
                                Try
                                    ' Each \W width code is cut up to its ';' terminator, or up to
                                    ' '}' when no ';' follows it. For example, "\W0.8;ОП12"
                                    ' becomes "ОП12". If a cut fails, the text is kept as stripped
                                    ' so far.
                                    While TextAtr.Contains("\W")
                                        Dim indexnach As Integer = TextAtr.IndexOf("\W")
                                        Dim indexcon As Integer
                                        If TextAtr.IndexOf(";", indexnach) >= 0 Then
                                            indexcon = TextAtr.IndexOf(";", indexnach)
                                        Else
                                            indexcon = TextAtr.IndexOf("}", indexnach)
                                        End If

                                        ' Without a terminator there is nothing to cut, and the
                                        ' loop stops rather than call Remove with a negative
                                        ' count.
                                        If indexcon < 0 Then Exit While
                                        TextAtr = TextAtr.Remove(indexnach, indexcon - indexnach + 1)

                                    End While
                                Catch ex As Exception
                                End Try
                                ' The %%U underline code is stripped from the attribute in the
                                ' drawing itself, not just from the copy used for the table.
                                If TextAtr.Contains("%%U") Then
                                    Атрибуты(1).TextString = Атрибуты(1).TextString.ToString().Replace("%%U", "")

                                End If
                                TextAtr = TextAtr.Replace("%%U", "")

                                If TextAtr.Contains("\P") Then
                                    ' Only the first paragraph is kept, without "{\L" and "}". For
                                    ' example, "{\LОП12}\P(ВЛ-1)" gives "ОП12" here, while column
                                    ' 10 later gets "(ВЛ-1)".
                                    TextAtr = TextAtr.Remove(TextAtr.IndexOf("\P"), TextAtr.Length - TextAtr.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                                End If

                                Dim stroka = TextAtr
                                Dim М = New Regex("[0-9]+(\[0-9]+)?").Matches(stroka)
                                Dim текст = (From M As Match In М Select M.Groups(0).Value).ToArray


                                ' For this block kind, column 0 is refreshed with the entity's own
                                ' handle.
                                DataGridView1.Item(0, NomStr).Value = Obj.Handle
                                DataGridView1.Item(1, NomStr).Value = True
                                DataGridView1.Item(0, NomStr).Tag = ИмяБлока


                                If текст.Length = 1 Then
                                    DataGridView1.Item(2, NomStr).Value = stroka.Replace(текст(0), "")
                                    DataGridView1.Item(3, NomStr).Value = текст(0)
                                ElseIf текст.Length = 0 Then
                                    DataGridView1.Item(2, NomStr).Value = stroka
                                Else
                                    If stroka.IndexOf(текст(0)) <> 0 Then
                                        DataGridView1.Item(2, NomStr).Value = stroka.Substring(0, stroka.IndexOf(текст(0)))
                                        DataGridView1.Item(3, NomStr).Value = stroka.Replace(stroka.Substring(0, stroka.IndexOf(текст(0))), "")
                                    Else
                                        DataGridView1.Item(2, NomStr).Value = ""
                                        DataGridView1.Item(3, NomStr).Value = stroka
                                    End If
                                End If

                                DataGridView1.Item(2, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(2, NomStr).Value
                                DataGridView1.Item(3, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(3, NomStr).Value

                                ' Attribute values are taken by position in the GetAttributes
                                ' array. An index past the attribute count throws and skips the
                                ' rest of the row, including the flags and PROVERCA.
                                DataGridView1.Item(4, NomStr).Value = Атрибуты(4).TextString
                                DataGridView1.Item(4, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(4, NomStr).Value

                                DataGridView1.Item(5, NomStr).Value = Obj.Layer
                                DataGridView1.Item(5, NomStr).ToolTipText = "На трассе: " + Obj.Layer

                                DataGridView1.Item(6, NomStr).Value = STROKA11

                                DataGridView1.Item(7, NomStr).Value = Атрибуты(6).TextString
                                DataGridView1.Item(7, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(7, NomStr).Value

                                DataGridView1.Item(8, NomStr).Value = Атрибуты(2).TextString
                                DataGridView1.Item(8, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(8, NomStr).Value


                                Dim ValVIN As String = ""
                                Try
                                    Form1.OBRVINnov(Атрибуты(0).TextString, Атрибуты(2).TextString, ValVIN)
                                Catch ex As Exception
                                End Try
                                DataGridView1.Item(9, NomStr).Value = ValVIN
                                DataGridView1.Item(9, NomStr).ToolTipText = "На трассе: " & ValVIN

                                ' Text after the first \P of the untouched attribute goes to
                                ' column 10; with no \P, column 10 is cleared.
                                If ИЗМЕН.Contains("\P") Then
                                    DataGridView1.Item(10, NomStr).Value = ИЗМЕН.Remove(0, (ИЗМЕН.IndexOf("\P") + 2))
                                    DataGridView1.Item(10, NomStr).ToolTipText = "На трассе: " & ИЗМЕН.Remove(0, (ИЗМЕН.IndexOf("\P") + 2))
                                Else
                                    DataGridView1.Item(10, NomStr).Value = ""
                                    DataGridView1.Item(10, NomStr).ToolTipText = "На трассе: " & ""
                                End If

                                ВтToch = Obj.InsertionPoint


                                ВтToch(2) = 0


                                ' The second point is polar: dynamic property 0 is the distance
                                ' and property 1 the angle in radians. Insertion (100, 200),
                                ' distance 50 and angle 0 give (150, 200).
                                ptBasePoint2(0) = ВтToch(0) + свойстваДбл(0).value * Math.Cos(свойстваДбл(1).value)
                                ptBasePoint2(1) = ВтToch(1) + свойстваДбл(0).value * Math.Sin(свойстваДбл(1).value)
                                ptBasePoint2(2) = 0


                                DataGridView1.Item(11, NomStr).Value = Format(ВтToch(0), "0.0000") & "; " & Format(ВтToch(1), "0.0000")
                                DataGridView1.Item(11, NomStr).ToolTipText = "На трассе: " + Format(ВтToch(0), "0.0000") & "; " & Format(ВтToch(1), "0.0000")

                                DataGridView1.Item(12, NomStr).Value = Format(ptBasePoint2(0), "0.0000") & "; " & Format(ptBasePoint2(1), "0.0000")
                                DataGridView1.Item(12, NomStr).ToolTipText = "На трассе: " + Format(ptBasePoint2(0), "0.0000") & "; " & Format(ptBasePoint2(1), "0.0000")

                                DataGridView1.Item(13, NomStr).Value = Атрибуты(3).TextString
                                DataGridView1.Item(13, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(13, NomStr).Value

                                Try
                                    ' Column 14 is property 15 × 1000 / MASHTAB, forced to "0"
                                    ' when property 15 × 1000 is under 300. With MASHTAB 2, a
                                    ' value of 0.2 gives 100 and then "0", while 0.5 gives "250".
                                    DataGridView1.Item(14, NomStr).Value = CStr(свойстваДбл(15).value * 1000 / Form1.MASHTAB)
                                    If CDbl(DataGridView1.Item(14, NomStr).Value) * Form1.MASHTAB < 300 Then
                                        DataGridView1.Item(14, NomStr).Value = "0"
                                    End If

                                    ' Column 15 follows the same rule using property 13.
                                    DataGridView1.Item(15, NomStr).Value = CStr(свойстваДбл(13).value * 1000 / Form1.MASHTAB)
                                    If CDbl(DataGridView1.Item(15, NomStr).Value) * Form1.MASHTAB < 300 Then
                                        DataGridView1.Item(15, NomStr).Value = "0"
                                    End If


                                    If NOVIYBlock = 1 Then
                                        'проверяем новый ли блок не меняет ли свойства последующих блоков 
                                        'при смене размера не искажаем расстояние между
                                        If DataGridView1.Item(14, NomStr).Value <> "0" Then
                                            If свойстваДбл(52).value + 0.1 >= 2 * свойстваДбл(15).value Then
                                                If (свойстваДбл(54).value + 0.1 >= 2 * свойстваДбл(15).value) Then
                                                    DataGridView1.Item(14, NomStr).Value = CStr(свойстваДбл(52).value * 1000 / Form1.MASHTAB)
                                                End If

                                            End If

                                        ElseIf DataGridView1.Item(15, NomStr).Value = "0" Then
                                            DataGridView1.Item(14, NomStr).Value = CStr(свойстваДбл(15).value * 1000 / Form1.MASHTAB)
                                        Else
                                            DataGridView1.Item(14, NomStr).Value = CStr(свойстваДбл(52).value * 1000 / Form1.MASHTAB)
                                        End If

                                    End If


                                Catch ex As Exception
                                End Try

                                DataGridView1.Item(14, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(14, NomStr).Value
                                DataGridView1.Item(15, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(15, NomStr).Value


                                Try
                                    Dim L12 As String = ""
                                    Try
                                        Dim v As Object = Nothing
                                        Dim n As Object = Nothing

                                        ' The fifth XData value under the application name
                                        ' "KVL_proekt" overrides the length unless it is empty or
                                        ' "-1". A missing XData entry throws and leaves L12 empty.
                                        Obj.GetXData(("KVL_proekt"), n, v)
                                        If v(4) = "-1" Or v(4) = "" Then
                                        Else
                                            L12 = v(4)
                                        End If

                                    Catch
                                    End Try

                                    ' The fallback length is dynamic property 0 divided by
                                    ' MASHTAB; the "Только опора" test is case-sensitive, and a
                                    ' match gives "0" unless an XData length exists.
                                    If STROKA11.Contains("Только опора") = False Then
                                        If L12 <> "" And L12 <> "-1" Then
                                            DataGridView1.Item(16, NomStr).Value = L12
                                        Else
                                            DataGridView1.Item(16, NomStr).Value = Format(CDbl(свойстваДбл(0).value) / Form1.MASHTAB, "0.0")
                                        End If
                                    Else
                                        If L12 <> "" And L12 <> "-1" Then
                                            DataGridView1.Item(16, NomStr).Value = L12
                                        Else
                                            DataGridView1.Item(16, NomStr).Value = "0"
                                        End If

                                    End If
                                Catch ex As Exception

                                End Try

                                DataGridView1.Item(16, NomStr).ToolTipText = "На трассе: " + DataGridView1.Item(16, NomStr).Value
                                DataGridView1.Item(17, NomStr).ToolTipText = "Открыть!!!"

                                DataGridView1.Item(24, NomStr).Value = Атрибуты(11).TextString
                                DataGridView1.Item(25, NomStr).Value = STROKA11
                                DataGridView1.Item(11, NomStr).Tag = Атрибуты(17).TextString
                                DataGridView1.Item(12, NomStr).Tag = DataGridView1.Item(11, NomStr).Tag
                                DataGridView1.Item(13, NomStr).Tag = Атрибуты(16).TextString
                                DataGridView1.Item(14, NomStr).Tag = DataGridView1.Item(13, NomStr).Tag

                                'проверяем новый ли блок не меняет ли свойства последующих блоков 
                                Try
                                    ' Only newer blocks carry attributes 18 and 19; older ones get
                                    ' "0" in both tags, as does a block where reading them fails.
                                    If NOVIYBlock = 1 Then
                                        DataGridView1.Item(15, NomStr).Tag = Атрибуты(18).TextString
                                        DataGridView1.Item(16, NomStr).Tag = Атрибуты(19).TextString
                                    Else
                                        DataGridView1.Item(15, NomStr).Tag = "0"
                                        DataGridView1.Item(16, NomStr).Tag = "0"
                                    End If
                                Catch ex As Exception
                                    DataGridView1.Item(15, NomStr).Tag = "0"
                                    DataGridView1.Item(16, NomStr).Tag = "0"
                                End Try

                                DataGridView1.Item(18, NomStr).Value = Атрибуты(7).TextString
                                DataGridView1.Item(20, NomStr).Value = DataGridView1.Item(18, NomStr).Value
                                DataGridView1.Item(19, NomStr).Value = Атрибуты(8).TextString
                                DataGridView1.Item(22, NomStr).Value = DataGridView1.Item(19, NomStr).Value
                                DataGridView1.Item(19, NomStr).Tag = Атрибуты(13).TextString
                                DataGridView1.Item(22, NomStr).Tag = DataGridView1.Item(19, NomStr).Tag

                                ' An empty attribute 9 is stored as "0", which the flag code below
                                ' treats as no membership data.
                                If Атрибуты(9).TextString = "" Then
                                    DataGridView1.Item(21, NomStr).Value = "0"
                                    DataGridView1.Item(23, NomStr).Value = "0"
                                Else
                                    DataGridView1.Item(21, NomStr).Value = Атрибуты(9).TextString
                                    DataGridView1.Item(23, NomStr).Value = Атрибуты(9).TextString

                                End If

                                DataGridView1.Item(28, NomStr).Value = "0"

                                DataGridView1.Item(29, NomStr).Value = DataGridView1.Item(12, NomStr).Value
                                DataGridView1.Item(39, NomStr).Value = DataGridView1.Item(25, NomStr).Value

                            End If

                            'вызываем процедуру заполнения состава трассы

                            Try
                                ' Columns 30–39 are cleared for every processed row, whatever its
                                ' block name, before being set from column 21.
                                DataGridView1.Item(30, NomStr).Value = False
                                DataGridView1.Item(31, NomStr).Value = False
                                DataGridView1.Item(32, NomStr).Value = False
                                DataGridView1.Item(33, NomStr).Value = False
                                DataGridView1.Item(34, NomStr).Value = False
                                DataGridView1.Item(35, NomStr).Value = False
                                DataGridView1.Item(36, NomStr).Value = False
                                DataGridView1.Item(37, NomStr).Value = False
                                DataGridView1.Item(38, NomStr).Value = False
                                DataGridView1.Item(39, NomStr).Value = False

                                If DataGridView1.Item(21, NomStr).Value <> "" And DataGridView1.Item(21, NomStr).Value <> "0" Then

                                    ' Column 21 is split on '^'. An entry containing "1]" through
                                    ' "10]" sets the matching column 30 through 39; for example,
                                    ' "a1]^b3]" sets columns 30 and 32.
                                    Dim s = DataGridView1.Item(21, NomStr).Value.ToString.Split("^")
                                    ' With no filter chosen, or index 0 chosen, every entry
                                    ' counts.
                                    If ToolStripComboBox1.Text = "" Then
                                        For k3 As Integer = 0 To s.Length - 1
                                            If s(k3).Contains("1]") Then DataGridView1.Item(30, NomStr).Value = True
                                            If s(k3).Contains("2]") Then DataGridView1.Item(31, NomStr).Value = True
                                            If s(k3).Contains("3]") Then DataGridView1.Item(32, NomStr).Value = True
                                            If s(k3).Contains("4]") Then DataGridView1.Item(33, NomStr).Value = True
                                            If s(k3).Contains("5]") Then DataGridView1.Item(34, NomStr).Value = True
                                            If s(k3).Contains("6]") Then DataGridView1.Item(35, NomStr).Value = True
                                            If s(k3).Contains("7]") Then DataGridView1.Item(36, NomStr).Value = True
                                            If s(k3).Contains("8]") Then DataGridView1.Item(37, NomStr).Value = True
                                            If s(k3).Contains("9]") Then DataGridView1.Item(38, NomStr).Value = True
                                            If s(k3).Contains("10]") Then DataGridView1.Item(39, NomStr).Value = True

                                        Next
                                    Else
                                        If ToolStripComboBox1.SelectedIndex = 0 Then
                                            For k3 As Integer = 0 To s.Length - 1
                                                If s(k3).Contains("1]") Then DataGridView1.Item(30, NomStr).Value = True
                                                If s(k3).Contains("2]") Then DataGridView1.Item(31, NomStr).Value = True
                                                If s(k3).Contains("3]") Then DataGridView1.Item(32, NomStr).Value = True
                                                If s(k3).Contains("4]") Then DataGridView1.Item(33, NomStr).Value = True
                                                If s(k3).Contains("5]") Then DataGridView1.Item(34, NomStr).Value = True
                                                If s(k3).Contains("6]") Then DataGridView1.Item(35, NomStr).Value = True
                                                If s(k3).Contains("7]") Then DataGridView1.Item(36, NomStr).Value = True
                                                If s(k3).Contains("8]") Then DataGridView1.Item(37, NomStr).Value = True
                                                If s(k3).Contains("9]") Then DataGridView1.Item(38, NomStr).Value = True
                                                If s(k3).Contains("10]") Then DataGridView1.Item(39, NomStr).Value = True

                                            Next
                                        Else
                                            ' Otherwise an entry counts only when its text before
                                            ' the first '*' splits on ';' into exactly two parts
                                            ' and the second equals the selected index. For
                                            ' example, "x;2*…3]" sets column 32 when index 2 is
                                            ' chosen. A non-numeric second part throws and stops
                                            ' the flag pass.
                                            For k3 As Integer = 0 To s.Length - 1
                                                Dim s22 = s(k3).Split("*")
                                                Dim s33 = s22(0).Split(";")
                                                If s33.Length = 2 Then
                                                    If ToolStripComboBox1.SelectedIndex = CDbl(s33(1)) Then
                                                        If s(k3).Contains("1]") Then DataGridView1.Item(30, NomStr).Value = True
                                                        If s(k3).Contains("2]") Then DataGridView1.Item(31, NomStr).Value = True
                                                        If s(k3).Contains("3]") Then DataGridView1.Item(32, NomStr).Value = True
                                                        If s(k3).Contains("4]") Then DataGridView1.Item(33, NomStr).Value = True
                                                        If s(k3).Contains("5]") Then DataGridView1.Item(34, NomStr).Value = True
                                                        If s(k3).Contains("6]") Then DataGridView1.Item(35, NomStr).Value = True
                                                        If s(k3).Contains("7]") Then DataGridView1.Item(36, NomStr).Value = True
                                                        If s(k3).Contains("8]") Then DataGridView1.Item(37, NomStr).Value = True
                                                        If s(k3).Contains("9]") Then DataGridView1.Item(38, NomStr).Value = True
                                                        If s(k3).Contains("10]") Then DataGridView1.Item(39, NomStr).Value = True

                                                    End If
                                                End If
                                            Next
                                        End If

                                    End If
                                End If
                            Catch
                            End Try

                            Try
                                ' PROVERCA receives the row index and the type text in column 25;
                                ' any exception it raises is ignored.
                                PROVERCA(NomStr, DataGridView1.Item(25, NomStr).Value)
                            Catch
                            End Try

                        Catch ex As Exception

                        End Try

                    End If
                Next

                Try
                    ' Removing a row shifts later rows up, so r is set to -1 and the scan restarts
                    ' from the first row. The upper bound is fixed when the loop starts, so once
                    ' rows are gone the scan runs past the end, and the catch below ends the pass.
                    For r As Integer = 0 To DataGridView1.Rows.Count - 1
                        If DataGridView1.Item(1, r).Value = True And DataGridView1.Rows(r).Visible Then
                            If DataGridView1.Item(0, r).Style.BackColor = Color.Black Then
                                DataGridView1.Rows.Remove(DataGridView1.Rows(r))
                                r = -1
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' A toast is shown when every handle resolved; otherwise a modal message reports
                ' how many supports were removed from the table.
                If SCHITOPOR = 0 Then
                    Try

                        Dim Toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                            .Height = rng.Next(100, 100)}
                        Toast.Show()

                    Catch ex As Exception
                    End Try
                Else
                    MsgBox("Команда выполнена УСПЕШНО!!!" & vbCr & "(Из файла было удалено опор -" & SCHITOPOR & "шт.)", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")

                End If
            Catch ex As Exception

            End Try

        End If

' Cleanup shared by every exit path. Abort stops the worker thread; on exits taken before it was
' started, trd may be Nothing or an earlier thread, and the error is ignored.
Next1:
        Try
            trd.Abort()
        Catch ex As Exception
        End Try
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        ' The loop moved the current cell row by row; clearing the selection and current cell
        ' leaves no row highlighted.
        DataGridView1.ClearSelection()
        DataGridView1.CurrentCell = Nothing

        ' DLINA runs on every path, including cancellation and early errors.
        DLINA()

        koff = 0
    End Sub
End Class
