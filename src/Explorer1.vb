''' <summary>
''' Reduces a tab control to a single one of sixteen pages, chosen by the text of the node selected
''' in a tree view. The tree's AfterSelect handler compares the node text with sixteen fixed
''' captions, each tied to a position from 0 to 15. For a match, it first puts every page back
''' through TabShow in ascending design order, then renames the page now at that position, then
''' removes every other page through TabShow. TabShow is the only code here that adds or removes
''' pages, and it changes nothing when a page is already in the requested state. Any exception
''' inside the handler is caught and discarded.
''' </summary>
Public Class Explorer1
    ''' <summary>
    ''' Adds or removes one page so that the tab control matches ShowHide_True_False. Presence is
    ''' tested with Contains, which asks whether the page is among the control's children, so it
    ''' does not matter where the page currently sits. Index is used only when showing, and the hide
    ''' calls in the handler leave it at its default of 0. Index counts positions among the pages
    ''' present right now, not design positions. For example, if only TabPage3 is present, inserting
    ''' TabPage1 at 0 gives TabPage1, TabPage3, and inserting TabPage2 at 1 then gives TabPage1,
    ''' TabPage2, TabPage3.
    ''' </summary>
    Public Sub TabShow(TabControlName As TabControl, TabPageName As Control, ShowHide_True_False As Boolean, Optional Index As Integer = 0) 'процедура
        '----------------------------------------------------------------------------------------------------------------------------------------
        'Применение: Прячем или открываем вкладки
        'Параметры: 
        '   TabControlName - имя контейнера вкладок лист бук
        '   TabPageName - имя вкладки листа
        '   ShowHide_True_False - прячем или показываем вкладку
        'Содержит процедуры: Нет
        'Дата последнего изменения: 08.06.2017
        'Версия: 1.1.0000
        '----------------------------------------------------------------------------------------------------------------------------------------

        Select Case ShowHide_True_False 'в зависимости от того, надо показать(true) или скрыть вкладку(false)
            ' The selector is a Boolean, so the two Case branches cover every value and no Case
            ' Else is needed.
            Case True

                ' Skipping the insert for a page that is already present leaves that page where it
                ' is, so a present page is never moved to Index.
                If Not TabControlName.Contains(TabPageName) Then 'если таб контрол уже содержит вкладку, то ничего не делаем
                    ' The inserted page takes position Index, and the pages that were at Index and
                    ' beyond each shift one place to the right.
                    TabControlName.TabPages.Insert(Index, TabPageName) 'добавляем вкладку по ее имени
                End If
            ' Hiding passes no Index, so the optional default is unused on this branch.
            Case False
                ' A page that is already absent is skipped here, so the handler's hide lists can
                ' safely name pages that were never shown.
                If TabControlName.Contains(TabPageName) Then
                    ' Remove only detaches the page from the control. The page object, with its
                    ' controls, is still reachable through the same name, so a later show call can
                    ' insert that same instance again.
                    TabControlName.TabPages.Remove(TabPageName) 'удаляем вкладку по ее имени
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Runs after a tree node is selected. The sixteen If blocks below are separate statements, not
    ''' ElseIf, so every comparison is evaluated. The captions all differ, so at most one block
    ''' matches a given text. A matching block at position i leaves only TabPage(i+1) in the
    ''' control. A text that matches no caption leaves the pages as they were.
    ''' </summary>
    Private Sub TreeView_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView.AfterSelect 'событие, если выбрали элемент в дереве
        ' All work, including reading SelectedNode.Text, is inside the Try. The empty Catch
        ' discards any exception, so a failure partway through leaves whatever pages had been
        ' added or removed up to that point, and nothing is reported.
        Try
            ' Each block uses i twice: as the value given to SelectedIndex, and as the index of
            ' the page that is renamed. The rename relies on the pages being in design order,
            ' where position i holds TabPage(i+1).
            Dim i As Integer
            'По выбранному элементу дерева узнаем для какого объекта предназначены чертежи и расчеты
            If TreeView.SelectedNode.Text = "База данных" Then
                ' This node maps to position 0, so TabPage1 is the page that survives, and the
                ' hide list below starts at TabPage2.
                i = 0 'номер вкладки в вкладках
                ' SelectedIndex is assigned before the pages are rebuilt, while the control may
                ' still hold only the page left by the previous selection. The page left at the
                ' end is decided by the removals below.
                TabControl1.SelectedIndex = i
                'добавление всех 16-и вкладок в элемент управления tab_control
                TabShow(TabControl1, TabPage1, True, 0)
                ' The show calls run in ascending order, with Index equal to the page number minus
                ' one, so each page goes in after all lower-numbered pages are back. This rebuilds
                ' TabPage1 to TabPage16 in order from any earlier subset. For example, with only
                ' TabPage5 present, TabPage1 to TabPage4 go in at 0 to 3 ahead of it, TabPage5 is
                ' skipped and ends at 4, and TabPage6 goes in at 5.
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' The caption is written by position while all sixteen pages are present, so
                ' TabPages(0) is TabPage1 here. It must come before the removals, because once
                ' they run only one page remains and positions above 0 no longer exist.
                TabControl1.TabPages(i).Text = "База данных"
                'удаление вкладок в tab_control, которые не относятся к выбранному объекту
                TabShow(TabControl1, TabPage2, False)
                ' TabPage1 is the one page missing from this list, so after these calls the
                ' control holds TabPage1 alone.
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If
            ' The caption "Типовой проект" maps to position 1, so TabPage2 survives, and its hide
            ' list begins with TabPage1.
            If TreeView.SelectedNode.Text = "Типовой проект" Then
                i = 1
                ' Here SelectedIndex receives 1, the same number used for the rename below, as in
                ' every block.
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' With the rebuild complete, TabPages(1) is TabPage2. The caption is rewritten on
                ' every selection, even when the page already holds this text.
                TabControl1.TabPages(i).Text = "Типовой проект"

                ' TabPage1 sits before the survivor and is removed too, so after these calls
                ' TabPage2 is the single page, at position 0.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' The comparison is exact, so the node text must include the spaces around the slash
            ' for this block to run.
            If TreeView.SelectedNode.Text = "Провод / кабель" Then
                i = 2
                ' Position 2 is chosen here; the rebuild that follows does not depend on i.
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' TabPages(2) is TabPage3 at this point, and it is the page that the hide list
                ' below skips.
                TabControl1.TabPages(i).Text = "Провод / кабель"

                ' This list hides TabPage1, TabPage2 and TabPage4 through TabPage16, leaving
                ' TabPage3 alone.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' The caption "Опора ВЛ" selects position 3. After the rebuild, the pages run from
            ' TabPage1 at 0 to TabPage16 at 15, so TabPages(3) is TabPage4: it is renamed and is
            ' the page the hide list omits.
            If TreeView.SelectedNode.Text = "Опора ВЛ" Then
                i = 3
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' This assignment depends on the rebuild just above. With fewer pages present,
                ' index 3 could name a different page or not exist; a missing index raises an
                ' exception, which the Catch swallows.
                TabControl1.TabPages(i).Text = "Опора ВЛ"

                ' There are fifteen pages in this list; the gap is TabPage4.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' The caption "Каталог" maps to position 4, so TabPage5 is the page kept.
            If TreeView.SelectedNode.Text = "Каталог" Then
                i = 4
                ' SelectedIndex and the renamed position share i, so both always refer to the same
                ' slot in the rebuilt order.
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' The rebuild always restores design order, so each position pairs with the same
                ' page every time. TabPage5 therefore only ever receives this caption.
                TabControl1.TabPages(i).Text = "Каталог"

                ' The gap in this list is TabPage5, so it is the page that remains.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' The caption "Редактор трассы" maps to position 5, so TabPage6 survives.
            If TreeView.SelectedNode.Text = "Редактор трассы" Then
                i = 5
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' TabPages(5) is TabPage6 after the rebuild above.
                TabControl1.TabPages(i).Text = "Редактор трассы"

                ' This list skips from TabPage5 to TabPage7, so TabPage6 stays.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' The caption "О программе" maps to position 6, so TabPage7 is the page kept.
            If TreeView.SelectedNode.Text = "О программе" Then
                i = 6
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' The page at position 6 after the rebuild is TabPage7, the one omitted from the
                ' hide list below.
                TabControl1.TabPages(i).Text = "О программе"

                ' The list jumps from TabPage6 to TabPage8, so the control ends holding only
                ' TabPage7.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' Matching is by whole-string equality, not by prefix. "Трасса" therefore does not
            ' match nodes such as "Редактор трассы" or "Построение трассы", which run their own
            ' blocks.
            If TreeView.SelectedNode.Text = "Трасса" Then
                i = 7
                ' Position 7 is used, so TabPage8 is the target page.
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' TabPages(7) is TabPage8 here.
                TabControl1.TabPages(i).Text = "Трасса"

                ' TabPage8 is missing from these calls, so it is the single page left.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' The caption "Построение трассы" maps to position 8, so TabPage9 survives.
            If TreeView.SelectedNode.Text = "Построение трассы" Then
                i = 8
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' TabPages(8) is TabPage9 once all sixteen pages are back.
                TabControl1.TabPages(i).Text = "Построение трассы"

                ' The list runs from TabPage1 to TabPage8, then resumes at TabPage10, so TabPage9
                ' remains.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' The caption "Корректировка трассы" maps to position 9, so TabPage10 is kept.
            If TreeView.SelectedNode.Text = "Корректировка трассы" Then
                i = 9
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' TabPages(9) is TabPage10 after the rebuild.
                TabControl1.TabPages(i).Text = "Корректировка трассы"

                ' TabPage10 is the only page not named here.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' The caption "Оформление трассы" maps to position 10, so TabPage11 survives.
            If TreeView.SelectedNode.Text = "Оформление трассы" Then
                i = 10
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' TabPages(10) is TabPage11 at this point, the page left out of the list below.
                TabControl1.TabPages(i).Text = "Оформление трассы"

                ' The gap between TabPage10 and TabPage12 is TabPage11, the page that stays.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If
            ' The caption "Основные правила" maps to position 11, so TabPage12 is kept.
            If TreeView.SelectedNode.Text = "Основные правила" Then
                i = 11
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' TabPages(11) is TabPage12. The hide calls follow directly, so the caption is set
                ' while the index still refers to it.
                TabControl1.TabPages(i).Text = "Основные правила"
                ' TabPage12 is absent from this list, leaving it as the only page.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If
            ' The caption "Итоговая спецификация" maps to position 12, so TabPage13 survives.
            If TreeView.SelectedNode.Text = "Итоговая спецификация" Then
                i = 12
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)
                ' TabPages(12) is TabPage13 after the sixteen show calls above.
                TabControl1.TabPages(i).Text = "Итоговая спецификация"
                ' This list steps from TabPage12 to TabPage14, so TabPage13 remains.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' The caption "Предварительная спецификация" maps to position 13, so TabPage14 is the
            ' page kept.
            If TreeView.SelectedNode.Text = "Предварительная спецификация" Then
                i = 13
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' TabPages(13) is TabPage14 here.
                TabControl1.TabPages(i).Text = "Предварительная спецификация"

                ' TabPage14 is the only page not hidden, because the list jumps from TabPage13 to
                ' TabPage15.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage15, False)
                TabShow(TabControl1, TabPage16, False)
            End If

            ' The caption "Электрический расчет" maps to position 14, so TabPage15 survives.
            If TreeView.SelectedNode.Text = "Электрический расчет" Then
                i = 14
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' TabPages(14) is TabPage15 once the rebuild completes.
                TabControl1.TabPages(i).Text = "Электрический расчет"

                ' Here TabPage16 is hidden but TabPage15 is not, so TabPage15 is left alone.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage16, False)

            End If

            ' The caption "Механический расчет" maps to position 15, the last one, so TabPage16 is
            ' the survivor.
            If TreeView.SelectedNode.Text = "Механический расчет" Then
                i = 15
                TabControl1.SelectedIndex = i
                TabShow(TabControl1, TabPage1, True, 0)
                TabShow(TabControl1, TabPage2, True, 1)
                TabShow(TabControl1, TabPage3, True, 2)
                TabShow(TabControl1, TabPage4, True, 3)
                TabShow(TabControl1, TabPage5, True, 4)
                TabShow(TabControl1, TabPage6, True, 5)
                TabShow(TabControl1, TabPage7, True, 6)
                TabShow(TabControl1, TabPage8, True, 7)
                TabShow(TabControl1, TabPage9, True, 8)
                TabShow(TabControl1, TabPage10, True, 9)
                TabShow(TabControl1, TabPage11, True, 10)
                TabShow(TabControl1, TabPage12, True, 11)
                TabShow(TabControl1, TabPage13, True, 12)
                TabShow(TabControl1, TabPage14, True, 13)
                TabShow(TabControl1, TabPage15, True, 14)
                TabShow(TabControl1, TabPage16, True, 15)

                ' TabPages(15) is the final index among sixteen pages and holds TabPage16.
                TabControl1.TabPages(i).Text = "Механический расчет"

                ' The list covers TabPage1 through TabPage15, so TabPage16 is left as the only
                ' page. No later block shares this caption, so nothing else changes before the
                ' handler ends.
                TabShow(TabControl1, TabPage1, False)
                TabShow(TabControl1, TabPage2, False)
                TabShow(TabControl1, TabPage3, False)
                TabShow(TabControl1, TabPage4, False)
                TabShow(TabControl1, TabPage5, False)
                TabShow(TabControl1, TabPage6, False)
                TabShow(TabControl1, TabPage7, False)
                TabShow(TabControl1, TabPage8, False)
                TabShow(TabControl1, TabPage9, False)
                TabShow(TabControl1, TabPage10, False)
                TabShow(TabControl1, TabPage11, False)
                TabShow(TabControl1, TabPage12, False)
                TabShow(TabControl1, TabPage13, False)
                TabShow(TabControl1, TabPage14, False)
                TabShow(TabControl1, TabPage15, False)
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
