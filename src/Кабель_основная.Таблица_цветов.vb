' Fills the ColorCAD array with a fixed 256-entry palette: each row index from 0 to 255 gets three
' intensity components in columns 0, 1 and 2, each between 0 and 255. Rows 1 to 9 are a short
' basic set, rows 10 to 249 follow one regular scheme of 24 hue groups of ten shades each, and
' rows 250 to 255 are a gray ramp. ZapolColor only writes the table and returns nothing, so it has
' to run before any code reads ColorCAD. Running it again rewrites the same values.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports System.Environment


Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    '========================начало функции работы с цветами========================================================
    '========================Процедура заполнения таблицы цветов=====================================================

    Sub ZapolColor()

        'Процедура заполнения таблицы цветов

        Try

            ' Every write sits inside one Try whose Catch is empty. If ColorCAD is unallocated or
            ' smaller than 256 rows by 3 columns, the first failing assignment throws and the
            ' exception is discarded. Rows written before it keep their new values, and every
            ' later row is left as it was. Row 0 is all zeros.
            ColorCAD(0, 0) = 0 : ColorCAD(0, 1) = 0 : ColorCAD(0, 2) = 0
            ' In rows 1 to 6 each column is either 0 or 255, and in row 7 all three are 255. Each
            ' of these triples appears again later in the table, for example (255, 0, 0) at rows 1
            ' and 10 and (255, 255, 255) at rows 7 and 255. So an RGB triple does not map back to
            ' a single index.
            ColorCAD(1, 0) = 255 : ColorCAD(1, 1) = 0 : ColorCAD(1, 2) = 0
            ColorCAD(2, 0) = 255 : ColorCAD(2, 1) = 255 : ColorCAD(2, 2) = 0
            ColorCAD(3, 0) = 0 : ColorCAD(3, 1) = 255 : ColorCAD(3, 2) = 0
            ColorCAD(4, 0) = 0 : ColorCAD(4, 1) = 255 : ColorCAD(4, 2) = 255
            ColorCAD(5, 0) = 0 : ColorCAD(5, 1) = 0 : ColorCAD(5, 2) = 255
            ColorCAD(6, 0) = 255 : ColorCAD(6, 1) = 0 : ColorCAD(6, 2) = 255
            ColorCAD(7, 0) = 255 : ColorCAD(7, 1) = 255 : ColorCAD(7, 2) = 255
            ' Rows 8 and 9 are grays with all three columns equal, at 128 and 192. They sit apart
            ' from the gray ramp at rows 250 to 255, which uses other values.
            ColorCAD(8, 0) = 128 : ColorCAD(8, 1) = 128 : ColorCAD(8, 2) = 128
            ColorCAD(9, 0) = 192 : ColorCAD(9, 1) = 192 : ColorCAD(9, 2) = 192

            ' From row 10 on, each block of ten rows is one hue taken through five brightness
            ' levels L = 255, 204, 153, 127 and 76, two rows per level. The even row is the plain
            ' shade at level L, and the odd row after it is the same shade moved halfway toward L
            ' in every column. Group 10 has only column 0 lit, so its even rows are (L, 0, 0).
            ColorCAD(10, 0) = 255 : ColorCAD(10, 1) = 0 : ColorCAD(10, 2) = 0
            ' Odd-row worked example: row 10 is (255, 0, 0). Each column c becomes c + (255 - c) /
            ' 2 with the fraction dropped, so 255 stays 255 and 0 becomes 127, giving (255, 127,
            ' 127).
            ColorCAD(11, 0) = 255 : ColorCAD(11, 1) = 127 : ColorCAD(11, 2) = 127
            ' Rows 12 and 13 repeat the pair at L = 204. In the pastel row the unlit columns
            ' become 0 + 204 / 2 = 102.
            ColorCAD(12, 0) = 204 : ColorCAD(12, 1) = 0 : ColorCAD(12, 2) = 0
            ColorCAD(13, 0) = 204 : ColorCAD(13, 1) = 102 : ColorCAD(13, 2) = 102
            ' Rows 14 and 15 use L = 153. Here half of L is 76.5, truncated to 76 in row 15.
            ColorCAD(14, 0) = 153 : ColorCAD(14, 1) = 0 : ColorCAD(14, 2) = 0
            ColorCAD(15, 0) = 153 : ColorCAD(15, 1) = 76 : ColorCAD(15, 2) = 76
            ' This level is 127, not 128, so the pastel row gets 0 + 127 / 2 = 63.5, truncated to
            ' 63.
            ColorCAD(16, 0) = 127 : ColorCAD(16, 1) = 0 : ColorCAD(16, 2) = 0
            ColorCAD(17, 0) = 127 : ColorCAD(17, 1) = 63 : ColorCAD(17, 2) = 63
            ColorCAD(18, 0) = 76 : ColorCAD(18, 1) = 0 : ColorCAD(18, 2) = 0
            ' Level 76 is the darkest pair in every group. Half of it, 38, fills the unlit columns
            ' of row 19.
            ColorCAD(19, 0) = 76 : ColorCAD(19, 1) = 38 : ColorCAD(19, 2) = 38

            ' Each new group moves the hue by one step of 360 / 24 = 15 degrees. Here column 1
            ' rises by quarters of L while column 0 stays at L. For L = 255 a quarter is 63.75,
            ' truncated to 63, so row 20 is (255, 63, 0). At L = 204 it is exactly 51 (row 22), at
            ' 153 it is 38.25 giving 38, at 127 it is 31.75 giving 31, and at 76 it is 19.
            ColorCAD(20, 0) = 255 : ColorCAD(20, 1) = 63 : ColorCAD(20, 2) = 0
            ' Row 21 traced from row 20: column 1 becomes 63 + (255 - 63) / 2 = 159, and column 2
            ' becomes 0 + 255 / 2 = 127.5, truncated to 127.
            ColorCAD(21, 0) = 255 : ColorCAD(21, 1) = 159 : ColorCAD(21, 2) = 127
            ColorCAD(22, 0) = 204 : ColorCAD(22, 1) = 51 : ColorCAD(22, 2) = 0
            ColorCAD(23, 0) = 204 : ColorCAD(23, 1) = 127 : ColorCAD(23, 2) = 102
            ColorCAD(24, 0) = 153 : ColorCAD(24, 1) = 38 : ColorCAD(24, 2) = 0
            ' Row 25 traced at L = 153: column 1 becomes 38 + (153 - 38) / 2 = 95.5, kept as 95,
            ' and column 2 becomes 0 + 153 / 2, kept as 76.
            ColorCAD(25, 0) = 153 : ColorCAD(25, 1) = 95 : ColorCAD(25, 2) = 76
            ColorCAD(26, 0) = 127 : ColorCAD(26, 1) = 31 : ColorCAD(26, 2) = 0
            ColorCAD(27, 0) = 127 : ColorCAD(27, 1) = 79 : ColorCAD(27, 2) = 63
            ColorCAD(28, 0) = 76 : ColorCAD(28, 1) = 19 : ColorCAD(28, 2) = 0
            ColorCAD(29, 0) = 76 : ColorCAD(29, 1) = 47 : ColorCAD(29, 2) = 38

            ' Column 1 reaches two quarters of L: 255 / 2 = 127.5 truncated to 127, and 204 / 2 =
            ' 102 at row 32.
            ColorCAD(30, 0) = 255 : ColorCAD(30, 1) = 127 : ColorCAD(30, 2) = 0
            ColorCAD(31, 0) = 255 : ColorCAD(31, 1) = 191 : ColorCAD(31, 2) = 127
            ColorCAD(32, 0) = 204 : ColorCAD(32, 1) = 102 : ColorCAD(32, 2) = 0
            ColorCAD(33, 0) = 204 : ColorCAD(33, 1) = 153 : ColorCAD(33, 2) = 102
            ColorCAD(34, 0) = 153 : ColorCAD(34, 1) = 76 : ColorCAD(34, 2) = 0
            ColorCAD(35, 0) = 153 : ColorCAD(35, 1) = 114 : ColorCAD(35, 2) = 76
            ColorCAD(36, 0) = 127 : ColorCAD(36, 1) = 63 : ColorCAD(36, 2) = 0
            ColorCAD(37, 0) = 127 : ColorCAD(37, 1) = 95 : ColorCAD(37, 2) = 63
            ColorCAD(38, 0) = 76 : ColorCAD(38, 1) = 38 : ColorCAD(38, 2) = 0
            ColorCAD(39, 0) = 76 : ColorCAD(39, 1) = 57 : ColorCAD(39, 2) = 38

            ' Three quarters: 255 * 3 / 4 = 191.25 gives 191. Row 41 moves that halfway to 255 as
            ' 191 + 32 = 223.
            ColorCAD(40, 0) = 255 : ColorCAD(40, 1) = 191 : ColorCAD(40, 2) = 0
            ColorCAD(41, 0) = 255 : ColorCAD(41, 1) = 223 : ColorCAD(41, 2) = 127
            ColorCAD(42, 0) = 204 : ColorCAD(42, 1) = 153 : ColorCAD(42, 2) = 0
            ColorCAD(43, 0) = 204 : ColorCAD(43, 1) = 178 : ColorCAD(43, 2) = 102
            ColorCAD(44, 0) = 153 : ColorCAD(44, 1) = 114 : ColorCAD(44, 2) = 0
            ColorCAD(45, 0) = 153 : ColorCAD(45, 1) = 133 : ColorCAD(45, 2) = 76
            ColorCAD(46, 0) = 127 : ColorCAD(46, 1) = 95 : ColorCAD(46, 2) = 0
            ColorCAD(47, 0) = 127 : ColorCAD(47, 1) = 111 : ColorCAD(47, 2) = 63
            ColorCAD(48, 0) = 76 : ColorCAD(48, 1) = 57 : ColorCAD(48, 2) = 0
            ColorCAD(49, 0) = 76 : ColorCAD(49, 1) = 66 : ColorCAD(49, 2) = 38

            ' At four quarters, columns 0 and 1 are both at L with column 2 at 0, so row 50
            ' repeats row 2.
            ColorCAD(50, 0) = 255 : ColorCAD(50, 1) = 255 : ColorCAD(50, 2) = 0
            ColorCAD(51, 0) = 255 : ColorCAD(51, 1) = 255 : ColorCAD(51, 2) = 127
            ColorCAD(52, 0) = 204 : ColorCAD(52, 1) = 204 : ColorCAD(52, 2) = 0
            ColorCAD(53, 0) = 204 : ColorCAD(53, 1) = 204 : ColorCAD(53, 2) = 102
            ColorCAD(54, 0) = 153 : ColorCAD(54, 1) = 153 : ColorCAD(54, 2) = 0
            ColorCAD(55, 0) = 153 : ColorCAD(55, 1) = 153 : ColorCAD(55, 2) = 76
            ColorCAD(56, 0) = 127 : ColorCAD(56, 1) = 127 : ColorCAD(56, 2) = 0
            ColorCAD(57, 0) = 127 : ColorCAD(57, 1) = 127 : ColorCAD(57, 2) = 63
            ColorCAD(58, 0) = 76 : ColorCAD(58, 1) = 76 : ColorCAD(58, 2) = 0
            ColorCAD(59, 0) = 76 : ColorCAD(59, 1) = 76 : ColorCAD(59, 2) = 38

            ' Groups 60 to 90 lower column 0 by the same quarters, 191, 127, 63 and then 0, while
            ' column 1 stays at L.
            ColorCAD(60, 0) = 191 : ColorCAD(60, 1) = 255 : ColorCAD(60, 2) = 0
            ' Row 61 traced: 191 + (255 - 191) / 2 = 223, 255 stays, and 0 + 127 = 127, giving
            ' (223, 255, 127).
            ColorCAD(61, 0) = 223 : ColorCAD(61, 1) = 255 : ColorCAD(61, 2) = 127
            ColorCAD(62, 0) = 153 : ColorCAD(62, 1) = 204 : ColorCAD(62, 2) = 0
            ColorCAD(63, 0) = 178 : ColorCAD(63, 1) = 204 : ColorCAD(63, 2) = 102
            ColorCAD(64, 0) = 114 : ColorCAD(64, 1) = 153 : ColorCAD(64, 2) = 0
            ColorCAD(65, 0) = 133 : ColorCAD(65, 1) = 153 : ColorCAD(65, 2) = 76
            ColorCAD(66, 0) = 95 : ColorCAD(66, 1) = 127 : ColorCAD(66, 2) = 0
            ColorCAD(67, 0) = 111 : ColorCAD(67, 1) = 127 : ColorCAD(67, 2) = 63
            ColorCAD(68, 0) = 57 : ColorCAD(68, 1) = 76 : ColorCAD(68, 2) = 0
            ColorCAD(69, 0) = 66 : ColorCAD(69, 1) = 76 : ColorCAD(69, 2) = 38

            ColorCAD(70, 0) = 127 : ColorCAD(70, 1) = 255 : ColorCAD(70, 2) = 0
            ColorCAD(71, 0) = 191 : ColorCAD(71, 1) = 255 : ColorCAD(71, 2) = 127
            ColorCAD(72, 0) = 102 : ColorCAD(72, 1) = 204 : ColorCAD(72, 2) = 0
            ColorCAD(73, 0) = 153 : ColorCAD(73, 1) = 204 : ColorCAD(73, 2) = 102
            ColorCAD(74, 0) = 76 : ColorCAD(74, 1) = 153 : ColorCAD(74, 2) = 0
            ColorCAD(75, 0) = 114 : ColorCAD(75, 1) = 153 : ColorCAD(75, 2) = 76
            ColorCAD(76, 0) = 63 : ColorCAD(76, 1) = 127 : ColorCAD(76, 2) = 0
            ColorCAD(77, 0) = 95 : ColorCAD(77, 1) = 127 : ColorCAD(77, 2) = 63
            ColorCAD(78, 0) = 38 : ColorCAD(78, 1) = 76 : ColorCAD(78, 2) = 0
            ColorCAD(79, 0) = 57 : ColorCAD(79, 1) = 76 : ColorCAD(79, 2) = 38

            ColorCAD(80, 0) = 63 : ColorCAD(80, 1) = 255 : ColorCAD(80, 2) = 0
            ColorCAD(81, 0) = 159 : ColorCAD(81, 1) = 255 : ColorCAD(81, 2) = 127
            ColorCAD(82, 0) = 51 : ColorCAD(82, 1) = 204 : ColorCAD(82, 2) = 0
            ColorCAD(83, 0) = 127 : ColorCAD(83, 1) = 204 : ColorCAD(83, 2) = 102
            ColorCAD(84, 0) = 38 : ColorCAD(84, 1) = 153 : ColorCAD(84, 2) = 0
            ColorCAD(85, 0) = 95 : ColorCAD(85, 1) = 153 : ColorCAD(85, 2) = 76
            ColorCAD(86, 0) = 31 : ColorCAD(86, 1) = 127 : ColorCAD(86, 2) = 0
            ColorCAD(87, 0) = 79 : ColorCAD(87, 1) = 127 : ColorCAD(87, 2) = 63
            ColorCAD(88, 0) = 19 : ColorCAD(88, 1) = 76 : ColorCAD(88, 2) = 0
            ColorCAD(89, 0) = 47 : ColorCAD(89, 1) = 76 : ColorCAD(89, 2) = 38

            ' Group 90 has only column 1 lit, so row 90 repeats row 3. Its pastel rows lift
            ' columns 0 and 2 together.
            ColorCAD(90, 0) = 0 : ColorCAD(90, 1) = 255 : ColorCAD(90, 2) = 0
            ColorCAD(91, 0) = 127 : ColorCAD(91, 1) = 255 : ColorCAD(91, 2) = 127
            ColorCAD(92, 0) = 0 : ColorCAD(92, 1) = 204 : ColorCAD(92, 2) = 0
            ColorCAD(93, 0) = 102 : ColorCAD(93, 1) = 204 : ColorCAD(93, 2) = 102
            ColorCAD(94, 0) = 0 : ColorCAD(94, 1) = 153 : ColorCAD(94, 2) = 0
            ColorCAD(95, 0) = 76 : ColorCAD(95, 1) = 153 : ColorCAD(95, 2) = 76
            ColorCAD(96, 0) = 0 : ColorCAD(96, 1) = 127 : ColorCAD(96, 2) = 0
            ColorCAD(97, 0) = 63 : ColorCAD(97, 1) = 127 : ColorCAD(97, 2) = 63
            ColorCAD(98, 0) = 0 : ColorCAD(98, 1) = 76 : ColorCAD(98, 2) = 0
            ColorCAD(99, 0) = 38 : ColorCAD(99, 1) = 76 : ColorCAD(99, 2) = 38

            ' Groups 100 to 130 raise column 2 by quarters while column 1 stays at L. These are
            ' the same steps column 1 took in groups 20 to 50.
            ColorCAD(100, 0) = 0 : ColorCAD(100, 1) = 255 : ColorCAD(100, 2) = 63
            ColorCAD(101, 0) = 127 : ColorCAD(101, 1) = 255 : ColorCAD(101, 2) = 159
            ColorCAD(102, 0) = 0 : ColorCAD(102, 1) = 204 : ColorCAD(102, 2) = 51
            ColorCAD(103, 0) = 102 : ColorCAD(103, 1) = 204 : ColorCAD(103, 2) = 127
            ColorCAD(104, 0) = 0 : ColorCAD(104, 1) = 153 : ColorCAD(104, 2) = 38
            ColorCAD(105, 0) = 76 : ColorCAD(105, 1) = 153 : ColorCAD(105, 2) = 95
            ColorCAD(106, 0) = 0 : ColorCAD(106, 1) = 127 : ColorCAD(106, 2) = 31
            ColorCAD(107, 0) = 63 : ColorCAD(107, 1) = 127 : ColorCAD(107, 2) = 79
            ColorCAD(108, 0) = 0 : ColorCAD(108, 1) = 76 : ColorCAD(108, 2) = 19
            ColorCAD(109, 0) = 38 : ColorCAD(109, 1) = 76 : ColorCAD(109, 2) = 47

            ColorCAD(110, 0) = 0 : ColorCAD(110, 1) = 255 : ColorCAD(110, 2) = 127
            ColorCAD(111, 0) = 127 : ColorCAD(111, 1) = 255 : ColorCAD(111, 2) = 191
            ColorCAD(112, 0) = 0 : ColorCAD(112, 1) = 204 : ColorCAD(112, 2) = 102
            ColorCAD(113, 0) = 102 : ColorCAD(113, 1) = 204 : ColorCAD(113, 2) = 153
            ColorCAD(114, 0) = 0 : ColorCAD(114, 1) = 153 : ColorCAD(114, 2) = 76
            ColorCAD(115, 0) = 76 : ColorCAD(115, 1) = 153 : ColorCAD(115, 2) = 114
            ColorCAD(116, 0) = 0 : ColorCAD(116, 1) = 127 : ColorCAD(116, 2) = 63
            ColorCAD(117, 0) = 63 : ColorCAD(117, 1) = 127 : ColorCAD(117, 2) = 95
            ColorCAD(118, 0) = 0 : ColorCAD(118, 1) = 76 : ColorCAD(118, 2) = 38
            ColorCAD(119, 0) = 38 : ColorCAD(119, 1) = 76 : ColorCAD(119, 2) = 57

            ColorCAD(120, 0) = 0 : ColorCAD(120, 1) = 255 : ColorCAD(120, 2) = 191
            ColorCAD(121, 0) = 127 : ColorCAD(121, 1) = 255 : ColorCAD(121, 2) = 223
            ColorCAD(122, 0) = 0 : ColorCAD(122, 1) = 204 : ColorCAD(122, 2) = 153
            ' Row 123 traced at L = 204: column 2 goes from 153 to 153 + 51 / 2 = 178.5, kept as
            ' 178, and column 0 goes from 0 to 102.
            ColorCAD(123, 0) = 102 : ColorCAD(123, 1) = 204 : ColorCAD(123, 2) = 178
            ColorCAD(124, 0) = 0 : ColorCAD(124, 1) = 153 : ColorCAD(124, 2) = 114
            ColorCAD(125, 0) = 76 : ColorCAD(125, 1) = 153 : ColorCAD(125, 2) = 133
            ColorCAD(126, 0) = 0 : ColorCAD(126, 1) = 127 : ColorCAD(126, 2) = 95
            ColorCAD(127, 0) = 63 : ColorCAD(127, 1) = 127 : ColorCAD(127, 2) = 111
            ColorCAD(128, 0) = 0 : ColorCAD(128, 1) = 76 : ColorCAD(128, 2) = 57
            ColorCAD(129, 0) = 38 : ColorCAD(129, 1) = 76 : ColorCAD(129, 2) = 66

            ' Row 130 has columns 1 and 2 both at 255 and repeats row 4.
            ColorCAD(130, 0) = 0 : ColorCAD(130, 1) = 255 : ColorCAD(130, 2) = 255
            ColorCAD(131, 0) = 127 : ColorCAD(131, 1) = 255 : ColorCAD(131, 2) = 255
            ColorCAD(132, 0) = 0 : ColorCAD(132, 1) = 204 : ColorCAD(132, 2) = 204
            ColorCAD(133, 0) = 102 : ColorCAD(133, 1) = 204 : ColorCAD(133, 2) = 204
            ColorCAD(134, 0) = 0 : ColorCAD(134, 1) = 153 : ColorCAD(134, 2) = 153
            ColorCAD(135, 0) = 76 : ColorCAD(135, 1) = 153 : ColorCAD(135, 2) = 153
            ColorCAD(136, 0) = 0 : ColorCAD(136, 1) = 127 : ColorCAD(136, 2) = 127
            ColorCAD(137, 0) = 63 : ColorCAD(137, 1) = 127 : ColorCAD(137, 2) = 127
            ColorCAD(138, 0) = 0 : ColorCAD(138, 1) = 76 : ColorCAD(138, 2) = 76
            ColorCAD(139, 0) = 38 : ColorCAD(139, 1) = 76 : ColorCAD(139, 2) = 76

            ' Groups 140 to 170 lower column 1 by quarters, 191, 127, 63, reaching 0 at row 170.
            ColorCAD(140, 0) = 0 : ColorCAD(140, 1) = 191 : ColorCAD(140, 2) = 255
            ColorCAD(141, 0) = 127 : ColorCAD(141, 1) = 223 : ColorCAD(141, 2) = 255
            ColorCAD(142, 0) = 0 : ColorCAD(142, 1) = 153 : ColorCAD(142, 2) = 204
            ColorCAD(143, 0) = 102 : ColorCAD(143, 1) = 178 : ColorCAD(143, 2) = 204
            ColorCAD(144, 0) = 0 : ColorCAD(144, 1) = 114 : ColorCAD(144, 2) = 153
            ColorCAD(145, 0) = 76 : ColorCAD(145, 1) = 133 : ColorCAD(145, 2) = 153
            ColorCAD(146, 0) = 0 : ColorCAD(146, 1) = 95 : ColorCAD(146, 2) = 127
            ColorCAD(147, 0) = 63 : ColorCAD(147, 1) = 111 : ColorCAD(147, 2) = 127
            ColorCAD(148, 0) = 0 : ColorCAD(148, 1) = 57 : ColorCAD(148, 2) = 76
            ColorCAD(149, 0) = 38 : ColorCAD(149, 1) = 66 : ColorCAD(149, 2) = 76

            ColorCAD(150, 0) = 0 : ColorCAD(150, 1) = 127 : ColorCAD(150, 2) = 255
            ColorCAD(151, 0) = 127 : ColorCAD(151, 1) = 191 : ColorCAD(151, 2) = 255
            ColorCAD(152, 0) = 0 : ColorCAD(152, 1) = 102 : ColorCAD(152, 2) = 204
            ColorCAD(153, 0) = 102 : ColorCAD(153, 1) = 153 : ColorCAD(153, 2) = 204
            ColorCAD(154, 0) = 0 : ColorCAD(154, 1) = 76 : ColorCAD(154, 2) = 153
            ColorCAD(155, 0) = 76 : ColorCAD(155, 1) = 114 : ColorCAD(155, 2) = 153
            ColorCAD(156, 0) = 0 : ColorCAD(156, 1) = 63 : ColorCAD(156, 2) = 127
            ColorCAD(157, 0) = 63 : ColorCAD(157, 1) = 95 : ColorCAD(157, 2) = 127
            ColorCAD(158, 0) = 0 : ColorCAD(158, 1) = 38 : ColorCAD(158, 2) = 76
            ColorCAD(159, 0) = 38 : ColorCAD(159, 1) = 57 : ColorCAD(159, 2) = 76

            ColorCAD(160, 0) = 0 : ColorCAD(160, 1) = 63 : ColorCAD(160, 2) = 255
            ColorCAD(161, 0) = 127 : ColorCAD(161, 1) = 159 : ColorCAD(161, 2) = 255
            ColorCAD(162, 0) = 0 : ColorCAD(162, 1) = 51 : ColorCAD(162, 2) = 204
            ColorCAD(163, 0) = 102 : ColorCAD(163, 1) = 127 : ColorCAD(163, 2) = 204
            ColorCAD(164, 0) = 0 : ColorCAD(164, 1) = 38 : ColorCAD(164, 2) = 153
            ColorCAD(165, 0) = 76 : ColorCAD(165, 1) = 95 : ColorCAD(165, 2) = 153
            ColorCAD(166, 0) = 0 : ColorCAD(166, 1) = 31 : ColorCAD(166, 2) = 127
            ColorCAD(167, 0) = 63 : ColorCAD(167, 1) = 79 : ColorCAD(167, 2) = 127
            ColorCAD(168, 0) = 0 : ColorCAD(168, 1) = 19 : ColorCAD(168, 2) = 76
            ColorCAD(169, 0) = 38 : ColorCAD(169, 1) = 47 : ColorCAD(169, 2) = 76

            ' Row 170 has only column 2 lit and repeats row 5.
            ColorCAD(170, 0) = 0 : ColorCAD(170, 1) = 0 : ColorCAD(170, 2) = 255
            ColorCAD(171, 0) = 127 : ColorCAD(171, 1) = 127 : ColorCAD(171, 2) = 255
            ColorCAD(172, 0) = 0 : ColorCAD(172, 1) = 0 : ColorCAD(172, 2) = 204
            ColorCAD(173, 0) = 102 : ColorCAD(173, 1) = 102 : ColorCAD(173, 2) = 204
            ColorCAD(174, 0) = 0 : ColorCAD(174, 1) = 0 : ColorCAD(174, 2) = 153
            ColorCAD(175, 0) = 76 : ColorCAD(175, 1) = 76 : ColorCAD(175, 2) = 153
            ColorCAD(176, 0) = 0 : ColorCAD(176, 1) = 0 : ColorCAD(176, 2) = 127
            ColorCAD(177, 0) = 63 : ColorCAD(177, 1) = 63 : ColorCAD(177, 2) = 127
            ColorCAD(178, 0) = 0 : ColorCAD(178, 1) = 0 : ColorCAD(178, 2) = 76
            ColorCAD(179, 0) = 38 : ColorCAD(179, 1) = 38 : ColorCAD(179, 2) = 76

            ' Groups 180 to 210 raise column 0 by quarters while column 2 stays at L.
            ColorCAD(180, 0) = 63 : ColorCAD(180, 1) = 0 : ColorCAD(180, 2) = 255
            ColorCAD(181, 0) = 159 : ColorCAD(181, 1) = 127 : ColorCAD(181, 2) = 255
            ColorCAD(182, 0) = 51 : ColorCAD(182, 1) = 0 : ColorCAD(182, 2) = 204
            ColorCAD(183, 0) = 127 : ColorCAD(183, 1) = 102 : ColorCAD(183, 2) = 204
            ColorCAD(184, 0) = 38 : ColorCAD(184, 1) = 0 : ColorCAD(184, 2) = 153
            ColorCAD(185, 0) = 95 : ColorCAD(185, 1) = 76 : ColorCAD(185, 2) = 153
            ColorCAD(186, 0) = 31 : ColorCAD(186, 1) = 0 : ColorCAD(186, 2) = 127
            ColorCAD(187, 0) = 79 : ColorCAD(187, 1) = 63 : ColorCAD(187, 2) = 127
            ColorCAD(188, 0) = 19 : ColorCAD(188, 1) = 0 : ColorCAD(188, 2) = 76
            ColorCAD(189, 0) = 47 : ColorCAD(189, 1) = 38 : ColorCAD(189, 2) = 76

            ColorCAD(190, 0) = 127 : ColorCAD(190, 1) = 0 : ColorCAD(190, 2) = 255
            ColorCAD(191, 0) = 191 : ColorCAD(191, 1) = 127 : ColorCAD(191, 2) = 255
            ColorCAD(192, 0) = 102 : ColorCAD(192, 1) = 0 : ColorCAD(192, 2) = 204
            ColorCAD(193, 0) = 153 : ColorCAD(193, 1) = 102 : ColorCAD(193, 2) = 204
            ColorCAD(194, 0) = 76 : ColorCAD(194, 1) = 0 : ColorCAD(194, 2) = 153
            ColorCAD(195, 0) = 114 : ColorCAD(195, 1) = 76 : ColorCAD(195, 2) = 153
            ColorCAD(196, 0) = 63 : ColorCAD(196, 1) = 0 : ColorCAD(196, 2) = 127
            ColorCAD(197, 0) = 95 : ColorCAD(197, 1) = 63 : ColorCAD(197, 2) = 127
            ColorCAD(198, 0) = 38 : ColorCAD(198, 1) = 0 : ColorCAD(198, 2) = 76
            ColorCAD(199, 0) = 57 : ColorCAD(199, 1) = 38 : ColorCAD(199, 2) = 76

            ColorCAD(200, 0) = 191 : ColorCAD(200, 1) = 0 : ColorCAD(200, 2) = 255
            ColorCAD(201, 0) = 223 : ColorCAD(201, 1) = 127 : ColorCAD(201, 2) = 255
            ColorCAD(202, 0) = 153 : ColorCAD(202, 1) = 0 : ColorCAD(202, 2) = 204
            ColorCAD(203, 0) = 178 : ColorCAD(203, 1) = 102 : ColorCAD(203, 2) = 204
            ColorCAD(204, 0) = 114 : ColorCAD(204, 1) = 0 : ColorCAD(204, 2) = 153
            ' Row 205 traced at L = 153 from row 204, (114, 0, 153): column 0 becomes 114 + 39 / 2
            ' = 133.5, kept as 133, and column 1 becomes 0 + 76.5, kept as 76.
            ColorCAD(205, 0) = 133 : ColorCAD(205, 1) = 76 : ColorCAD(205, 2) = 153
            ColorCAD(206, 0) = 95 : ColorCAD(206, 1) = 0 : ColorCAD(206, 2) = 127
            ColorCAD(207, 0) = 111 : ColorCAD(207, 1) = 63 : ColorCAD(207, 2) = 127
            ColorCAD(208, 0) = 57 : ColorCAD(208, 1) = 0 : ColorCAD(208, 2) = 76
            ColorCAD(209, 0) = 66 : ColorCAD(209, 1) = 38 : ColorCAD(209, 2) = 76

            ' Row 210 has columns 0 and 2 at 255 and repeats row 6. Groups 220 to 240 then lower
            ' column 2 by quarters while column 0 stays at L.
            ColorCAD(210, 0) = 255 : ColorCAD(210, 1) = 0 : ColorCAD(210, 2) = 255
            ColorCAD(211, 0) = 255 : ColorCAD(211, 1) = 127 : ColorCAD(211, 2) = 255
            ColorCAD(212, 0) = 204 : ColorCAD(212, 1) = 0 : ColorCAD(212, 2) = 204
            ColorCAD(213, 0) = 204 : ColorCAD(213, 1) = 102 : ColorCAD(213, 2) = 204
            ColorCAD(214, 0) = 153 : ColorCAD(214, 1) = 0 : ColorCAD(214, 2) = 153
            ColorCAD(215, 0) = 153 : ColorCAD(215, 1) = 76 : ColorCAD(215, 2) = 153
            ColorCAD(216, 0) = 127 : ColorCAD(216, 1) = 0 : ColorCAD(216, 2) = 127
            ColorCAD(217, 0) = 127 : ColorCAD(217, 1) = 63 : ColorCAD(217, 2) = 127
            ColorCAD(218, 0) = 76 : ColorCAD(218, 1) = 0 : ColorCAD(218, 2) = 76
            ColorCAD(219, 0) = 76 : ColorCAD(219, 1) = 38 : ColorCAD(219, 2) = 76

            ColorCAD(220, 0) = 255 : ColorCAD(220, 1) = 0 : ColorCAD(220, 2) = 191
            ColorCAD(221, 0) = 255 : ColorCAD(221, 1) = 127 : ColorCAD(221, 2) = 223
            ColorCAD(222, 0) = 204 : ColorCAD(222, 1) = 0 : ColorCAD(222, 2) = 153
            ColorCAD(223, 0) = 204 : ColorCAD(223, 1) = 102 : ColorCAD(223, 2) = 178
            ColorCAD(224, 0) = 153 : ColorCAD(224, 1) = 0 : ColorCAD(224, 2) = 114
            ColorCAD(225, 0) = 153 : ColorCAD(225, 1) = 76 : ColorCAD(225, 2) = 133
            ColorCAD(226, 0) = 127 : ColorCAD(226, 1) = 0 : ColorCAD(226, 2) = 95
            ColorCAD(227, 0) = 127 : ColorCAD(227, 1) = 63 : ColorCAD(227, 2) = 111
            ColorCAD(228, 0) = 76 : ColorCAD(228, 1) = 0 : ColorCAD(228, 2) = 57
            ColorCAD(229, 0) = 76 : ColorCAD(229, 1) = 38 : ColorCAD(229, 2) = 66

            ColorCAD(230, 0) = 255 : ColorCAD(230, 1) = 0 : ColorCAD(230, 2) = 127
            ColorCAD(231, 0) = 255 : ColorCAD(231, 1) = 127 : ColorCAD(231, 2) = 191
            ColorCAD(232, 0) = 204 : ColorCAD(232, 1) = 0 : ColorCAD(232, 2) = 102
            ColorCAD(233, 0) = 204 : ColorCAD(233, 1) = 102 : ColorCAD(233, 2) = 153
            ColorCAD(234, 0) = 153 : ColorCAD(234, 1) = 0 : ColorCAD(234, 2) = 76
            ColorCAD(235, 0) = 153 : ColorCAD(235, 1) = 76 : ColorCAD(235, 2) = 114
            ColorCAD(236, 0) = 127 : ColorCAD(236, 1) = 0 : ColorCAD(236, 2) = 63
            ColorCAD(237, 0) = 127 : ColorCAD(237, 1) = 63 : ColorCAD(237, 2) = 95
            ColorCAD(238, 0) = 76 : ColorCAD(238, 1) = 0 : ColorCAD(238, 2) = 38
            ColorCAD(239, 0) = 76 : ColorCAD(239, 1) = 38 : ColorCAD(239, 2) = 57

            ' Row 240 is the last of the 24 hue groups. One more 15-degree step would bring column
            ' 2 to 0 and repeat group 10, so the hue sequence closes here.
            ColorCAD(240, 0) = 255 : ColorCAD(240, 1) = 0 : ColorCAD(240, 2) = 63
            ColorCAD(241, 0) = 255 : ColorCAD(241, 1) = 127 : ColorCAD(241, 2) = 159
            ColorCAD(242, 0) = 204 : ColorCAD(242, 1) = 0 : ColorCAD(242, 2) = 51
            ColorCAD(243, 0) = 204 : ColorCAD(243, 1) = 102 : ColorCAD(243, 2) = 127
            ColorCAD(244, 0) = 153 : ColorCAD(244, 1) = 0 : ColorCAD(244, 2) = 38
            ColorCAD(245, 0) = 153 : ColorCAD(245, 1) = 76 : ColorCAD(245, 2) = 95
            ColorCAD(246, 0) = 127 : ColorCAD(246, 1) = 0 : ColorCAD(246, 2) = 31
            ColorCAD(247, 0) = 127 : ColorCAD(247, 1) = 63 : ColorCAD(247, 2) = 79
            ' Row 248 at L = 76: a quarter of 76 is exactly 19.
            ColorCAD(248, 0) = 76 : ColorCAD(248, 1) = 0 : ColorCAD(248, 2) = 19
            ColorCAD(249, 0) = 76 : ColorCAD(249, 1) = 38 : ColorCAD(249, 2) = 47

            ' Rows 250 to 255 are grays spaced (255 - 51) / 5 = 40.8 apart, with fractions
            ' dropped: 51 + 40.8 = 91.8 gives 91, then 132.6 gives 132, 173.4 gives 173 and 214.2
            ' gives 214.
            ColorCAD(250, 0) = 51 : ColorCAD(250, 1) = 51 : ColorCAD(250, 2) = 51
            ColorCAD(251, 0) = 91 : ColorCAD(251, 1) = 91 : ColorCAD(251, 2) = 91
            ColorCAD(252, 0) = 132 : ColorCAD(252, 1) = 132 : ColorCAD(252, 2) = 132
            ColorCAD(253, 0) = 173 : ColorCAD(253, 1) = 173 : ColorCAD(253, 2) = 173
            ColorCAD(254, 0) = 214 : ColorCAD(254, 1) = 214 : ColorCAD(254, 2) = 214
            ' Row 255 is the highest index written and ends the ramp at 255 in every column. No
            ' index above 255 is ever set by this procedure.
            ColorCAD(255, 0) = 255 : ColorCAD(255, 1) = 255 : ColorCAD(255, 2) = 255

        Catch ex As Exception

        End Try

    End Sub

    '========================конец функции работы с цветами========================================================


End Class
