' Lets the user draw a ground line in a power-line profile drawing inside a running CAD
' application driven over COM. The click handler picks AutoCAD, NanoCAD or BricsCAD by
' Form1.progIDstr. It stops if the application is busy or the document subject is not "Профиль
' ВЛ", then brings the CAD window forward and hides this form. Each picked point is joined to the
' previous one by a line, optionally marked with an "Отметка земли" block, and copied into
' Построение.TN, which the form Построение shares with this code.
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Security.Cryptography
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Win32 import used once the application object is obtained, to bring the CAD main window in
    ''' front of this form so the point prompts are visible.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' Runs the whole picking session; the handler leaves the drawing loop only when a call throws,
    ''' and that exception is what reopens Построение.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click

        Dim pointzif(2) As Double
        Dim pointz(2) As Double
        ' Stays Nothing when progIDstr matches none of the three program IDs; the later calls on
        ' it then throw and end in the outer Catch.
        Dim Activdoc1 = Nothing
        If Form1.progIDstr = "AutoCAD.Application" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
                Activdoc1 = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            ' Busy-state check; any error while reading the state is swallowed, so the command
            ' still proceeds.
            Try
                Dim s = AcadApp.GetAcadState
                If s.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

        End If


        If Form1.progIDstr = "NanoCAD.Application" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
                Activdoc1 = AcadApp.ActiveDocument
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                ' NanoCAD is queried through GetState here, while the AutoCAD and BricsCAD
                ' branches call GetAcadState.
                Dim s = AcadApp.GetState
                If s.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If


        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject(Form1.progIDstr)
                Activdoc1 = AcadApp.ActiveDocument
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try
            Try
                Dim s = AcadApp.GetAcadState
                If s.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception

            End Try


        End If
        ' Errors reading SummaryInfo are ignored, so only a readable subject other than "Профиль
        ' ВЛ" stops the command.
        Try
            If Activdoc1.SummaryInfo.Subject <> "Профиль ВЛ" Then
                MsgBox("Землю можно построить только в профиле ВЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Dim myproc = New Process
            If Form1.progIDstr = "AutoCAD.Application" Then
                myproc = Process.GetProcessesByName("acad")(0)
            End If
            ' If no "ncad" process exists, indexing the empty array throws and the name "nano" is
            ' tried instead; any failure here only skips the window activation.
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    myproc = Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception
                    myproc = Process.GetProcessesByName("nano")(0)
                End Try

            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                myproc = Process.GetProcessesByName("bricscad")(0)
            End If
            SetForegroundWindow(myproc.MainWindowHandle)
        Catch ex As Exception

        End Try


        Me.Hide()
        Try
            Построение.Activdoc1 = Activdoc1
            Построение.kof = 0
            pointzif = Activdoc1.Utility.GetPoint(, "Укажите начальную точку земли")
            ' The start point is flattened to Z = 0, while later points keep the Z that GetPoint
            ' returns.
            pointzif(2) = 0
            Построение.TN(0) = pointzif(0)
            Построение.TN(1) = pointzif(1)
            Построение.TN(2) = pointzif(2)
            Построение.kof = 1
            If Построение.CheckBox1.Checked = True Then
                Try
                    Dim ss1 = Activdoc1.ModelSpace.InsertBlock(pointzif, "Отметка земли", 1, 1, 1, 0)
                    Dim ob1 = ss1.GetAttributes
                    Dim dyn1 = ss1.GetDynamicBlockProperties
                    ob1(1).TextString = ""
                    ' The block's third dynamic property receives the Y coordinate, so a click at
                    ' (100, 250) stores 250, and the second attribute is cleared; insertion errors
                    ' such as a missing block definition are swallowed.
                    dyn1(2).value = pointzif(1)
                Catch ex As Exception

                End Try
            End If
            ' The condition is always true, so the loop ends only by an exception, typically when
            ' the user cancels a prompt, after which the outer Catch shows Построение.
            Do While 1 = 1
                ' Passing the previous point as base makes the prompt rubber-band from it.
                pointz = Activdoc1.Utility.GetPoint(pointzif, "Укажите следующую точку")

                Dim pp(14) As Double
                Dim ll As Object
                ' The layer is added and its colour index 3, Continuous linetype and lineweight 40
                ' are set again on every segment.
                ll = Activdoc1.Layers.Add("Профиль ВЛ_Черные отметки")
                ll.color = 3
                ll.Linetype = "Continuous"
                ll.Lineweight = 40

                Dim line1 As Object
                line1 = Activdoc1.ModelSpace.AddLine(pointzif, pointz)
                line1.layer = "Профиль ВЛ_Черные отметки"

                If Построение.CheckBox1.Checked = True Then
                    Try
                        Dim ss1 = Activdoc1.ModelSpace.InsertBlock(pointz, "Отметка земли", 1, 1, 1, 0)
                        Dim ob1 = ss1.GetAttributes
                        Dim dyn1 = ss1.GetDynamicBlockProperties
                        ob1(1).TextString = ""
                        dyn1(2).value = pointz(1)
                    Catch ex As Exception

                    End Try
                End If
                ' Copying element by element makes the just-picked point the start of the next
                ' segment and the current end stored in Построение.TN.
                pointzif(0) = pointz(0)
                pointzif(1) = pointz(1)
                pointzif(2) = pointz(2)
                Построение.TN(0) = pointzif(0)
                Построение.TN(1) = pointzif(1)
                Построение.TN(2) = pointzif(2)
            Loop

        Catch ex As Exception
            Построение.Show()
        End Try
    End Sub

End Class
