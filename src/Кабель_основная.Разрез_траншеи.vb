' Inserts a trench cross-section picture into model space for one cable element the user picks,
' under AutoCAD, NanoCAD or BricsCAD. The handler checks FunCAD and asks for confirmation, then
' calls FunActiv and prompts for an entity through Activdoc. It reads the variant key: from a
' block attribute for the blocks "Кабельная линия", "Муфта", "ГНБ" and "Труба", or from the
' "KVL_proekt" extended data for polylines and multilines. It finds the entity's layer record in
' the shared string MASSIVPAM and takes a specification name from a slot chosen by element type.
' That name and a kind string select a row of Первоначальная_База.DataGridView8, whose picture
' file is inserted as a raster at a picked point on layer "Кабель_Разрез". Failures end the
' command with a message box, a toast from ToastForm or silently.
Imports System.Management
Imports Newtonsoft.Json
Imports System.Math


Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' Inserts a trench cross-section picture for a picked cable element. The element's layer and
    ''' variant text select a specification from MASSIVPAM. The specification selects a picture file
    ''' from DataGridView8, which is placed on layer "Кабель_Разрез".
    ''' </summary>
    Private Sub ToolStripMenuItem38_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem38.Click

        Dim tt As Integer = 0
        ' A value of 1 in tt after this call ends the command.
        FunCAD(tt, AcadApp, Activdoc)
        If tt = 1 Then
            Exit Sub
        End If


        Dim Zapros As String = "Вы уверены, что хотите ДОБАВИТЬ разрез траншеи на трассу???"
        Dim Zagolovok As String
        Dim Knopki As MsgBoxStyle
        Dim Otvet As MsgBoxResult
        ' YesNoCancel shows three buttons, and TopMostMsg is added to the style flags together
        ' with the question icon.
        Knopki = MsgBoxStyle.YesNoCancel
        Zagolovok = "Сообщение"
        ' 32 is MsgBoxStyle.Question and adds the question icon.
        Otvet = MsgBox(Zapros, Knopki + MsgBoxStyle.Question + TopMostMsg, Zagolovok)   '+32 из-за картинки Вопроса
        ' Only Yes continues the command.
        If Otvet = MsgBoxResult.No Or Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Then
            Exit Sub
        End If

        ' FunActiv runs only after the user answers Yes and before any entity is picked.
        FunActiv()

        ' ent is late bound, so ObjectName, EffectiveName, Layer, GetAttributes,
        ' GetDynamicBlockProperties and GetXData are resolved at run time. A member the picked
        ' object lacks throws instead of failing at compile time.
        Dim ent As Object = New Object
        Dim Coll As Object
        Dim utl_p As Object
        Dim NewPnt(2) As Double
        Dim NewPntFIK(2) As Double
        ' Any exception that no inner handler catches reaches the empty Catch at the end of the
        ' method, so the command stops with no message.
        Try
            Try
                ' If progIDstr matches none of these three, ent stays a bare Object. Reading
                ' ObjectName below then throws into the outer Catch, which ends the command with
                ' no message.
                If progIDstr = "AutoCAD.Application" Then
                    ' The AutoCAD and BricsCAD branches receive the entity straight into ent and
                    ' the picked point as an Object, which is then copied into NewPnt.
                    Dim obj As Object = Nothing
                    Activdoc.Utility.GetEntity(ent, obj, "Выберите элемент кабельной линии!")
                    NewPnt = obj
                End If
                ' The NanoCAD branch passes the arguments in the other order: the entity goes into
                ' a separate obj, which is assigned to ent afterwards, and the point goes straight
                ' into NewPnt.
                If progIDstr = "NanoCAD.Application" Then
                    Dim obj As Object = Nothing
                    NewPnt = Nothing
                    Activdoc.Utility.GetEntity(obj, NewPnt, "Выберите элемент кабельной линии!")
                    ent = obj
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    Dim obj As Object = Nothing
                    Activdoc.Utility.GetEntity(ent, obj, "Выберите элемент кабельной линии!")
                    NewPnt = obj
                End If
            Catch ex As Exception
                ' GetEntity throws when the pick is cancelled or nothing is hit. The toast has its
                ' own Try, so an error while showing it still reaches the Exit Sub.
                Try
                    ' Next with equal bounds always returns that bound, so the toast always gets
                    ' 2000.
                    Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите элемент кабельной линии!")
                    ' Same rule: the height is always 100.
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex1 As Exception

                End Try
                Exit Sub
            End Try

            ' Block references carry the variant text in attributes, while polylines and
            ' multilines carry it in extended data.
            If ent.ObjectName = "AcDbBlockReference" Then
                ' The four If blocks below are separate, but EffectiveName holds one value, so at
                ' most one of them runs. Each one sets shSTR and then vari, and vari alone decides
                ' whether a picture is inserted.
                If ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Or ent.EffectiveName = "ГНБ" Or ent.EffectiveName = "Труба" Then
                    ' The attribute index holding the variant text differs per block: 5 for
                    ' "Кабельная линия", 20 for "Муфта", 7 for "ГНБ" and 6 for "Труба". These
                    ' indices follow the attribute order of each block, so reordering a block's
                    ' attributes breaks them.
                    utl_p = ent.GetAttributes
                    ' shSTR is the variant key to look up. vari stays empty unless a database row
                    ' is found, and the empty case ends in the "no picture" message.
                    Dim shSTR As String = ""
                    Dim vari As String = ""
                    If ent.EffectiveName = "Кабельная линия" Then
                        ' shSTR is the text before the first "#". "V1#x" gives "V1", and text
                        ' without "#" gives an empty key.
                        If utl_p(5).TextString.ToString.Contains("#") Then
                            ' The key ends just before the first "#", so "#abc" gives IndexOf 0
                            ' and an empty key. That is the same key as text with no "#", and both
                            ' match a group whose slot 0 is empty.
                            shSTR = utl_p(5).TextString.Substring(0, utl_p(5).TextString.IndexOf("#"))
                        Else
                            shSTR = ""
                        End If
                        Try
                            ' MASSIVPAM holds records separated by "#". Each record is
                            ' "layer^fields", and the fields are split by "*" into groups of six.
                            ' Slot 0 of a group is the variant key; slots 1 to 5 are specification
                            ' names for open trench, pipe for lines, casing d710, under road and
                            ' ГНБ.
                            Dim massS1() As String = MASSIVPAM.Split("#")
                            For r As Integer = 0 To massS1.Length - 1
                                ' massS2(0) is compared with the layer name. If the matching
                                ' record has no "^", reading massS2(1) throws, the empty Catch of
                                ' this lookup swallows the error and vari stays empty.
                                Dim massS2() As String = massS1(r).Split("^")
                                If ent.Layer = massS2(0) Then
                                    Dim massS3() As String = massS2(1).Split("*")
                                    ' The bound uses floating division and i is a Double, so a
                                    ' trailing group shorter than six fields is never read. For
                                    ' example, 13 fields give 13/6 - 1 ≈ 1.17, so i runs 0 and 1;
                                    ' 8 fields give about 0.33, so only i = 0 runs.
                                    For i As Double = 0 To massS3.Length / 6 - 1
                                        ' i is a whole-numbered Double, so i * 6 converts exactly
                                        ' to an Integer index. Group i covers slots 6i to 6i+5;
                                        ' for i = 1 the key is slot 6 and the open-trench name is
                                        ' slot 7.
                                        If massS3(i * 6) = shSTR Then
                                            ' Cable lines use slot 1, the open-trench
                                            ' specification.
                                            Dim specc As String = massS3(i * 6 + 1)
                                            If specc = "" Then
                                                MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                Exit Sub
                                            End If
                                            Dim naidenaSpec As Integer = 0
                                            ' Every row is scanned until the first match, so with
                                            ' duplicate name-and-kind rows only the earliest one
                                            ' counts.
                                            For ppp As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                ' In DataGridView8, column 1 is the specification
                                                ' name, column 2 is the kind and column 4 is the
                                                ' picture file name. The first row matching both
                                                ' name and kind wins.
                                                If Первоначальная_База.DataGridView8.Item(1, ppp).Value = specc And Первоначальная_База.DataGridView8.Item(2, ppp).Value = "Открытая траншея" Then
                                                    ' If column 4 holds Nothing, vari becomes Nothing.
                                                    ' VB string comparison treats Nothing as empty, so
                                                    ' the later vari <> "" test fails and the "no
                                                    ' picture" message appears.
                                                    vari = Первоначальная_База.DataGridView8.Item(4, ppp).Value
                                                    naidenaSpec = 1
                                                    Exit For
                                                End If
                                            Next
                                            ' naidenaSpec is 1 only when a matching row was found;
                                            ' otherwise the command stops with a message.
                                            If naidenaSpec = 1 Then
                                            Else
                                                MsgBox("Такого варианта нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                Exit Sub
                                            End If
                                            ' Leaving after the first group whose key matches
                                            ' means a later group with the same key in this record
                                            ' is never read.
                                            Exit For
                                        End If
                                    Next
                                    ' The search stops at the first record whose layer matches,
                                    ' even when no group key equals shSTR. In that case vari stays
                                    ' empty and the user gets the "no picture" message.
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    End If

                    ' Couplings read attribute 20 but otherwise use the same slot 1 and kind
                    ' "Открытая траншея" as cable lines. If the block has fewer attributes,
                    ' utl_p(20) throws outside the inner Try and the command ends silently.
                    If ent.EffectiveName = "Муфта" Then
                        If utl_p(20).TextString.ToString.Contains("#") Then
                            shSTR = utl_p(20).TextString.Substring(0, utl_p(20).TextString.IndexOf("#"))
                        Else
                            shSTR = ""
                        End If
                        ' An error inside this lookup is swallowed here, leaving vari as it was,
                        ' which is empty unless a row was found.
                        Try
                            Dim massS1() As String = MASSIVPAM.Split("#")
                            For r As Integer = 0 To massS1.Length - 1
                                Dim massS2() As String = massS1(r).Split("^")
                                If ent.Layer = massS2(0) Then
                                    Dim massS3() As String = massS2(1).Split("*")
                                    For i As Double = 0 To massS3.Length / 6 - 1
                                        If massS3(i * 6) = shSTR Then
                                            Dim specc As String = massS3(i * 6 + 1)
                                            If specc = "" Then
                                                MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                Exit Sub
                                            End If
                                            Dim naidenaSpec As Integer = 0
                                            For ppp As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                If Первоначальная_База.DataGridView8.Item(1, ppp).Value = specc And Первоначальная_База.DataGridView8.Item(2, ppp).Value = "Открытая траншея" Then
                                                    vari = Первоначальная_База.DataGridView8.Item(4, ppp).Value
                                                    naidenaSpec = 1
                                                    Exit For
                                                End If
                                            Next
                                            If naidenaSpec = 1 Then
                                            Else
                                                MsgBox("Такого варианта нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                Exit Sub
                                            End If
                                            Exit For
                                        End If
                                    Next
                                    ' As for cable lines, only the first record with the entity's
                                    ' layer is searched.
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    End If

                    ' ГНБ reads attribute 7. A missing attribute throws outside the inner Try and
                    ' ends the command silently through the outer Catch.
                    If ent.EffectiveName = "ГНБ" Then
                        If utl_p(7).TextString.ToString.Contains("#") Then
                            shSTR = utl_p(7).TextString.Substring(0, utl_p(7).TextString.IndexOf("#"))
                        Else
                            shSTR = ""
                        End If
                        ' Errors inside this lookup are swallowed, and an empty vari then leads to
                        ' the "no picture" message.
                        Try
                            Dim massS1() As String = MASSIVPAM.Split("#")
                            For r As Integer = 0 To massS1.Length - 1
                                Dim massS2() As String = massS1(r).Split("^")
                                If ent.Layer = massS2(0) Then
                                    Dim massS3() As String = massS2(1).Split("*")
                                    For i As Double = 0 To massS3.Length / 6 - 1
                                        If massS3(i * 6) = shSTR Then
                                            ' ГНБ reads slot 5 and matches database rows of kind
                                            ' "Закрытый переход", not "Открытая траншея".
                                            Dim specc As String = massS3(i * 6 + 5)
                                            If specc = "" Then
                                                MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                Exit Sub
                                            End If
                                            Dim naidenaSpec As Integer = 0
                                            For ppp As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                If Первоначальная_База.DataGridView8.Item(1, ppp).Value = specc And Первоначальная_База.DataGridView8.Item(2, ppp).Value = "Закрытый переход" Then
                                                    vari = Первоначальная_База.DataGridView8.Item(4, ppp).Value
                                                    naidenaSpec = 1
                                                    Exit For
                                                End If
                                            Next
                                            If naidenaSpec = 1 Then
                                            Else
                                                MsgBox("Такого варианта нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                Exit Sub
                                            End If
                                            Exit For
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    End If

                    ' Pipes read attribute 6 for the key. The slot and kind then depend on the
                    ' block's dynamic property value instead of being fixed.
                    If ent.EffectiveName = "Труба" Then
                        If utl_p(6).TextString.ToString.Contains("#") Then
                            shSTR = utl_p(6).TextString.Substring(0, utl_p(6).TextString.IndexOf("#"))
                        Else
                            shSTR = ""
                        End If
                        ' Coll is the dynamic property collection, and Coll(5) is read as the pipe
                        ' layout. Its text decides which of the three lookups below runs.
                        Coll = ent.GetDynamicBlockProperties
                        ' If Coll(5) is missing or any lookup throws, the Catch that closes this
                        ' block swallows the error, vari stays empty and the user gets the "no
                        ' picture" message.
                        Try
                            ' Pipes for one, two or three lines read slot 2 and rows of kind
                            ' "Коммуникация". Any layout value not listed in these three checks
                            ' leaves vari empty.
                            If Coll(5).value = "1) На 1 ЛИНИЮ" Or Coll(5).value = "2) На 2 ЛИНИИ" Or Coll(5).value = "3) На 3 ЛИНИИ" Then
                                Try
                                    Dim massS1() As String = MASSIVPAM.Split("#")
                                    For r As Integer = 0 To massS1.Length - 1
                                        Dim massS2() As String = massS1(r).Split("^")
                                        If ent.Layer = massS2(0) Then
                                            Dim massS3() As String = massS2(1).Split("*")
                                            For i As Double = 0 To massS3.Length / 6 - 1
                                                If massS3(i * 6) = shSTR Then
                                                    ' Slot 2 is the pipe-for-lines specification of the
                                                    ' matching group.
                                                    Dim specc As String = massS3(i * 6 + 2)
                                                    If specc = "" Then
                                                        MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                        Exit Sub
                                                    End If
                                                    Dim naidenaSpec As Integer = 0
                                                    For ppp As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                        ' Pipe lines and casing d710 both match kind
                                                        ' "Коммуникация" but read different slots, 2 and 3.
                                                        If Первоначальная_База.DataGridView8.Item(1, ppp).Value = specc And Первоначальная_База.DataGridView8.Item(2, ppp).Value = "Коммуникация" Then
                                                            vari = Первоначальная_База.DataGridView8.Item(4, ppp).Value
                                                            naidenaSpec = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If naidenaSpec = 1 Then
                                                    Else
                                                        MsgBox("Такого варианта нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                        Exit Sub
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If

                            ' The under-road layouts read slot 4 and rows of kind "Дорога".
                            If Coll(5).value = "6) Под дорогой 1 Линия" Or Coll(5).value = "7) Под дорогой 2 Линии" Or Coll(5).value = "8) Под дорогой 3 Линии" Then
                                Try
                                    Dim massS1() As String = MASSIVPAM.Split("#")
                                    For r As Integer = 0 To massS1.Length - 1
                                        Dim massS2() As String = massS1(r).Split("^")
                                        If ent.Layer = massS2(0) Then
                                            Dim massS3() As String = massS2(1).Split("*")
                                            For i As Double = 0 To massS3.Length / 6 - 1
                                                If massS3(i * 6) = shSTR Then
                                                    ' Slot 4 of group i is index 6i+4; for the first
                                                    ' group that is 4, for the second 10.
                                                    Dim specc As String = massS3(i * 6 + 4)
                                                    If specc = "" Then
                                                        MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                        Exit Sub
                                                    End If
                                                    Dim naidenaSpec As Integer = 0
                                                    For ppp As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView8.Item(1, ppp).Value = specc And Первоначальная_База.DataGridView8.Item(2, ppp).Value = "Дорога" Then
                                                            vari = Первоначальная_База.DataGridView8.Item(4, ppp).Value
                                                            naidenaSpec = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If naidenaSpec = 1 Then
                                                    Else
                                                        MsgBox("Такого варианта нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                        Exit Sub
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If

                            ' Only the single value "4) С футляром d710" selects the casing
                            ' specification in slot 3.
                            If Coll(5).value = "4) С футляром d710" Then
                                Try
                                    Dim massS1() As String = MASSIVPAM.Split("#")
                                    For r As Integer = 0 To massS1.Length - 1
                                        Dim massS2() As String = massS1(r).Split("^")
                                        If ent.Layer = massS2(0) Then
                                            Dim massS3() As String = massS2(1).Split("*")
                                            For i As Double = 0 To massS3.Length / 6 - 1
                                                If massS3(i * 6) = shSTR Then
                                                    ' Slot 3 is the casing specification. It is matched
                                                    ' against kind "Коммуникация", the same kind as the
                                                    ' line pipes, so the slot alone tells the two apart.
                                                    Dim specc As String = massS3(i * 6 + 3)
                                                    If specc = "" Then
                                                        MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                        Exit Sub
                                                    End If
                                                    Dim naidenaSpec As Integer = 0
                                                    For ppp As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                        If Первоначальная_База.DataGridView8.Item(1, ppp).Value = specc And Первоначальная_База.DataGridView8.Item(2, ppp).Value = "Коммуникация" Then
                                                            vari = Первоначальная_База.DataGridView8.Item(4, ppp).Value
                                                            naidenaSpec = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If naidenaSpec = 1 Then
                                                    Else
                                                        MsgBox("Такого варианта нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                        Exit Sub
                                                    End If
                                                    Exit For
                                                End If
                                            Next
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            End If


                        Catch ex As Exception

                        End Try
                    End If

                    ' The file name from the database is resolved under the Картинки folder next
                    ' to the executable.
                    If vari <> "" Then
                        ' Column 4 is expected to hold a file name relative to the Картинки
                        ' folder; for "a.png" the path becomes StartupPath\Картинки\a.png.
                        vari = Application.StartupPath & "\Картинки\" & vari
                        ' NP is replaced by the array that GetPoint returns, so its declared size
                        ' only matters for the type.
                        Dim NP(2) As Double
                        Try
                            ' GetPoint is called without a base point. Cancelling raises an error,
                            ' which the outer Catch turns into a silent exit.
                            NP = Activdoc.Utility.GetPoint(, "Укажите точку вставки разреза!")
                            ' Z is forced to 0 so the image lies in the XY plane whatever
                            ' elevation was picked.
                            NP(2) = 0
                            Dim RR
                            Try
                                ' The image is inserted with scale 100 and rotation 0 at the
                                ' picked point.
                                RR = Activdoc.ModelSpace.AddRaster(vari, NP, 100, 0)
                                ' The raster is held as a late-bound Object so its layer property
                                ' can be set at run time.
                                Dim _EnTT As Object = RR
                                Try
                                    ' Setting the layer fails while "Кабель_Разрез" does not exist
                                    ' yet. In that case the layer is created and the assignment is
                                    ' retried. If both fail, the image stays on the current layer.
                                    _EnTT.layer = "Кабель_Разрез"
                                Catch
                                    Try
                                        ' Layers.Add creates the layer, and the assignment that
                                        ' follows is tried again once.
                                        Dim NewLayer As Object = Activdoc.Layers.Add("Кабель_Разрез")
                                        _EnTT.layer = "Кабель_Разрез"
                                    Catch
                                    End Try
                                End Try
                            Catch ex As Exception
                                ' Reached when AddRaster throws, for example because the picture
                                ' file is absent.
                                MsgBox("Не получилось вставить разрез!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                Exit Sub
                            End Try

                            ' The success toast appears only after AddRaster succeeded. Its own
                            ' Try keeps a toast failure from affecting the inserted image.
                            Try
                                Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                                toast.Height = rng.Next(100, 100)
                                toast.Show()
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception
                            Exit Sub
                        End Try
                    Else
                        ' vari is empty when no group matched or the lookup threw, as well as when
                        ' column 4 was empty.
                        MsgBox("Для данного разреза не выбрана картинка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                        Exit Sub
                    End If
                Else
                    ' Reached for block references with any other effective name.
                    Try
                        ' Other blocks get a toast but no Exit Sub. The method still returns,
                        ' because nothing follows this If.
                        Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception

                    End Try
                End If
            Else
                ' Only polylines and multilines are read through extended data; every other entity
                ' type gets a toast.
                If ent.ObjectName = "AcDbPolyline" Or ent.ObjectName = "AcDbMline" Then
                    ' If the entity has no "KVL_proekt" extended data, or fewer than five items,
                    ' indexing XDataType throws and the matching Catch shows the "select cable
                    ' line" toast.
                    Try
                        Dim XDataType As Object = Nothing
                        Dim XDataValue As Object = Nothing
                        ' GetXData fills its second argument with type codes and its third with
                        ' values. So XDataType receives the values here, and element 4 is read as
                        ' the variant text.
                        ent.GetXData("KVL_proekt", XDataValue, XDataType)
                        Dim shSTR As String = ""
                        Dim vari As String = ""
                        ' ToString is applied to the item before the test, but Substring and
                        ' IndexOf are then called on the late-bound item itself.
                        If XDataType(4).ToString.Contains("#") Then
                            shSTR = XDataType(4).Substring(0, XDataType(4).IndexOf("#"))
                        Else
                            shSTR = ""
                        End If

                        ' Polylines and multilines use the same record layout and
                        ' first-matching-layer rule as the block branches.
                        Try
                            Dim massS1() As String = MASSIVPAM.Split("#")
                            For r As Integer = 0 To massS1.Length - 1
                                Dim massS2() As String = massS1(r).Split("^")
                                If ent.Layer = massS2(0) Then
                                    Dim massS3() As String = massS2(1).Split("*")
                                    ' Same six-field grouping as for blocks; polylines always use
                                    ' slot 1 with kind "Открытая траншея".
                                    For i As Double = 0 To massS3.Length / 6 - 1
                                        If massS3(i * 6) = shSTR Then
                                            ' The specification always comes from slot 1 here,
                                            ' whatever the element's actual layout.
                                            Dim specc As String = massS3(i * 6 + 1)
                                            If specc = "" Then
                                                MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                Exit Sub
                                            End If
                                            Dim naidenaSpec As Integer = 0
                                            For ppp As Integer = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                                                If Первоначальная_База.DataGridView8.Item(1, ppp).Value = specc And Первоначальная_База.DataGridView8.Item(2, ppp).Value = "Открытая траншея" Then
                                                    vari = Первоначальная_База.DataGridView8.Item(4, ppp).Value
                                                    naidenaSpec = 1
                                                    Exit For
                                                End If
                                            Next
                                            If naidenaSpec = 1 Then
                                            Else
                                                MsgBox("Такого варианта нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                                Exit Sub
                                            End If
                                            Exit For
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        ' As in the block branch, a missing or empty file name from column 4 gives
                        ' the "no picture" message instead of an insert.
                        If vari <> "" Then
                            vari = Application.StartupPath & "\Картинки\" & vari
                            Dim NP(2) As Double
                            Try
                                ' Cancelling the point pick throws and exits silently through the
                                ' Catch below.
                                NP = Activdoc.Utility.GetPoint(, "Укажите точку вставки разреза!")
                                ' The picked elevation is dropped, so the raster lies at Z = 0.
                                NP(2) = 0
                                Dim RR
                                Try
                                    ' AddRaster takes the file path, the insertion point, the
                                    ' scale factor 100 and the rotation 0.
                                    RR = Activdoc.ModelSpace.AddRaster(vari, NP, 100, 0)
                                    Dim _EnTT As Object = RR
                                    Try
                                        ' Same create-and-retry layer handling as for block
                                        ' references.
                                        _EnTT.layer = "Кабель_Разрез"
                                    Catch
                                        Try
                                            Dim NewLayer As Object = Activdoc.Layers.Add("Кабель_Разрез")
                                            _EnTT.layer = "Кабель_Разрез"
                                        Catch
                                        End Try
                                    End Try
                                Catch ex As Exception
                                    ' The command ends here with no image, and the success toast
                                    ' is skipped.
                                    MsgBox("Не получилось вставить разрез!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                                    Exit Sub
                                End Try

                                Try
                                    ' The success toast is reached only after the raster was
                                    ' added, whether or not the layer assignment worked.
                                    Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                                    toast.Height = rng.Next(100, 100)
                                    toast.Show()
                                Catch ex As Exception

                                End Try

                            Catch ex As Exception
                                ' An error here, mainly from a cancelled point pick, ends the
                                ' command without a message.
                                Exit Sub
                            End Try
                        Else
                            MsgBox("Для данного разреза не выбрана картинка!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                            Exit Sub
                        End If

                    Catch ex As Exception
                        ' This Catch also receives errors from the extended-data read, so a
                        ' polyline without project data gets the same toast as a wrong entity.
                        Try
                            Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                            toast.Height = rng.Next(100, 100)
                            toast.Show()
                        Catch ex1 As Exception

                        End Try

                        Exit Sub
                    End Try
                Else
                    ' Entities that are neither block references, polylines nor multilines end
                    ' here after the toast.
                    Try
                        Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Выберите кабельную линию!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception

                    End Try
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try


    End Sub
End Class
