' Gathers the wires and ropes named on one support block into DataGridView201, with one row per
' distinct name in column 1 and a length total in column 2. Names come from block attributes 0, 13
' and 18. Each span length is block property 0 divided by Form1.MASHTAB. The grid is never cleared
' here, so a later call with the same name adds to the existing row instead of creating another.
' When a row is first created, its name is looked up in Form1.Database1DataSet1.Провода_Ункомтех:
' a hit copies catalog column 7 into grid column 4, otherwise grid column 3 may be painted red.
Imports System.Math
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Spreadsheet
Imports DocumentFormat.OpenXml.Packaging
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlServerCe
Imports Microsoft.Office.Interop

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Both arguments are late-bound arrays: attributes 0, 2, 13 and 18 are read through
    ''' TextString, and dynamic properties 0 and 23 through value. An exception not caught by an
    ''' inner Try ends the method silently, so a failure while reading attribute 0 also skips the
    ''' attribute 13 and 18 sections. Those two sections have their own Try blocks and fail
    ''' independently of each other.
    ''' </summary>
    Public Sub provod1(varAttributesBl, vardynamicblockpropertiesBl)
        'Попытка определения марки проводов на линии
        Try
            ' str holds the current cleaned name and is reused by all three sections; each section
            ' assigns it before reading it.
            Dim str As String = ""

            Dim massiv As String()
            Dim [variant] As Object

            '--------------------------------------------
            'Простановка провода на опоре
            '--------------------------------------------
            [variant] = varAttributesBl(0).TextString
            ' An entry may start with a space left over from the separator; that space is dropped
            ' below before the entry is used as a name.
            massiv = [variant].Split("; ")
            ' Split never returns an empty array, so the real condition here is that the attribute
            ' text is not empty.
            If massiv.Length >= 1 And [variant] <> "" Then
                For j = 0 To massiv.Length - 1
                    'Применение коэффициента в опорах
                    Dim koeff As Double = 1
                    ' An empty entry, such as one after a trailing separator or between two in a
                    ' row, names no wire and is passed over.
                    If massiv(j).Trim() = "" Then Continue For
                    ' The Trim check above guarantees at least one character, so Substring(0, 1)
                    ' cannot run past the end.
                    If massiv(j).Substring(0, 1) = " " Then
                        str = massiv(j).Remove(0, 1)
                    Else
                        str = massiv(j)
                    End If

                    ' An entry written as a count, the Cyrillic letter х, then a name in brackets
                    ' carries a multiplier: for "3х(A 50)" koeff becomes 3 and str becomes "A 50".
                    If str.Contains("х(") Then
                        Dim array1 As String() = str.Split("х")
                        ' The text before the first х is converted to Double using the current
                        ' culture; non-numeric text throws, and the outer Try then ends the whole
                        ' method.
                        koeff = array1(0)
                        ' Removing everything up to two characters past the index of "х(" drops
                        ' the count and the opening bracket, and Replace then removes every
                        ' closing bracket.
                        str = str.Remove(0, str.IndexOf("х(") + 2).Replace(")", "")
                    End If
                    '--------------------------------------------

                    If DataGridView201.Rows.Count = 0 Then
                        ' A new row starts ticked in column 0 and named in column 1. Column 2 is
                        ' filled only when property 23 does not read "2. Только опора"; otherwise
                        ' the row exists with no length.
                        DataGridView201.Rows.Add()
                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = str
                        If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                            ' Length is property 0 times koeff over MASHTAB, formatted to one
                            ' decimal: 2500 × 3 / 10 gives "750.0".
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Strings.Format(vardynamicblockpropertiesBl(0).value * koeff / Form1.MASHTAB, "0.0") 'значение прмера длины
                        End If
                        Try 'Это проверка на условие чтобы отображать неправильные провода (которых нет в базе)
                            'Определяем в какой строке проверочного столбца подставить проверку 1
                            Dim stroka_pr As Integer = 0
                            ' stroka_pr picks which flag in catalog column 10 applies: the index
                            ' of the first Проект row whose column 1 equals the text of attribute
                            ' 2. With no match, or if the lookup throws, it stays 0, so the first
                            ' project's flag is used.
                            Try
                                For k = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                    If Form1.Database1DataSet1.Проект.Rows(k).Item(1) = varAttributesBl(2).textstring Then
                                        stroka_pr = k
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                            '------------------------
                            For i = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                ' If column 10 has fewer flags than the project index, the wire
                                ' counts as not flagged for that project.
                                Dim mass_pr As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(10).ToString.Split("^")
                                ' A catalog row matches only when its columns 1 and 2, joined with
                                ' a space, equal str and its flag at stroka_pr is "1". The first
                                ' such row supplies column 4 and ends the scan.
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) = str And stroka_pr < mass_pr.Length AndAlso mass_pr(stroka_pr) = "1" Then
                                    ' Column 4 is written to the last grid row, which is the row
                                    ' created just above. When no catalog row matches, column 4
                                    ' stays empty.
                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7) 'определяем расчетную длину из сортамента провода
                                    Exit For
                                Else
                                    ' Red is decided only when the scan reaches the last catalog
                                    ' row without a match, and only if that last row's own name
                                    ' differs from str. A flagged row with the same name would
                                    ' already have matched. An empty catalog leaves the row
                                    ' neither filled nor red.
                                    If i = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And (Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) <> str Or (stroka_pr < mass_pr.Length AndAlso mass_pr(stroka_pr) = "1")) Then
                                        DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = System.Drawing.Color.Red
                                    End If
                                End If
                            Next
                        Catch ex1 As Exception
                        End Try
                    Else
                        ' The loop bound is fixed on entry, so a row added at the last index is
                        ' not visited again and the loop ends right after adding it.
                        For h = 0 To DataGridView201.Rows.Count - 1 'пройдем по созданному ранее массиву с данными проводом
                            If DataGridView201.Item(1, h).Value = str Then 'проверим существует ли такой провод в нашей таблице
                                If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                    ' The stored text is parsed back and re-rounded to one decimal
                                    ' on each addition, so small remainders are lost per block:
                                    ' adding 0.04 twice still gives "0.0".
                                    DataGridView201.Item(2, h).Value = Strings.Format(CDbl(DataGridView201.Item(2, h).Value) + CDbl(vardynamicblockpropertiesBl(0).value * koeff / Form1.MASHTAB), "0.0") 'если проводник уже был то мы к существующему количеству добавляем еще
                                End If
                                Exit For
                            Else
                                ' A new row is added only after every existing name has been
                                ' compared. This keeps names in column 1 unique across all three
                                ' sections, so a name from attribute 13 or 18 that equals one from
                                ' attribute 0 adds to the same row.
                                If h = DataGridView201.Rows.Count - 1 Then  'если не дошли до конца значит проводника с таким именнем нет и надо его добавить в этом же массиве или таблице
                                    DataGridView201.Rows.Add()
                                    DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                    DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = str
                                    If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Strings.Format(vardynamicblockpropertiesBl(0).value * koeff / Form1.MASHTAB, "0.0") 'значение прмера длины
                                    End If
                                    ' This is the same catalog check as for the first row. It runs
                                    ' only when a row is created, so rows that merely accumulate
                                    ' length are never re-checked.
                                    Try 'Это проверка на условие чтобы отображать неправильные провода (которых нет в базе)
                                        'Определяем в какой строке проверочного столбца подставить проверку 1
                                        Dim stroka_pr As Integer = 0
                                        Try
                                            For k = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                                If Form1.Database1DataSet1.Проект.Rows(k).Item(1) = varAttributesBl(2).textstring Then
                                                    stroka_pr = k
                                                    Exit For
                                                End If
                                            Next
                                        Catch ex As Exception
                                        End Try
                                        '------------------------
                                        For i = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                            Dim mass_pr As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(10).ToString.Split("^")
                                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) = str And stroka_pr < mass_pr.Length AndAlso mass_pr(stroka_pr) = "1" Then
                                                DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7) 'определяем расчетную длину из сортамента провода
                                                Exit For
                                            Else
                                                If i = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And (Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) <> str Or (stroka_pr < mass_pr.Length AndAlso mass_pr(stroka_pr) = "1")) Then
                                                    DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = System.Drawing.Color.Red
                                                End If
                                            End If
                                        Next
                                    Catch ex1 As Exception
                                    End Try
                                End If
                            End If
                        Next
                    End If
                Next
            End If
            ' This section has its own Try, so a malformed attribute 13 only skips its remaining
            ' entries, and the rope section below still runs.
            Try
                ' Attribute 13 holds entries separated by ^; empty text or "0" means there are
                ' none. Each entry's text before the first * is the name, anything after it is
                ' ignored, and no multiplier applies.
                If varAttributesBl(13).TextString <> "" And varAttributesBl(13).TextString <> "0" Then
                    Dim variant_tross As String() = varAttributesBl(13).TextString.ToString.Split("^")
                    For j = 0 To variant_tross.Length - 1
                        Dim variant_tross_proverca As String() = variant_tross(j).Split("*")
                        str = variant_tross_proverca(0)
                        If DataGridView201.Rows.Count = 0 Then
                            DataGridView201.Rows.Add()
                            DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                            DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = str
                            If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                ' Without koeff, the length is property 0 over MASHTAB alone: 2500
                                ' / 10 gives "250.0".
                                DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Strings.Format(vardynamicblockpropertiesBl(0).value / Form1.MASHTAB, "0.0") 'значение прмера длины
                            End If
                            Try 'Это проверка на условие чтобы отображать неправильные провода (которых нет в базе)
                                '------------------------
                                For i = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                    Dim mass_pr As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(10).ToString.Split("^")
                                    ' Here a name match alone fills column 4; the project flag is
                                    ' not required.
                                    If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) = str Then
                                        DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7) 'определяем расчетную длину из сортамента провода
                                        Exit For
                                    Else
                                        ' The red test indexes the flags with proect instead of
                                        ' stroka_pr. Because And and Or evaluate both sides,
                                        ' mass_pr(proect) is read on every non-matching row. An
                                        ' index past that row's flags throws, and the Try turns
                                        ' this into the end of the scan for this name.
                                        If i = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And (Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) <> str Or mass_pr(proect) = "1") Then
                                            DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = System.Drawing.Color.Red
                                        End If
                                    End If
                                Next
                            Catch ex1 As Exception
                            End Try
                        Else
                            ' Merging with rows already present works as for attribute 0, and
                            ' includes rows created from attribute 0 entries.
                            For h = 0 To DataGridView201.Rows.Count - 1 'пройдем по созданному ранее массиву с данными проводом
                                If DataGridView201.Item(1, h).Value = str Then 'проверим существует ли такой провод в нашей таблице
                                    If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                        ' CDbl on the existing cell text reverses the earlier
                                        ' Format; both use the current culture's decimal
                                        ' separator.
                                        DataGridView201.Item(2, h).Value = Strings.Format(CDbl(DataGridView201.Item(2, h).Value) + CDbl(vardynamicblockpropertiesBl(0).value) / Form1.MASHTAB, "0.0") 'если проводник уже был то мы к существующему количеству добавляем еще
                                    End If
                                    Exit For
                                Else
                                    If h = DataGridView201.Rows.Count - 1 Then  'если не дошли до конца значит проводника с таким именнем нет и надо его добавить в этом же массиве или таблице
                                        DataGridView201.Rows.Add()
                                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = str
                                        If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Strings.Format(CDbl(vardynamicblockpropertiesBl(0).value) / Form1.MASHTAB, "0.0") 'значение прмера длины
                                        End If
                                        ' This catalog check for an attribute 13 name runs only
                                        ' for rows that are new, and it writes into the row just
                                        ' added.
                                        Try 'Это проверка на условие чтобы отображать неправильные провода (которых нет в базе)
                                            '------------------------
                                            For i = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                                Dim mass_pr As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(10).ToString.Split("^")
                                                ' Any catalog row whose joined name equals str fills
                                                ' column 4, whatever its flags are.
                                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) = str Then
                                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7) 'определяем расчетную длину из сортамента провода
                                                    Exit For
                                                Else
                                                    If i = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And (Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) <> str Or mass_pr(proect) = "1") Then
                                                        DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = System.Drawing.Color.Red
                                                    End If
                                                End If
                                            Next
                                        Catch ex1 As Exception
                                        End Try
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
            '--------------------------------------------------
            'проверка есть ли трос на опорах и присвоение ему наименования провода
            '-------------------------------------------------
            Try
                ' Attribute 18 adds at most one rope row per block; empty text or "0" means the
                ' block has none.
                If varAttributesBl(18).TextString <> "" And varAttributesBl(18).TextString <> "0" Then
                    Dim otsetka_tross As String() = varAttributesBl(18).TextString.ToString.Split(";")
                    Dim mnozhitelDliny As Integer = 1
                    ' Exactly two ;-separated parts double the length; one part, or three or more,
                    ' leave the multiplier at 1. Only the first part names the rope: "A;B" yields
                    ' "Трос A" with twice the span.
                    If otsetka_tross.Length = 2 Then
                        mnozhitelDliny = 2
                    End If
                    str = "Трос " + otsetka_tross(0)
                    If DataGridView201.Rows.Count = 0 Then
                        DataGridView201.Rows.Add()
                        DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                        DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = str
                        If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                            ' Length is property 0 times mnozhitelDliny over MASHTAB: 2500 × 2 /
                            ' 10 gives "500.0".
                            DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Strings.Format(vardynamicblockpropertiesBl(0).value * mnozhitelDliny / Form1.MASHTAB, "0.0") 'значение прмера длины
                        End If
                        Try 'Это проверка на условие чтобы отображать неправильные провода (которых нет в базе)
                            '------------------------
                            For i = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                Dim mass_pr As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(10).ToString.Split("^")
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) = str Then
                                    DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7) 'определяем расчетную длину из сортамента провода
                                    Exit For
                                Else
                                    ' As for attribute 13, a name match alone sets column 4, and
                                    ' the red test reads the flag at proect with both sides
                                    ' evaluated.
                                    If i = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And (Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) <> str Or mass_pr(proect) = "1") Then
                                        DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = System.Drawing.Color.Red
                                    End If
                                End If
                            Next
                        Catch ex1 As Exception
                        End Try
                    Else
                        ' Every existing row name is compared, so the same rope named on several
                        ' blocks sums into one row.
                        For h = 0 To DataGridView201.Rows.Count - 1 'пройдем по созданному ранее массиву с данными проводом
                            If DataGridView201.Item(1, h).Value = str Then 'проверим существует ли такой провод в нашей таблице
                                If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                    ' mnozhitelDliny doubles the scaled span here just as when the row is
                                    ' created, so repeated blocks accumulate the same way.
                                    DataGridView201.Item(2, h).Value = Strings.Format(CDbl(DataGridView201.Item(2, h).Value) + CDbl(vardynamicblockpropertiesBl(0).value) * mnozhitelDliny / Form1.MASHTAB, "0.0") 'если проводник уже был то мы к существующему количеству добавляем еще
                                End If
                                Exit For
                            Else
                                ' The row is added only after all rows have been compared. Being
                                ' the last row, it is the one that the catalog check below writes
                                ' into.
                                If h = DataGridView201.Rows.Count - 1 Then  'если не дошли до конца значит проводника с таким именнем нет и надо его добавить в этом же массиве или таблице
                                    DataGridView201.Rows.Add()
                                    DataGridView201.Item(0, DataGridView201.Rows.Count - 1).Value = True
                                    DataGridView201.Item(1, DataGridView201.Rows.Count - 1).Value = str
                                    If vardynamicblockpropertiesBl(23).value <> "2. Только опора" Then
                                        ' The doubled span is scaled the same way as in the
                                        ' first-row branch, so a rope's first block and its later
                                        ' blocks contribute alike.
                                        DataGridView201.Item(2, DataGridView201.Rows.Count - 1).Value = Strings.Format(CDbl(vardynamicblockpropertiesBl(0).value) * mnozhitelDliny / Form1.MASHTAB, "0.0") 'значение прмера длины
                                    End If
                                    Try 'Это проверка на условие чтобы отображать неправильные провода (которых нет в базе)
                                        '------------------------
                                        For i = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                            Dim mass_pr As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(10).ToString.Split("^")
                                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) = str Then
                                                DataGridView201.Item(4, DataGridView201.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7) 'определяем расчетную длину из сортамента провода
                                                Exit For
                                            Else
                                                If i = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And (Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2) <> str Or mass_pr(proect) = "1") Then
                                                    DataGridView201.Item(3, DataGridView201.Rows.Count - 1).Style.BackColor = System.Drawing.Color.Red
                                                End If
                                            End If
                                        Next
                                    Catch ex1 As Exception
                                    End Try
                                End If
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub


End Class
