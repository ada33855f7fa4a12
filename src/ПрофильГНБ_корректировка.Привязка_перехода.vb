' Binds a closed crossing (a "ГНБ" block) or a polyline picked in the open CAD drawing to this
' form, and fills the form's fields from it. The handler hides the form and asks the CAD host
' named by Кабель_основная.progIDstr (AutoCAD, NanoCAD or BricsCAD) for an entity. It then reads
' length and attribute text from the block, or only the length from a polyline. For a block it
' also sets ComboBox3 from the drawing's "ПРОЕКТ" custom property and looks near the block's far
' end for an adjoining cable or coupling block. The handle it keeps in GNBHandle decides which of
' Button3 or Button2 shows when the form comes back.
Imports System.Runtime.InteropServices
Imports System.Drawing.Text
Imports iTextSharp.text.pdf

Partial Public Class ПрофильГНБ_корректировка
    Inherits System.Windows.Forms.Form

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim ID, Title As String
        Dim Style As MsgBoxStyle
        Dim ST As MsgBoxResult
        Try
            Dim param As Integer = 0
            ' When the helper sets param to 1, the handler leaves at once and skips m7, so the
            ' form is not shown again here.
            Call Кабель_основная.FunCADminus(param, AcadApp)
            If param = 1 Then
                Exit Sub
            End If

            Try
                ' If the drawing can no longer be activated, the user is told the file named in
                ' Профиль.ToolStripLabel5 is closed. The existing binding is left as it is.
                Activdoc0.Activate()
            Catch ex As Exception
                MsgBox("Файл: " + Профиль.ToolStripLabel5.Text + " - ЗАКРЫТ!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo m7
            End Try
            ID = "Вы уверены, что хотите ПРИВЯЗАТЬ закрытый переход для определения отметок земли???"
            Style = MsgBoxStyle.YesNoCancel
            Title = "Сообщение"
            ST = MsgBox(ID, Style + MsgBoxStyle.Question + TopMostMsg, Title)
            ' Declining jumps to m7 without clearing GNBHandle, so the buttons keep reflecting any
            ' earlier binding.
            If ST = MsgBoxResult.No Or ST = MsgBoxResult.Cancel Or ST = MsgBoxResult.Abort Or ST = MsgBoxResult.Ignore Then GoTo m7
            GNBHandle = ""
            Call Кабель_основная.FunActiv()

            Dim ent = New Object
            Dim ptStart(0 To 2) As Double
            ' The form is hidden while the user picks in the drawing. Every path out except the
            ' Exit Sub above reaches MyBase.Show at m7.
            Me.Hide()
            ' These are the defaults. TextBox2 and TextBox3 are overwritten only when a block is
            ' picked.
            TextBox2.Text = "1"

            TextBox3.Text = "2"

            TextBox4.Text = ""
            TextBox7.Text = ""


            ' Each host returns the entity and pick point through slightly different out
            ' parameters. If progIDstr matches none of the three, ent stays a plain Object, and
            ' the later ObjectName access throws into the outer Catch, which clears GNBHandle.
            Try
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Dim pickPoint As Object = Nothing
                    Activdoc0.Utility.GetEntity(ent, pickPoint, "Выберите закрытый переход или полилинию!")
                    ptStart = pickPoint
                End If
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Try
                        ' Clears any existing selection so that it does not interfere with the
                        ' pick. A failure here is ignored.
                        Activdoc0.SendCommand("UnSelectAll" & vbCr)
                    Catch ex As Exception
                    End Try
                    Dim EntityVa = Nothing
                    ptStart = Nothing
                    Activdoc0.Utility.GetEntity(EntityVa, ptStart, "Выберите закрытый переход или полилинию!")
                    ent = EntityVa
                End If
                If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim ptStartnano = Nothing
                    Activdoc0.Utility.GetEntity(ent, ptStartnano, "Выберите закрытый переход или полилинию!")
                    ptStart = ptStartnano
                End If
            Catch ex As Exception
                Try
                    ' rng.Next(2000, 2000) and rng.Next(100, 100) always return 2000 and 100,
                    ' because Next with equal bounds returns that bound.
                    Dim tm As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                    tm.Show()
                Catch
                End Try
                GoTo m7
            End Try
            ' Only "ГНБ" block references and lightweight polylines are accepted. Anything else
            ' shows a toast and abandons the binding.
            If ent.ObjectName = "AcDbBlockReference" Or ent.ObjectName = "AcDbPolyline" Then
                If ent.ObjectName = "AcDbBlockReference" Then
                    If ent.EffectiveName = "ГНБ" Then
                    Else
                        Try
                            Dim tm As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                            tm.Show()
                        Catch
                        End Try
                        GoTo m7
                    End If
                End If
            Else
                Try
                    Dim tm As New ToastForm(rng.Next(2000, 2000), "Выберите закрытый переход или полилинию!") With {.Height = rng.Next(100, 100)}
                    tm.Show()
                Catch
                End Try
                GoTo m7
            End If
            If ent.ObjectName = "AcDbBlockReference" Then
                Профиль.BLOCgnbperem = 1
                Профиль.BLOCgnb = ent
                Dim attributes As Object = ent.GetAttributes
                Dim Props As Object = ent.GetDynamicBlockProperties
                ptStart = ent.Insertionpoint
                Dim TheNewPoint(0 To 2) As Double
                Props = ent.GetDynamicBlockProperties
                ' The far end of the crossing is the insertion point moved by the dynamic property
                ' at index 4 (a length) along the angle at index 5, in radians. For example, with
                ' an insertion point of (0,0), a length of 10 and an angle of 0, the result is
                ' (10,0).
                TheNewPoint(0) = ptStart(0) + Props(4).value * Math.Cos(Props(5).value)
                TheNewPoint(1) = ptStart(1) + Props(4).value * Math.Sin(Props(5).value)
                TheNewPoint(2) = 0

                TextBox8.Text = Format(Props(4).value, "0.00")
                Try
                    ' For the curved type, the width code is stripped and the text up to the first
                    ' "\P" is removed. For example, "A\PB" gives "B". The 1-, 2- and 3-bore types
                    ' read attributes 8, 9 and 10. Missing attributes are silently ignored.
                    If Props(13).value = "7) Кривое ГНБ" Then
                        Dim S2 = attributes(5).TextString.ToString.Replace("\W0.8000;", "")
                        Dim x1 As Integer = S2.IndexOf("\P")
                        Dim s3 As String = S2.Substring(0, x1)
                        TextBox8.Tag = S2.Replace(s3, "").Replace("\P", "")
                    Else
                        If Props(13).value = "1) ГНБ 1 прокол" Then TextBox8.Tag = attributes(8).TextString
                        If Props(13).value = "2) ГНБ 2 прокола" Then TextBox8.Tag = attributes(9).TextString
                        If Props(13).value = "3) ГНБ 3 прокола" Then TextBox8.Tag = attributes(10).TextString
                    End If
                Catch ex As Exception
                End Try

                ' "Z" in attribute 3 counts as an empty value.
                If attributes(3).TextString = "Z" Then
                    TextBox4.Text = ""
                    TextBox7.Text = ""
                Else
                    TextBox4.Text = attributes(3).TextString
                    TextBox7.Text = attributes(3).TextString
                End If
                TextBox2.Text = attributes(0).TextString
                Try
                    Dim proektStr = ""
                    Activdoc0.SummaryInfo.GetCustomByKey("ПРОЕКТ", proektStr)
                    Кабель_основная.MASSIVPAM = proektStr
                Catch ex As Exception
                End Try

                Try
                    Dim sloyPerehoda = ""
                    Dim ptype = ""
                    sloyPerehoda = ent.Layer
                    ' The type is the text of attribute 7 before its first "#". If there is no
                    ' "#", the type is an empty string.
                    If attributes(7).TextString.ToString.Contains("#") Then
                        ptype = attributes(7).TextString.Substring(0, attributes(7).TextString.IndexOf("#"))
                    Else
                        ptype = ""
                    End If
                    ' The project string is a list of records separated by "#". Each record has
                    ' the form layer^fields, and the fields are separated by "*" in groups of six.
                    ' For example, with "L1^A*b*c*d*e*F", a block on layer L1 with type "A"
                    ' selects "F" in ComboBox3, but only if that item exists.
                    Dim zapisiSloev = Кабель_основная.MASSIVPAM.Split("#")
                    For M1 As Integer = 0 To zapisiSloev.Length - 1
                        Dim zapisSloya = zapisiSloev(M1).Split("^")
                        If sloyPerehoda = zapisSloya(0) Then
                            Dim polyaFiderov = zapisSloya(1).Split("*")
                            For k As Double = 0 To (polyaFiderov.Length / 6) - 1
                                If polyaFiderov(k * 6) = ptype Then
                                    If ComboBox3.Items.Contains(polyaFiderov(k * 6 + 5)) Then ComboBox3.Text = polyaFiderov(k * 6 + 5)
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try


                Try
                    Dim sosedNaiden = 0
                    ' An existing set with this name is deleted first, because SelectionSets.Add
                    ' fails when the name is already in use.
                    For Each i In Activdoc0.SelectionSets
                        If i.Name = "GnbSelSet" Then
                            i.Delete()
                            Exit For
                        End If
                    Next


                    Dim gc(1) As Short, dv(1) As Object
                    gc = New Short(1) {}
                    dv = New Object(1) {}
                    ' The filter keeps only inserts (group code 0) that lie on the crossing's own
                    ' layer (group code 8).
                    gc(0) = 0 : dv(0) = "insert"
                    gc(1) = 8 : dv(1) = ent.Layer
                    Dim ss = Activdoc0.SelectionSets.Add("GnbSelSet")
                    Dim PT1 = New Double(2) {}
                    Dim PT2 = New Double(2) {}
                    PT1(0) = TheNewPoint(0) - 2 : PT1(1) = TheNewPoint(1) - 2 : PT1(2) = 0.0
                    PT2(0) = TheNewPoint(0) + 2 : PT2(1) = TheNewPoint(1) + 2 : PT2(2) = 0.0
                    ' Zooms so that the view spans from the insertion point to the far corner of
                    ' the 4×4 box around the end point. For example, with a start x of 0 and an
                    ' end x of 10, PT1.x is 8, so the zoom goes to PT2 at x 12. This keeps the
                    ' search box in view for the selection.
                    If ptStart(0) > PT1(0) Then
                        Activdoc0.Application.ZoomWindow(ptStart, PT1)
                    Else
                        Activdoc0.Application.ZoomWindow(ptStart, PT2)
                    End If

                    ss.Select(1, PT1, PT2, gc, dv)
                    ' The first cable-line or coupling block found, other than the crossing
                    ' itself, supplies the next number and the elevation.
                    For Each i In ss
                        If i.ObjectName = "AcDbBlockReference" Then
                            If i.EffectiveName = "Кабельная линия" Or i.EffectiveName = "Муфта" Then
                                If i.Handle <> ent.Handle Then
                                    attributes = i.GetAttributes
                                    TextBox3.Text = attributes(0).TextString
                                    If attributes(3).TextString <> "Z" Then TextBox7.Text = attributes(3).TextString
                                    sosedNaiden = 1
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    ' If no neighbour is found, the next number is the block's own number plus
                    ' one. For example, "5" gives 6.
                    If sosedNaiden = 0 Then TextBox3.Text = Val(TextBox2.Text) + 1
                Catch ex As Exception
                End Try
            Else
                ' A polyline supplies only its length, which fills both the text and the tag.
                TextBox8.Text = Format(ent.Length, "0.00")
                TextBox8.Tag = Format(ent.Length, "0.00")
            End If
            GNBHandle = ent.Handle
        Catch ex As Exception
            ' Any unexpected error leaves the crossing unbound.
            GNBHandle = ""
        End Try
m7:
        MyBase.Show()
        ' Button3 (bind) is shown while nothing is bound. Otherwise Button2 takes its place.
        If GNBHandle = "" Then
            Button3.Visible = True
            Button2.Visible = False
        Else
            Button3.Visible = False
            Button2.Visible = True
        End If
    End Sub
End Class
