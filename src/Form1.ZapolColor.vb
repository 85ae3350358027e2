' Builds a fixed colour table in ColorCAD from plain constant assignments, with no loop, input or
' arithmetic at run time, so every value below is a literal that can be edited in place. The 256
' rows split into a leading block of ten, twenty-four hue groups of ten rows, a five-step grey
' ramp and a closing white. The hue values follow strict rules. Groups 60, 70 and 80 mirror groups
' 40, 30 and 20 with red and green swapped. Rows 90 to 249 each repeat row i - 80 with the
' channels rotated, so one base colour appears in several rotated copies. The whole fill runs
' inside one Try whose Catch is empty.
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports AutoCAD_2007.AutoCAD

Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Net.Mail
Imports Newtonsoft.Json

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills ColorCAD so that row i holds the colour of drawing index i. Column 0 is red, column 1
    ''' green and column 2 blue, each from 0 to 255. Every row from 0 to 255 is written once, in
    ''' ascending order, so callers can look a colour up directly by its index. Running it again
    ''' writes the same values.
    ''' </summary>
    Public Sub ZapolColor()

        ' ColorCAD must accept indices up to (255, 2) before this runs. Every row is assigned
        ' explicitly, so no entry keeps a value left from before a successful run.
        Try

            ' Rows 0 to 9 are fixed colours outside the hue groups. Row 0 is black (0, 0, 0), rows
            ' 1 to 6 are red, yellow, green, cyan, blue and magenta, row 7 is white, row 8 is mid
            ' grey (128) and row 9 is light grey (192).
            ColorCAD(0, 0) = 0
            ' Each assignment stands alone and reads nothing back, so the order only matters if
            ' one throws. In that case the empty Catch at the end stops the method quietly: rows
            ' written before the failing line hold the new values and every later row keeps what
            ' it held before. Nothing here reports whether the fill finished.
            ColorCAD(0, 1) = 0
            ColorCAD(0, 2) = 0

            '//      BLACK   1
            ColorCAD(1, 0) = 255
            ' From here to row 8, each colour-name comment sits below the row it names. Row 1 is
            ' pure red (255, 0, 0), and the "red" label follows it.
            ColorCAD(1, 1) = 0
            ' Rows 1 to 6 repeat the brightest row of each pure-hue group: row k equals row 10 +
            ' 40 * (k - 1), so row 1 matches row 10, row 2 matches row 50 and row 6 matches row
            ' 210. Editing one copy leaves the other unchanged.
            ColorCAD(1, 2) = 0
            '//red          2
            ColorCAD(2, 0) = 255
            ColorCAD(2, 1) = 255
            ' Rows 1 to 6 step through the hues in the same order as the groups from row 10, and
            ' each step turns one channel on or off: red to yellow adds green, yellow to green
            ' drops red, green to cyan adds blue, and so on to magenta.
            ColorCAD(2, 2) = 0
            '//yellow       3
            ColorCAD(3, 0) = 0
            ColorCAD(3, 1) = 255
            ' Row 3 (0, 255, 0) is the same colour as row 90, where the hue groups reach pure
            ' green.
            ColorCAD(3, 2) = 0
            '//green        4
            ColorCAD(4, 0) = 0
            ColorCAD(4, 1) = 255
            ' Row 4 (0, 255, 255) matches row 130, the brightest cyan.
            ColorCAD(4, 2) = 255
            '//cyan         5
            ColorCAD(5, 0) = 0
            ColorCAD(5, 1) = 0
            ' Row 5 (0, 0, 255) matches row 170, the brightest blue.
            ColorCAD(5, 2) = 255
            '//blue         6
            ColorCAD(6, 0) = 255
            ColorCAD(6, 1) = 0
            ' Row 6 (255, 0, 255) matches row 210, the brightest magenta, and closes the six hues
            ' before white.
            ColorCAD(6, 2) = 255
            '//magenta      7
            ColorCAD(7, 0) = 255
            ColorCAD(7, 1) = 255
            ' Row 7 holds every channel at 255. The only other row with that value is row 255, so
            ' a reverse lookup from colour to index finds two answers for white.
            ColorCAD(7, 2) = 255
            '//WHITE:       8
            ColorCAD(8, 0) = 128
            ' Rows 8 and 9 are the only greys below row 250. All three channels are equal in each.
            ColorCAD(8, 1) = 128
            ' Neither 128 nor 192 appears in the grey ramp of rows 250 to 254, so no grey apart
            ' from white is stored twice.
            ColorCAD(8, 2) = 128

            ''8
            ColorCAD(9, 0) = 192
            ColorCAD(9, 1) = 192
            ' For rows 10 to 249, (i - 10) \ 10 picks the hue group and i Mod 10 picks the row
            ' within it: 0, 2, 4, 6 and 8 give the five levels, and the odd values give their
            ' lightened partners. Row 57 is group 4, position 7, the lightened form of level 127
            ' in row 56.
            ColorCAD(9, 2) = 192
            '9


            '10
            ColorCAD(10, 0) = 255
            ' Rows 10 to 249 form 24 hue groups of ten rows, one group per 15 degrees of hue. The
            ' groups start at red (row 10) and pass through yellow (50), green (90), cyan (130),
            ' blue (170) and magenta (210), then run back toward red (240). The even rows of a
            ' group hold the full colour with the strongest channel at 255, 204, 153, 127 and 76
            ' in turn. Each odd row lightens the row before it by moving every channel halfway
            ' toward the strongest, with the halves rounded down. Row 10 (255, 0, 0) gives row 11
            ' (255, 127, 127).
            ColorCAD(10, 1) = 0
            ' The five levels 255, 204, 153, 127 and 76 are 255 scaled by 1, 0.8, 0.6, 0.5 and 0.3
            ' with fractions dropped, so 255 * 0.5 = 127.5 gives 127 and 255 * 0.3 = 76.5 gives
            ' 76.
            ColorCAD(10, 2) = 0
            '//»-красный 1
            ColorCAD(11, 0) = 255
            ColorCAD(11, 1) = 127
            ' For a channel at 0, the lightening adds half the level rounded down, which yields
            ' 127, 102, 76, 63 and 38 for the five levels. These are the lifted values in the odd
            ' rows of every pure-hue group.
            ColorCAD(11, 2) = 127
            ' 11
            ColorCAD(12, 0) = 204
            ColorCAD(12, 1) = 0
            ' Row 12 is the second level of red, 255 * 0.8 = 204, with green and blue left at 0.
            ColorCAD(12, 2) = 0
            ColorCAD(13, 0) = 204
            ColorCAD(13, 1) = 102
            ' Row 13 lifts both zero channels by 204 / 2 = 102, giving (204, 102, 102).
            ColorCAD(13, 2) = 102

            '13
            ColorCAD(14, 0) = 153
            ColorCAD(14, 1) = 0
            ' Row 14 is the 0.6 level: 255 * 0.6 = 153.
            ColorCAD(14, 2) = 0
            ColorCAD(15, 0) = 153
            ColorCAD(15, 1) = 76
            ' Row 15 drops the half from 153 / 2 = 76.5 and stores 76 in green and blue.
            ColorCAD(15, 2) = 76
            ' 15
            ColorCAD(16, 0) = 127
            ColorCAD(16, 1) = 0
            ' Row 16 is the 0.5 level, 127, which is also the value row 11 lifts its zero channels
            ' to.
            ColorCAD(16, 2) = 0
            ' 17
            ColorCAD(17, 0) = 127
            ColorCAD(17, 1) = 63
            ' Row 17 stores 63, from 127 / 2 = 63.5 with the half dropped.
            ColorCAD(17, 2) = 63
            '17
            ColorCAD(18, 0) = 76
            ColorCAD(18, 1) = 0
            ' Row 18 is the darkest level, 76. The pair of rows 18 and 19 closes the group, and
            ' rows 20 and 21 start the next hue at full level.
            ColorCAD(18, 2) = 0
            ' 19
            ColorCAD(19, 0) = 76
            ColorCAD(19, 1) = 38
            ' Row 19 stores 76 / 2 = 38 in green and blue, giving (76, 38, 38).
            ColorCAD(19, 2) = 38

            '20
            ColorCAD(20, 0) = 255
            ' Between two pure hues, the second channel is a quarter, a half or three quarters of
            ' the strongest, with fractions dropped. In this group it is a quarter. Row 20 is
            ' (255, 63, 0) from 255 / 4 = 63.75, row 22 is (204, 51, 0) and row 28 is (76, 19, 0).
            ColorCAD(20, 1) = 63
            ColorCAD(20, 2) = 0
            ' 21
            ColorCAD(21, 0) = 255
            ' Row 21's green is worked out from row 20's 63, so a change to row 20 also changes
            ' row 21. The same pairing ties every odd row to the even row before it.
            ColorCAD(21, 1) = 159
            ' Worked lightening with two unequal channels: 63 + (255 - 63) / 2 = 159 and 0 + 255 /
            ' 2 = 127, so row 21 is (255, 159, 127).
            ColorCAD(21, 2) = 127
            ' 22
            ColorCAD(22, 0) = 204
            ColorCAD(22, 1) = 51
            ' Row 22 stores 204 / 4 = 51 in green, with blue at 0, as in every even row from 10 to
            ' 89.
            ColorCAD(22, 2) = 0
            ' 23
            ColorCAD(23, 0) = 204
            ColorCAD(23, 1) = 127
            ' Here 51 + (204 - 51) / 2 = 51 + 76.5 gives 127 because the half is dropped. Rounding
            ' the halves up instead would move many odd rows by one.
            ColorCAD(23, 2) = 102
            '23
            ColorCAD(24, 0) = 153
            ColorCAD(24, 1) = 38
            ' Row 24 stores 153 / 4 = 38.25 with the fraction dropped, giving 38.
            ColorCAD(24, 2) = 0
            ' 25
            ColorCAD(25, 0) = 153
            ColorCAD(25, 1) = 95
            ' Row 25: green is 38 + (153 - 38) / 2 = 38 + 57.5, which gives 95, and blue is 153 /
            ' 2 = 76.5, which gives 76.
            ColorCAD(25, 2) = 76
            ' 25
            ColorCAD(26, 0) = 127
            ColorCAD(26, 1) = 31
            ' Row 26 stores 127 / 4 = 31.75 with the fraction dropped, giving 31.
            ColorCAD(26, 2) = 0
            ' 27
            ColorCAD(27, 0) = 127
            ColorCAD(27, 1) = 79
            ' Row 27: green is 31 + (127 - 31) / 2 = 31 + 48 = 79, and blue is 127 / 2, which
            ' gives 63.
            ColorCAD(27, 2) = 63
            '27
            ColorCAD(28, 0) = 76
            ColorCAD(28, 1) = 19
            ' Row 28 stores 76 / 4 = 19 exactly.
            ColorCAD(28, 2) = 0
            ' 29
            ColorCAD(29, 0) = 76
            ColorCAD(29, 1) = 47
            ' Row 29: green is 19 + (76 - 19) / 2 = 19 + 28.5, which gives 47, and blue is 38.
            ColorCAD(29, 2) = 38


            '30
            ColorCAD(30, 0) = 255
            ' In this group the second channel is half of the strongest. Row 30 is (255, 127, 0),
            ' row 34 is (153, 76, 0) and row 36 is (127, 63, 0).
            ColorCAD(30, 1) = 127
            ColorCAD(30, 2) = 0
            ' 31
            ColorCAD(31, 0) = 255
            ColorCAD(31, 1) = 191
            ' Row 31: green is 127 + (255 - 127) / 2 = 127 + 64 = 191, and blue is lifted from 0
            ' to 127.
            ColorCAD(31, 2) = 127
            ' 32
            ColorCAD(32, 0) = 204
            ColorCAD(32, 1) = 102
            ' Row 32 stores 204 / 2 = 102 in green.
            ColorCAD(32, 2) = 0
            ' 33
            ColorCAD(33, 0) = 204
            ColorCAD(33, 1) = 153
            ' Row 33: green is 102 + (204 - 102) / 2 = 153, and blue is 102.
            ColorCAD(33, 2) = 102
            '33
            ColorCAD(34, 0) = 153
            ColorCAD(34, 1) = 76
            ColorCAD(34, 2) = 0

            ' 35
            ColorCAD(35, 0) = 153
            ColorCAD(35, 1) = 114
            ' Row 35: green is 76 + (153 - 76) / 2 = 76 + 38.5, which gives 114.
            ColorCAD(35, 2) = 76
            ' 35
            ColorCAD(36, 0) = 127
            ColorCAD(36, 1) = 63
            ' Row 36 stores 127 / 2 = 63.5 as 63, the same value row 17 lifts its zero channels
            ' to.
            ColorCAD(36, 2) = 0
            '37
            ColorCAD(37, 0) = 127
            ColorCAD(37, 1) = 95
            ' Row 37: green is 63 + 32 = 95, and blue is 63.
            ColorCAD(37, 2) = 63
            '37
            ColorCAD(38, 0) = 76
            ColorCAD(38, 1) = 38
            ' Row 38 stores 76 / 2 = 38 in green.
            ColorCAD(38, 2) = 0
            ' 39
            ColorCAD(39, 0) = 76
            ColorCAD(39, 1) = 57
            ' Row 39: green is 38 + 19 = 57, and blue is 38.
            ColorCAD(39, 2) = 38
            '39


            '40
            ColorCAD(40, 0) = 255
            ' In this group the second channel is three quarters of the strongest. Row 40 is (255,
            ' 191, 0), and row 44 is (153, 114, 0) because 153 * 3 / 4 = 114.75.
            ColorCAD(40, 1) = 191
            ColorCAD(40, 2) = 0
            '  41
            ColorCAD(41, 0) = 255
            ColorCAD(41, 1) = 223
            ' Row 41: green is 191 + (255 - 191) / 2 = 191 + 32 = 223, and blue is 127.
            ColorCAD(41, 2) = 127
            ' 42
            ColorCAD(42, 0) = 204
            ColorCAD(42, 1) = 153
            ' Row 42 stores 204 * 3 / 4 = 153 exactly.
            ColorCAD(42, 2) = 0
            ' 43
            ColorCAD(43, 0) = 204
            ColorCAD(43, 1) = 178
            ' Row 43: green is 153 + (204 - 153) / 2 = 153 + 25.5, which gives 178.
            ColorCAD(43, 2) = 102
            '43
            ColorCAD(44, 0) = 153
            ColorCAD(44, 1) = 114
            ColorCAD(44, 2) = 0
            ' 45
            ColorCAD(45, 0) = 153
            ColorCAD(45, 1) = 133
            ' Row 45: green is 114 + 19.5, which gives 133, and blue is 76.
            ColorCAD(45, 2) = 76
            '45
            ColorCAD(46, 0) = 127
            ColorCAD(46, 1) = 95
            ' Row 46 stores 127 * 3 / 4 = 95.25 with the fraction dropped, giving 95.
            ColorCAD(46, 2) = 0
            ' 47
            ColorCAD(47, 0) = 127
            ColorCAD(47, 1) = 111
            ' Row 47: green is 95 + 16 = 111, and blue is 63.
            ColorCAD(47, 2) = 63
            '47
            ColorCAD(48, 0) = 76
            ColorCAD(48, 1) = 57
            ' Row 48 stores 76 * 3 / 4 = 57.
            ColorCAD(48, 2) = 0
            ' 49
            ColorCAD(49, 0) = 76
            ColorCAD(49, 1) = 66
            ' Row 49: green is 57 + (76 - 57) / 2 = 57 + 9.5, which gives 66, and blue is 38.
            ColorCAD(49, 2) = 38
            '49

            '50
            ColorCAD(50, 0) = 255
            ' Pure yellow: red and green both sit at the level, so the odd rows raise only blue.
            ' Row 51 is (255, 255, 127).
            ColorCAD(50, 1) = 255
            ' Row 50 equals row 2. Here the second channel reaches the level itself, the fourth
            ' quarter step after rows 20, 30 and 40.
            ColorCAD(50, 2) = 0
            ' 51
            ColorCAD(51, 0) = 255
            ColorCAD(51, 1) = 255
            ColorCAD(51, 2) = 127
            ' 52
            ColorCAD(52, 0) = 204
            ColorCAD(52, 1) = 204
            ' Row 52 stores 204 in both red and green, and group 50 is its own mirror under the
            ' red and green swap.
            ColorCAD(52, 2) = 0
            ' 53
            ColorCAD(53, 0) = 204
            ColorCAD(53, 1) = 204
            ColorCAD(53, 2) = 102
            '53
            ColorCAD(54, 0) = 153
            ColorCAD(54, 1) = 153
            ColorCAD(54, 2) = 0
            ' 55
            ColorCAD(55, 0) = 153
            ColorCAD(55, 1) = 153
            ColorCAD(55, 2) = 76
            '55
            ColorCAD(56, 0) = 127
            ColorCAD(56, 1) = 127
            ' Row 56 keeps red and green equal at 127, so only blue changes on the odd row that
            ' follows.
            ColorCAD(56, 2) = 0
            ' 57
            ColorCAD(57, 0) = 127
            ColorCAD(57, 1) = 127
            ColorCAD(57, 2) = 63
            '57
            ColorCAD(58, 0) = 76
            ColorCAD(58, 1) = 76
            ColorCAD(58, 2) = 0
            ' 59
            ColorCAD(59, 0) = 76
            ColorCAD(59, 1) = 76
            ' Row 59 lifts blue by 76 / 2 = 38, while red and green are already at the level.
            ColorCAD(59, 2) = 38
            '59

            '60
            ColorCAD(60, 0) = 191
            ' From this group on, red falls while green stays at the level. Each row here mirrors
            ' row i - 20 with red and green swapped, so row 62 (153, 204, 0) matches row 42 (204,
            ' 153, 0).
            ColorCAD(60, 1) = 255
            ColorCAD(60, 2) = 0
            ' 61
            ColorCAD(61, 0) = 223
            ColorCAD(61, 1) = 255
            ' Row 61 is row 41 with red and green swapped: (223, 255, 127) against (255, 223,
            ' 127).
            ColorCAD(61, 2) = 127
            ' 62
            ColorCAD(62, 0) = 153
            ColorCAD(62, 1) = 204
            ColorCAD(62, 2) = 0
            ' 63
            ColorCAD(63, 0) = 178
            ColorCAD(63, 1) = 204
            ' Row 63 is row 43 swapped. Its red 178 also follows the lightening of row 62: 153 +
            ' (204 - 153) / 2 = 178.5 with the half dropped.
            ColorCAD(63, 2) = 102
            '63
            ColorCAD(64, 0) = 114
            ColorCAD(64, 1) = 153
            ColorCAD(64, 2) = 0
            ' 65
            ColorCAD(65, 0) = 133
            ColorCAD(65, 1) = 153
            ColorCAD(65, 2) = 76
            '65
            ColorCAD(66, 0) = 95
            ColorCAD(66, 1) = 127
            ColorCAD(66, 2) = 0
            ' 67
            ColorCAD(67, 0) = 111
            ColorCAD(67, 1) = 127
            ColorCAD(67, 2) = 63
            '67
            ColorCAD(68, 0) = 57
            ColorCAD(68, 1) = 76
            ColorCAD(68, 2) = 0
            ' 69
            ColorCAD(69, 0) = 66
            ColorCAD(69, 1) = 76
            ' Row 69 is row 49 swapped, (66, 76, 38) against (76, 66, 38).
            ColorCAD(69, 2) = 38
            '69

            '70
            ColorCAD(70, 0) = 127
            ' The mirror carries on across the next two groups. Row 70 + k matches row 30 + k, and
            ' row 80 + k matches row 20 + k, for k from 0 to 9. Row 71 (191, 255, 127) is row 31
            ' (255, 191, 127) swapped.
            ColorCAD(70, 1) = 255
            ColorCAD(70, 2) = 0
            ' 71
            ColorCAD(71, 0) = 191
            ColorCAD(71, 1) = 255
            ColorCAD(71, 2) = 127
            ' 72
            ColorCAD(72, 0) = 102
            ColorCAD(72, 1) = 204
            ColorCAD(72, 2) = 0
            ' 73
            ColorCAD(73, 0) = 153
            ColorCAD(73, 1) = 204
            ColorCAD(73, 2) = 102
            '73
            ColorCAD(74, 0) = 76
            ColorCAD(74, 1) = 153
            ColorCAD(74, 2) = 0
            ' 75
            ColorCAD(75, 0) = 114
            ColorCAD(75, 1) = 153
            ColorCAD(75, 2) = 76
            '75
            ColorCAD(76, 0) = 63
            ColorCAD(76, 1) = 127
            ColorCAD(76, 2) = 0
            ' 77
            ColorCAD(77, 0) = 95
            ColorCAD(77, 1) = 127
            ColorCAD(77, 2) = 63
            '77
            ColorCAD(78, 0) = 38
            ColorCAD(78, 1) = 76
            ColorCAD(78, 2) = 0
            ' 79
            ColorCAD(79, 0) = 57
            ColorCAD(79, 1) = 76
            ColorCAD(79, 2) = 38
            '79

            '80
            ColorCAD(80, 0) = 63
            ColorCAD(80, 1) = 255
            ' Row 80 (63, 255, 0) is row 20 swapped. One more quarter step lowers red to 0 and
            ' gives row 90.
            ColorCAD(80, 2) = 0
            ' 81
            ColorCAD(81, 0) = 159
            ColorCAD(81, 1) = 255
            ColorCAD(81, 2) = 127
            ' 82
            ColorCAD(82, 0) = 51
            ColorCAD(82, 1) = 204
            ColorCAD(82, 2) = 0
            ' 83
            ColorCAD(83, 0) = 127
            ColorCAD(83, 1) = 204
            ColorCAD(83, 2) = 102
            '83
            ColorCAD(84, 0) = 38
            ColorCAD(84, 1) = 153
            ColorCAD(84, 2) = 0
            ' 85
            ColorCAD(85, 0) = 95
            ColorCAD(85, 1) = 153
            ColorCAD(85, 2) = 76
            '85
            ColorCAD(86, 0) = 31
            ColorCAD(86, 1) = 127
            ColorCAD(86, 2) = 0
            ' 87
            ColorCAD(87, 0) = 79
            ColorCAD(87, 1) = 127
            ColorCAD(87, 2) = 63
            '87
            ColorCAD(88, 0) = 19
            ColorCAD(88, 1) = 76
            ColorCAD(88, 2) = 0
            ' 89
            ColorCAD(89, 0) = 47
            ColorCAD(89, 1) = 76
            ColorCAD(89, 2) = 38
            '89


            '90
            ColorCAD(90, 0) = 0
            ' Pure green. Red has reached 0, and the odd rows lift red and blue together, as in
            ' row 91 (127, 255, 127).
            ColorCAD(90, 1) = 255
            ' The rotation from row i - 80 holds for every row from 90 to 249, not only the group
            ' at row 100. Row 90 comes from row 10 (255, 0, 0), and row 99 (38, 76, 38) comes from
            ' row 19 (76, 38, 38).
            ColorCAD(90, 2) = 0
            ' 91
            ColorCAD(91, 0) = 127
            ColorCAD(91, 1) = 255
            ColorCAD(91, 2) = 127
            ' 92
            ColorCAD(92, 0) = 0
            ColorCAD(92, 1) = 204
            ColorCAD(92, 2) = 0
            ' 93
            ColorCAD(93, 0) = 102
            ColorCAD(93, 1) = 204
            ColorCAD(93, 2) = 102
            '93
            ColorCAD(94, 0) = 0
            ColorCAD(94, 1) = 153
            ColorCAD(94, 2) = 0
            ' 95
            ColorCAD(95, 0) = 76
            ColorCAD(95, 1) = 153
            ColorCAD(95, 2) = 76
            '95
            ColorCAD(96, 0) = 0
            ColorCAD(96, 1) = 127
            ColorCAD(96, 2) = 0
            ' 97
            ColorCAD(97, 0) = 63
            ColorCAD(97, 1) = 127
            ColorCAD(97, 2) = 63
            '97
            ColorCAD(98, 0) = 0
            ColorCAD(98, 1) = 76
            ColorCAD(98, 2) = 0
            ' 99
            ColorCAD(99, 0) = 38
            ColorCAD(99, 1) = 76
            ColorCAD(99, 2) = 38
            '99


            ColorCAD(100, 0) = 0
            ' From here, blue rises while green stays at the level. Each channel takes the value
            ' of the channel before it in row i - 80, so row 100 (0, 255, 63) follows from row 20
            ' (255, 63, 0).
            ColorCAD(100, 1) = 255
            ColorCAD(100, 2) = 63
            ' Row 101 comes from row 21 (255, 159, 127): red takes blue's 127, green takes red's
            ' 255 and blue takes green's 159.
            ColorCAD(101, 0) = 127
            ColorCAD(101, 1) = 255
            ColorCAD(101, 2) = 159
            ColorCAD(102, 0) = 0
            ColorCAD(102, 1) = 204
            ColorCAD(102, 2) = 51
            ColorCAD(103, 0) = 102
            ColorCAD(103, 1) = 204
            ColorCAD(103, 2) = 127
            '103
            ColorCAD(104, 0) = 0
            ColorCAD(104, 1) = 153
            ColorCAD(104, 2) = 38
            ' 105
            ColorCAD(105, 0) = 76
            ColorCAD(105, 1) = 153
            ColorCAD(105, 2) = 95
            '105
            ColorCAD(106, 0) = 0
            ColorCAD(106, 1) = 127
            ColorCAD(106, 2) = 31
            ' 107
            ColorCAD(107, 0) = 63
            ColorCAD(107, 1) = 127
            ColorCAD(107, 2) = 79
            '107
            ColorCAD(108, 0) = 0
            ColorCAD(108, 1) = 76
            ColorCAD(108, 2) = 19
            ' 109
            ColorCAD(109, 0) = 38
            ColorCAD(109, 1) = 76
            ColorCAD(109, 2) = 47
            '109


            ColorCAD(110, 0) = 0
            ColorCAD(110, 1) = 255
            ' Row 110 comes from row 30 (255, 127, 0): blue's 0 moves to red, red's 255 moves to
            ' green and green's 127 moves to blue.
            ColorCAD(110, 2) = 127
            ColorCAD(111, 0) = 127
            ColorCAD(111, 1) = 255
            ColorCAD(111, 2) = 191
            ColorCAD(112, 0) = 0
            ColorCAD(112, 1) = 204
            ColorCAD(112, 2) = 102
            ColorCAD(113, 0) = 102
            ColorCAD(113, 1) = 204
            ColorCAD(113, 2) = 153
            '113
            ColorCAD(114, 0) = 0
            ColorCAD(114, 1) = 153
            ColorCAD(114, 2) = 76
            ' 115
            ColorCAD(115, 0) = 76
            ColorCAD(115, 1) = 153
            ColorCAD(115, 2) = 114
            '115
            ColorCAD(116, 0) = 0
            ColorCAD(116, 1) = 127
            ColorCAD(116, 2) = 63
            ' 117
            ColorCAD(117, 0) = 63
            ColorCAD(117, 1) = 127
            ColorCAD(117, 2) = 95
            '117
            ColorCAD(118, 0) = 0
            ColorCAD(118, 1) = 76
            ColorCAD(118, 2) = 38
            ' 119
            ColorCAD(119, 0) = 38
            ColorCAD(119, 1) = 76
            ColorCAD(119, 2) = 57
            '119


            ColorCAD(120, 0) = 0
            ColorCAD(120, 1) = 255
            ' Row 120 comes from row 40 (255, 191, 0) in the same way, giving (0, 255, 191).
            ColorCAD(120, 2) = 191
            ColorCAD(121, 0) = 127
            ColorCAD(121, 1) = 255
            ColorCAD(121, 2) = 223
            ColorCAD(122, 0) = 0
            ColorCAD(122, 1) = 204
            ColorCAD(122, 2) = 153
            ColorCAD(123, 0) = 102
            ColorCAD(123, 1) = 204
            ColorCAD(123, 2) = 178
            '123
            ColorCAD(124, 0) = 0
            ColorCAD(124, 1) = 153
            ColorCAD(124, 2) = 114
            ' 125
            ColorCAD(125, 0) = 76
            ColorCAD(125, 1) = 153
            ColorCAD(125, 2) = 133
            '125
            ColorCAD(126, 0) = 0
            ColorCAD(126, 1) = 127
            ColorCAD(126, 2) = 95
            ' 127
            ColorCAD(127, 0) = 63
            ColorCAD(127, 1) = 127
            ColorCAD(127, 2) = 111
            '127
            ColorCAD(128, 0) = 0
            ColorCAD(128, 1) = 76
            ColorCAD(128, 2) = 57
            ' 129
            ColorCAD(129, 0) = 38
            ColorCAD(129, 1) = 76
            ColorCAD(129, 2) = 66
            '129


            ColorCAD(130, 0) = 0
            ' Pure cyan. Green and blue are equal, so the odd rows lift only red, as in row 131
            ' (127, 255, 255).
            ColorCAD(130, 1) = 255
            ' Row 130 matches row 4 and comes from row 50 (255, 255, 0), so the two full channels
            ' move from red and green to green and blue.
            ColorCAD(130, 2) = 255
            ColorCAD(131, 0) = 127
            ColorCAD(131, 1) = 255
            ColorCAD(131, 2) = 255
            ColorCAD(132, 0) = 0
            ColorCAD(132, 1) = 204
            ColorCAD(132, 2) = 204
            ColorCAD(133, 0) = 102
            ColorCAD(133, 1) = 204
            ColorCAD(133, 2) = 204
            '133
            ColorCAD(134, 0) = 0
            ColorCAD(134, 1) = 153
            ColorCAD(134, 2) = 153
            ' 135
            ColorCAD(135, 0) = 76
            ColorCAD(135, 1) = 153
            ColorCAD(135, 2) = 153
            '135
            ColorCAD(136, 0) = 0
            ColorCAD(136, 1) = 127
            ColorCAD(136, 2) = 127
            ' 137
            ColorCAD(137, 0) = 63
            ColorCAD(137, 1) = 127
            ColorCAD(137, 2) = 127
            '137
            ColorCAD(138, 0) = 0
            ColorCAD(138, 1) = 76
            ColorCAD(138, 2) = 76
            ' 139
            ColorCAD(139, 0) = 38
            ColorCAD(139, 1) = 76
            ColorCAD(139, 2) = 76
            '139

            ColorCAD(140, 0) = 0
            ' Green now falls while blue stays at the level. The steps are three quarters, a half
            ' and a quarter, so row 140 is (0, 191, 255), row 150 is (0, 127, 255) and row 160 is
            ' (0, 63, 255).
            ColorCAD(140, 1) = 191
            ' Row 140 comes from row 60 (191, 255, 0). The falling-red rows 60 to 89 become the
            ' falling-green rows 140 to 169.
            ColorCAD(140, 2) = 255
            ColorCAD(141, 0) = 127
            ColorCAD(141, 1) = 223
            ColorCAD(141, 2) = 255
            ColorCAD(142, 0) = 0
            ColorCAD(142, 1) = 153
            ColorCAD(142, 2) = 204
            ColorCAD(143, 0) = 102
            ColorCAD(143, 1) = 178
            ColorCAD(143, 2) = 204
            '143
            ColorCAD(144, 0) = 0
            ColorCAD(144, 1) = 114
            ColorCAD(144, 2) = 153
            ' 145
            ColorCAD(145, 0) = 76
            ColorCAD(145, 1) = 133
            ColorCAD(145, 2) = 153
            '145
            ColorCAD(146, 0) = 0
            ColorCAD(146, 1) = 95
            ColorCAD(146, 2) = 127
            ' 147
            ColorCAD(147, 0) = 63
            ColorCAD(147, 1) = 111
            ColorCAD(147, 2) = 127
            '147
            ColorCAD(148, 0) = 0
            ColorCAD(148, 1) = 57
            ColorCAD(148, 2) = 76
            ' 149
            ColorCAD(149, 0) = 38
            ColorCAD(149, 1) = 66
            ColorCAD(149, 2) = 76
            '149

            ColorCAD(150, 0) = 0
            ColorCAD(150, 1) = 127
            ' Row 150 comes from row 70 (127, 255, 0).
            ColorCAD(150, 2) = 255
            ColorCAD(151, 0) = 127
            ColorCAD(151, 1) = 191
            ColorCAD(151, 2) = 255
            ColorCAD(152, 0) = 0
            ColorCAD(152, 1) = 102
            ColorCAD(152, 2) = 204
            ColorCAD(153, 0) = 102
            ColorCAD(153, 1) = 153
            ColorCAD(153, 2) = 204
            '153
            ColorCAD(154, 0) = 0
            ColorCAD(154, 1) = 76
            ColorCAD(154, 2) = 153
            ' 155
            ColorCAD(155, 0) = 76
            ColorCAD(155, 1) = 114
            ColorCAD(155, 2) = 153
            '155
            ColorCAD(156, 0) = 0
            ColorCAD(156, 1) = 63
            ColorCAD(156, 2) = 127
            ' 157
            ColorCAD(157, 0) = 63
            ColorCAD(157, 1) = 95
            ColorCAD(157, 2) = 127
            '157
            ColorCAD(158, 0) = 0
            ColorCAD(158, 1) = 38
            ColorCAD(158, 2) = 76
            ' 159
            ColorCAD(159, 0) = 38
            ColorCAD(159, 1) = 57
            ColorCAD(159, 2) = 76
            '159

            ColorCAD(160, 0) = 0
            ColorCAD(160, 1) = 63
            ' Row 160 comes from row 80 (63, 255, 0). The next quarter step drops green to 0 and
            ' gives pure blue at row 170.
            ColorCAD(160, 2) = 255
            ColorCAD(161, 0) = 127
            ColorCAD(161, 1) = 159
            ColorCAD(161, 2) = 255
            ColorCAD(162, 0) = 0
            ColorCAD(162, 1) = 51
            ColorCAD(162, 2) = 204
            ColorCAD(163, 0) = 102
            ColorCAD(163, 1) = 127
            ColorCAD(163, 2) = 204
            '163
            ColorCAD(164, 0) = 0
            ColorCAD(164, 1) = 38
            ColorCAD(164, 2) = 153
            ' 165
            ColorCAD(165, 0) = 76
            ColorCAD(165, 1) = 95
            ColorCAD(165, 2) = 153
            '165
            ColorCAD(166, 0) = 0
            ColorCAD(166, 1) = 31
            ColorCAD(166, 2) = 127
            ' 167
            ColorCAD(167, 0) = 63
            ColorCAD(167, 1) = 79
            ColorCAD(167, 2) = 127
            '167
            ColorCAD(168, 0) = 0
            ColorCAD(168, 1) = 19
            ColorCAD(168, 2) = 76
            ' 169
            ColorCAD(169, 0) = 38
            ColorCAD(169, 1) = 47
            ColorCAD(169, 2) = 76
            '169

            '170
            ColorCAD(170, 0) = 0
            ' Pure blue. It has red and green both 0, so row 171 is (127, 127, 255).
            ColorCAD(170, 1) = 0
            ' Row 170 equals row 5. Rows 170 to 249 rotate rows 90 to 169 again, so each of them
            ' is row i - 160 rotated twice: row 180 (63, 0, 255) traces back to row 20 (255, 63,
            ' 0).
            ColorCAD(170, 2) = 255
            ' 171
            ColorCAD(171, 0) = 127
            ColorCAD(171, 1) = 127
            ColorCAD(171, 2) = 255
            ' 172
            ColorCAD(172, 0) = 0
            ColorCAD(172, 1) = 0
            ColorCAD(172, 2) = 204
            ' 173
            ColorCAD(173, 0) = 102
            ColorCAD(173, 1) = 102
            ColorCAD(173, 2) = 204
            '173
            ColorCAD(174, 0) = 0
            ColorCAD(174, 1) = 0
            ColorCAD(174, 2) = 153
            ' 175
            ColorCAD(175, 0) = 76
            ColorCAD(175, 1) = 76
            ColorCAD(175, 2) = 153
            '175
            ColorCAD(176, 0) = 0
            ColorCAD(176, 1) = 0
            ColorCAD(176, 2) = 127
            ' 177
            ColorCAD(177, 0) = 63
            ColorCAD(177, 1) = 63
            ColorCAD(177, 2) = 127
            '177
            ColorCAD(178, 0) = 0
            ColorCAD(178, 1) = 0
            ColorCAD(178, 2) = 76
            ' 179
            ColorCAD(179, 0) = 38
            ColorCAD(179, 1) = 38
            ColorCAD(179, 2) = 76
            '179

            '180
            ColorCAD(180, 0) = 63
            ' Red now rises while blue stays at the level, in quarter steps. Row 180 is (63, 0,
            ' 255), row 190 is (127, 0, 255) and row 200 is (191, 0, 255).
            ColorCAD(180, 1) = 0
            ' Row 180 comes from row 100 (0, 255, 63): red takes 63 from blue, green takes 0 from
            ' red and blue takes 255 from green.
            ColorCAD(180, 2) = 255
            ' 181
            ColorCAD(181, 0) = 159
            ColorCAD(181, 1) = 127
            ColorCAD(181, 2) = 255
            ' 182
            ColorCAD(182, 0) = 51
            ColorCAD(182, 1) = 0
            ColorCAD(182, 2) = 204
            ' 183
            ColorCAD(183, 0) = 127
            ColorCAD(183, 1) = 102
            ColorCAD(183, 2) = 204
            '183
            ColorCAD(184, 0) = 38
            ColorCAD(184, 1) = 0
            ColorCAD(184, 2) = 153
            ' 185
            ColorCAD(185, 0) = 95
            ColorCAD(185, 1) = 76
            ColorCAD(185, 2) = 153
            '185
            ColorCAD(186, 0) = 31
            ColorCAD(186, 1) = 0
            ColorCAD(186, 2) = 127
            ' 187
            ColorCAD(187, 0) = 79
            ColorCAD(187, 1) = 63
            ColorCAD(187, 2) = 127
            '187
            ColorCAD(188, 0) = 19
            ColorCAD(188, 1) = 0
            ColorCAD(188, 2) = 76
            ' 189
            ColorCAD(189, 0) = 47
            ColorCAD(189, 1) = 38
            ColorCAD(189, 2) = 76
            '189

            '190
            ColorCAD(190, 0) = 127
            ColorCAD(190, 1) = 0
            ' Row 190 comes from row 110 (0, 255, 127), which gives (127, 0, 255).
            ColorCAD(190, 2) = 255
            ' 191
            ColorCAD(191, 0) = 191
            ColorCAD(191, 1) = 127
            ColorCAD(191, 2) = 255
            ' 192
            ColorCAD(192, 0) = 102
            ColorCAD(192, 1) = 0
            ColorCAD(192, 2) = 204
            ' 193
            ColorCAD(193, 0) = 153
            ColorCAD(193, 1) = 102
            ColorCAD(193, 2) = 204
            '193
            ColorCAD(194, 0) = 76
            ColorCAD(194, 1) = 0
            ColorCAD(194, 2) = 153
            ' 195
            ColorCAD(195, 0) = 114
            ColorCAD(195, 1) = 76
            ColorCAD(195, 2) = 153
            '195
            ColorCAD(196, 0) = 63
            ColorCAD(196, 1) = 0
            ColorCAD(196, 2) = 127
            ' 197
            ColorCAD(197, 0) = 95
            ColorCAD(197, 1) = 63
            ColorCAD(197, 2) = 127
            '197
            ColorCAD(198, 0) = 38
            ColorCAD(198, 1) = 0
            ColorCAD(198, 2) = 76
            ' 199
            ColorCAD(199, 0) = 57
            ColorCAD(199, 1) = 38
            ColorCAD(199, 2) = 76
            '199

            '200
            ColorCAD(200, 0) = 191
            ColorCAD(200, 1) = 0
            ' Row 200 comes from row 120 (0, 255, 191).
            ColorCAD(200, 2) = 255
            ' 201
            ColorCAD(201, 0) = 223
            ColorCAD(201, 1) = 127
            ColorCAD(201, 2) = 255
            ' 202
            ColorCAD(202, 0) = 153
            ColorCAD(202, 1) = 0
            ColorCAD(202, 2) = 204
            ' 203
            ColorCAD(203, 0) = 178
            ColorCAD(203, 1) = 102
            ColorCAD(203, 2) = 204
            '203
            ColorCAD(204, 0) = 114
            ColorCAD(204, 1) = 0
            ColorCAD(204, 2) = 153
            ' 205
            ColorCAD(205, 0) = 133
            ColorCAD(205, 1) = 76
            ColorCAD(205, 2) = 153
            '205
            ColorCAD(206, 0) = 95
            ColorCAD(206, 1) = 0
            ColorCAD(206, 2) = 127
            ' 207
            ColorCAD(207, 0) = 111
            ColorCAD(207, 1) = 63
            ColorCAD(207, 2) = 127
            '207
            ColorCAD(208, 0) = 57
            ColorCAD(208, 1) = 0
            ColorCAD(208, 2) = 76
            ' 209
            ColorCAD(209, 0) = 66
            ColorCAD(209, 1) = 38
            ColorCAD(209, 2) = 76
            '209

            '210
            ColorCAD(210, 0) = 255
            ' Pure magenta. Red and blue are equal, so the odd rows lift only green, as in row 211
            ' (255, 127, 255).
            ColorCAD(210, 1) = 0
            ' Row 210 equals row 6 and comes from row 130 (0, 255, 255).
            ColorCAD(210, 2) = 255
            ' 211
            ColorCAD(211, 0) = 255
            ColorCAD(211, 1) = 127
            ColorCAD(211, 2) = 255
            ' 212
            ColorCAD(212, 0) = 204
            ColorCAD(212, 1) = 0
            ColorCAD(212, 2) = 204
            ' 213
            ColorCAD(213, 0) = 204
            ColorCAD(213, 1) = 102
            ColorCAD(213, 2) = 204
            '213
            ColorCAD(214, 0) = 153
            ColorCAD(214, 1) = 0
            ColorCAD(214, 2) = 153
            ' 215
            ColorCAD(215, 0) = 153
            ColorCAD(215, 1) = 76
            ColorCAD(215, 2) = 153
            '215
            ColorCAD(216, 0) = 127
            ColorCAD(216, 1) = 0
            ColorCAD(216, 2) = 127
            ' 217
            ColorCAD(217, 0) = 127
            ColorCAD(217, 1) = 63
            ColorCAD(217, 2) = 127
            '217
            ColorCAD(218, 0) = 76
            ColorCAD(218, 1) = 0
            ColorCAD(218, 2) = 76
            ' 219
            ColorCAD(219, 0) = 76
            ColorCAD(219, 1) = 38
            ColorCAD(219, 2) = 76
            '219


            ColorCAD(220, 0) = 255
            ColorCAD(220, 1) = 0
            ' Row 220 comes from row 140 (0, 191, 255).
            ColorCAD(220, 2) = 191
            ' 221
            ColorCAD(221, 0) = 255
            ColorCAD(221, 1) = 127
            ColorCAD(221, 2) = 223
            ' 222
            ColorCAD(222, 0) = 204
            ColorCAD(222, 1) = 0
            ColorCAD(222, 2) = 153
            ' 223
            ColorCAD(223, 0) = 204
            ColorCAD(223, 1) = 102
            ColorCAD(223, 2) = 178
            '223
            ColorCAD(224, 0) = 153
            ColorCAD(224, 1) = 0
            ColorCAD(224, 2) = 114
            ' 225
            ColorCAD(225, 0) = 153
            ColorCAD(225, 1) = 76
            ColorCAD(225, 2) = 133
            '225
            ColorCAD(226, 0) = 127
            ColorCAD(226, 1) = 0
            ColorCAD(226, 2) = 95
            ' 227
            ColorCAD(227, 0) = 127
            ColorCAD(227, 1) = 63
            ColorCAD(227, 2) = 111
            '227
            ColorCAD(228, 0) = 76
            ColorCAD(228, 1) = 0
            ColorCAD(228, 2) = 57
            ' 229
            ColorCAD(229, 0) = 76
            ColorCAD(229, 1) = 38
            ColorCAD(229, 2) = 66
            '229


            ColorCAD(230, 0) = 255
            ' Blue now falls while red stays at the level. The steps are three quarters, a half
            ' and a quarter, so row 220 is (255, 0, 191), row 230 is (255, 0, 127) and row 240 is
            ' (255, 0, 63). One more step would return to row 10.
            ColorCAD(230, 1) = 0
            ' Row 230 comes from row 150 (0, 127, 255).
            ColorCAD(230, 2) = 127
            ColorCAD(231, 0) = 255
            ColorCAD(231, 1) = 127
            ColorCAD(231, 2) = 191
            ColorCAD(232, 0) = 204
            ColorCAD(232, 1) = 0
            ColorCAD(232, 2) = 102
            ColorCAD(233, 0) = 204
            ColorCAD(233, 1) = 102
            ColorCAD(233, 2) = 153
            '233
            ColorCAD(234, 0) = 153
            ColorCAD(234, 1) = 0
            ColorCAD(234, 2) = 76
            ' 235
            ColorCAD(235, 0) = 153
            ColorCAD(235, 1) = 76
            ColorCAD(235, 2) = 114
            '235
            ColorCAD(236, 0) = 127
            ColorCAD(236, 1) = 0
            ColorCAD(236, 2) = 63
            ' 237
            ColorCAD(237, 0) = 127
            ColorCAD(237, 1) = 63
            ColorCAD(237, 2) = 95
            '237
            ColorCAD(238, 0) = 76
            ColorCAD(238, 1) = 0
            ColorCAD(238, 2) = 38
            ' 239
            ColorCAD(239, 0) = 76
            ColorCAD(239, 1) = 38
            ColorCAD(239, 2) = 57
            '239

            '240
            ColorCAD(240, 0) = 255
            ' This is the last hue group. Its darkest pair, row 248 (76, 0, 19) and row 249 (76,
            ' 38, 47), ends the hue rows.
            ColorCAD(240, 1) = 0
            ' Row 240 comes from row 160 (0, 63, 255).
            ColorCAD(240, 2) = 63
            ' 241
            ColorCAD(241, 0) = 255
            ColorCAD(241, 1) = 127
            ColorCAD(241, 2) = 159
            ' 242
            ColorCAD(242, 0) = 204
            ColorCAD(242, 1) = 0
            ColorCAD(242, 2) = 51
            ' 243
            ColorCAD(243, 0) = 204
            ColorCAD(243, 1) = 102
            ColorCAD(243, 2) = 127
            '243
            ColorCAD(244, 0) = 153
            ColorCAD(244, 1) = 0
            ColorCAD(244, 2) = 38
            ' 245
            ColorCAD(245, 0) = 153
            ColorCAD(245, 1) = 76
            ColorCAD(245, 2) = 95
            '245
            ColorCAD(246, 0) = 127
            ColorCAD(246, 1) = 0
            ColorCAD(246, 2) = 31
            ' 247
            ColorCAD(247, 0) = 127
            ColorCAD(247, 1) = 63
            ColorCAD(247, 2) = 79
            '247
            ColorCAD(248, 0) = 76
            ColorCAD(248, 1) = 0
            ' Row 248 comes from row 168 (0, 19, 76).
            ColorCAD(248, 2) = 19
            ' 249
            ColorCAD(249, 0) = 76
            ColorCAD(249, 1) = 38
            ' Rotating row 249 once more gives (47, 76, 38), which is row 89, so the three copies
            ' close into a cycle. Keeping the pattern means that a change to a hue row i from 10
            ' to 89 also changes rows i + 80 and i + 160, in rotated form.
            ColorCAD(249, 2) = 47
            '249

            ColorCAD(250, 0) = 51
            ' Rows 250 to 254 are a grey ramp of 51, 91, 132, 173 and 214. The first step is 40
            ' and the rest are 41. The channels are equal, so the halfway lightening of the hue
            ' groups does not apply here.
            ColorCAD(250, 1) = 51
            ColorCAD(250, 2) = 51
            ColorCAD(251, 0) = 91
            ColorCAD(251, 1) = 91
            ColorCAD(251, 2) = 91
            ColorCAD(252, 0) = 132
            ColorCAD(252, 1) = 132
            ' Row 252 is 91 + 41 = 132.
            ColorCAD(252, 2) = 132
            ColorCAD(253, 0) = 173
            ColorCAD(253, 1) = 173
            ColorCAD(253, 2) = 173
            '253
            ColorCAD(254, 0) = 214
            ColorCAD(254, 1) = 214
            ' Row 254 is 214, and one more step of 41 would reach 255, the value written to row
            ' 255.
            ColorCAD(254, 2) = 214
            ' 255
            ColorCAD(255, 0) = 255
            ' Row 255 is white (255, 255, 255), the same colour as row 7.
            ColorCAD(255, 1) = 255
            ' Row 255 is the last write. The fill is complete only once this line has run, because
            ' a failure anywhere earlier jumps to the empty Catch.
            ColorCAD(255, 2) = 255
            'WHITE

        Catch ex As Exception

        End Try

    End Sub

End Class
