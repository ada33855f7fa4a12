Imports System.Runtime.InteropServices

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        ' Only this exact ProgID reattaches to AutoCAD; any other value reuses whatever AcadApp
        ' and Activdoc already hold.
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' GetActiveObject throws when no AutoCAD instance is running, so the handler stops
                ' here with a message.
                AcadApp = CreateObject(progIDstr)        'Если АвтоКАД уже запущен
                Activdoc = AcadApp.ActiveDocument  'То присоединиться к нему
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                ' A non-idle AutoCAD rejects automation calls such as zoom and point picking. An
                ' error from this check itself is ignored and the handler carries on.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        Отметка.Mykoff = 4
        ' Records the block used for the first ground point, as Mykoff 4 tells the elevation form.
        ' Button13 sets Mykoff 5 and stores into Obhandle2 instead.
        Obhandle1 = ObhandleKL


        Try
            ' With no selected block the zoom is skipped, but point picking still runs.
            If ObhandleKL <> "" Then
                Dim lPoint(2) As Double
                Dim lPoint2(2) As Double
                Dim acadobj As Object
                Dim OBJATT
                Dim OBJDYN
                Dim oBasePnt
                ' A stale or unknown handle throws here; the zoom is skipped and picking still
                ' goes ahead.
                acadobj = Activdoc.HandleToObject(ObhandleKL) 'Установка точек зума
                OBJATT = acadobj.GetAttributes
                OBJDYN = acadobj.GetDynamicBlockProperties
                oBasePnt = acadobj.Insertionpoint  'Вычисление второй точки блока
                Отметка.T0(0) = oBasePnt(0) 'Координата Х точки вставки
                Отметка.T0(1) = oBasePnt(1)  'Координата Y точки вставки
                Отметка.T0(2) = 0 'Координата Z точки вставки
                ' The zoom window is a 60 by 60 square centred on the insertion point. For
                ' insertion (100, 200) the corners are (70, 170) and (130, 230).
                lPoint(0) = oBasePnt(0) - 30   'Координата X точки нижнего левого угла
                lPoint(1) = oBasePnt(1) - 30   'Координата Y точки нижнего левого угла
                lPoint2(0) = lPoint(0) + 60    'Координата X точки верхнего правого угла
                lPoint2(1) = lPoint(1) + 60    'Координата Y точки верхнего правого угла
                Activdoc.Application.ZoomWindow(lPoint, lPoint2) 'Зум на область
            End If
        Catch Ex As Exception
        End Try

        ' The form is hidden so the user can pick in the drawing.
        Me.Hide()

        Try
            ' The timer stays off while the user picks and is turned back on only if picking
            ' fails.
            Timer1.Enabled = False
            Try
                FunActiv()
                Отметка.T1 = Activdoc.Utility.GetPoint(, "Укажите 1-ую точку земли")   'Вызов точки
                Отметка.Show()
                Отметка.Location = New Drawing.Point(Cursor.Position.X, Cursor.Position.Y)
                Отметка.kof = 1
                Отметка.Text = "Отметка земли (заполни Z - 1ой точки)"
                Отметка.TextBox1.Visible = True
                Отметка.Activate()
                Отметка.TextBox1.Select()
                Отметка.Label1.Visible = True
                Отметка.Height = 95
                Отметка.Button1.Height = 42
            Catch ex As Exception
                ' A cancelled or failed pick brings this form back instead of opening the
                ' elevation form.
                Me.Show()
                Timer1.Enabled = True
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Button14, but for the second ground point.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        If progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(progIDstr)        'Если АвтоКАД уже запущен
                Activdoc = AcadApp.ActiveDocument  'То присоединиться к нему
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        Отметка.Mykoff = 5
        Obhandle2 = ObhandleKL


        Try
            If ObhandleKL <> "" Then
                Dim lPoint(2) As Double
                Dim lPoint2(2) As Double
                Dim acadobj As Object
                Dim OBJATT
                Dim OBJDYN
                Dim oBasePnt
                acadobj = Activdoc.HandleToObject(ObhandleKL) 'Установка точек зума
                OBJATT = acadobj.GetAttributes
                OBJDYN = acadobj.GetDynamicBlockProperties
                oBasePnt = acadobj.Insertionpoint  'Вычисление второй точки блока
                Отметка.T0(0) = oBasePnt(0) 'Координата Х точки вставки
                Отметка.T0(1) = oBasePnt(1)  'Координата Y точки вставки
                Отметка.T0(2) = 0 'Координата Z точки вставки
                lPoint(0) = oBasePnt(0) - 30   'Координата X точки нижнего левого угла
                lPoint(1) = oBasePnt(1) - 30   'Координата Y точки нижнего левого угла
                lPoint2(0) = lPoint(0) + 60    'Координата X точки верхнего правого угла
                lPoint2(1) = lPoint(1) + 60    'Координата Y точки верхнего правого угла
                Activdoc.Application.ZoomWindow(lPoint, lPoint2) 'Зум на область
            End If
        Catch Ex As Exception
        End Try

        Me.Hide()

        Try
            Timer1.Enabled = False
            Try
                FunActiv()
                Отметка.T1 = Activdoc.Utility.GetPoint(, "Укажите 2-ую точку земли")   'Вызов точки
                Отметка.Show()
                Отметка.Location = New Drawing.Point(Cursor.Position.X, Cursor.Position.Y)
                Отметка.kof = 1
                Отметка.Text = "Отметка земли (заполни Z - 2ой точки)"
                Отметка.TextBox1.Visible = True
                Отметка.Activate()
                Отметка.TextBox1.Select()
                Отметка.Label1.Visible = True
                Отметка.Height = 95
                Отметка.Button1.Height = 42
            Catch ex As Exception
                Me.Show()
                Timer1.Enabled = True
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
