' Handles three toolbar buttons of the cable route editor form. One collapses or restores the
' first pane of the main splitter. One docks the window as a full-width strip along the bottom of
' the primary screen and pins it above other windows through the Win32 SetWindowPos call. One
' rolls the open drawing back with an UNDO Back command and resets the editor's grids, filters and
' check boxes to their starting state. Each handler wraps its work in an outer Try block that
' discards exceptions, so an unexpected error ends it without a message.
Imports System.Runtime.InteropServices

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' МЕТОД ДЛЯ РАЗВОРОТА СПЛИТА!!!!!!!!!!!!!
    ''' </summary>
    Private Sub ToolStripButton20_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton20.Click
        Try
            ' Inverting the flag toggles the pane, so repeated clicks alternate between hidden and
            ' shown, and the other panel fills the freed space.
            If SplitContainer1.Panel1Collapsed = False Then
                SplitContainer1.Panel1Collapsed = True
            Else
                SplitContainer1.Panel1Collapsed = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    '###АКТИВНОСТЬ ОКНА ПРИЛОЖЕНИЯ ПОВЕРХ ВСЕХ ОКОН
    <DllImport("user32.dll", EntryPoint:="SetWindowPos", CharSet:=CharSet.Auto, CallingConvention:=CallingConvention.StdCall)>
    Public Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Int32, ByVal Y As Int32, ByVal cx As Int32, ByVal cy As Int32, ByVal uFlags As Int32) As Boolean
    End Function
    ''' <summary>
    ''' A second import of the same user32 function that differs only in taking the flags as UInt32;
    ''' the integer literals in the call below match the Int32 form exactly.
    ''' </summary>
    Public Declare Function SetWindowPos Lib "user32.dll" (ByVal hWnd As IntPtr,
ByVal hWndInsertAfter As IntPtr,
ByVal X As Integer,
ByVal Y As Integer,
ByVal W As Integer,
ByVal H As Integer,
ByVal uFlags As UInt32) As Boolean

    Private Sub ToolStripButton21_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton21.Click
        Try
            Try
                'переводим В НОРМАЛЬНОЕ состояние
                WindowState = FormWindowState.Normal

                'задаём нужные координаты и размеры:
                Me.Height = 554
                ' Width fills the working area, Top puts the bottom edge on the working area's
                ' height, and Left becomes zero. For example, with a 1920 by 1040 working area the
                ' form sits at 0, 486 and is 1920 by 554.
                Me.Width = Screen.PrimaryScreen.WorkingArea.Width
                Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
                Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width


                ' Forces a form to be on top of all other windows.
                TopMost = True

                '### АКТИВНОСТЬ ОКНА ПРИЛОЖЕНИЯ ПОВЕРХ ВСЕХ ОКОН
                Me.BringToFront()

                ' Flags value 3 combines SWP_NOSIZE and SWP_NOMOVE, so the zero position and size
                ' arguments are ignored and only the Z order changes, keeping the placement set
                ' above.
                SetWindowPos(Me.Handle, HWND_TOPMOST, 0, 0, 0, 0, 3)
                Me.Update()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton22.Click
        Try
            ' The whole rollback runs only when OTM equals 1; otherwise the click does nothing.
            If OTM = 1 Then
                Dim Otvet As MsgBoxResult
                Dim TextC As String
                Dim Caption As String
                Dim Buttons As MsgBoxStyle
                TextC = "Вы уверены, что хотите ОТМЕНИТЬ все изменения???"
                Buttons = MsgBoxStyle.YesNoCancel
                Caption = "Сообщение"

                Otvet = MsgBox(TextC, Buttons +
                               MsgBoxStyle.Question + TopMostMsg, Caption)

                ' Only a Yes answer reaches the Else branch; choosing No, Cancel or closing the
                ' box leaves the drawing and the form untouched.
                If Otvet = MsgBoxResult.No Or Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Then
                Else
                    '### ВЫПОЛНЯЕМ скрипт в АКАДЕ
                    Dim ActivN As Integer = 0
                    Кабель_основная.FunCADminus(ActivN, AcadApp)
                    ' If ActivN is 1 after the call, the rollback stops before the drawing is
                    ' touched.
                    If ActivN = 1 Then
                        Exit Sub
                    End If
                    '### Попробуем активировать сам АКАД##################### 
                    Try
                        'Акад есть. Но есть ли активный чертеж в нем
                        Activdoc.Activate
                    Catch ex As Exception
                        ' A failed activation is treated as a closed drawing. The file name is
                        ' recovered by stripping the editor's caption prefix from the form title,
                        ' and no command is sent.
                        MsgBox("Файл: " + Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        Exit Sub
                    End Try
                    '##########################################################
                    Activdoc.SendCommand("_UNDO" + vbCr + "_B" + vbCr)
                    '####### Сделаем вид как НОВЫЙ файл
                    Try
                        ' Puts the form back in the state of a freshly opened file. An exception
                        ' anywhere here skips the remaining resets, yet the success message below
                        ' is still shown.
                        Button6.Text = "ОТКРЫТЬ ПРОВЕРКУ ФАЙЛА"
                        SplitContainer3.Panel2Collapsed = True '- это тот сплит контейнер, где табличка NoConnect
                        SplitContainer2.Panel2Collapsed = True '- это то окошко где словарные выноски по НАЗНАЧЕНИЮ
                        ToolStripButton19.Text = "Редактор выноски МУФТЫ"

                        ToolStripButton19.Image = My.Resources.Редактировать.ToBitmap
                        DataGridView1.Visible = False
                        DataGridView1.Rows.Clear()

                        DataGridView4.Rows.Clear()
                        DataGridView1.RowCount = 0
                        DataGridView1.Refresh()
                        ' Requires ComboBox3 to hold at least one item; with none, setting index 0
                        ' throws, and the filter and check box resets after it are skipped.
                        ComboBox3.SelectedIndex = 0
                        '#######################################################################
                        ComboBox1.Items.Clear()
                        ComboBox1.Items.Add("!Все")
                        ComboBox1.Text = "!Все"
                        '#######################################################################
                        ComboBox2.Items.Clear()
                        ComboBox2.Items.Add("!Все")
                        ComboBox2.Text = "!Все"
                        '#######################################################################
                        ComboBox4.Items.Clear()
                        ComboBox4.Items.Add("!Все")
                        ComboBox4.Text = "!Все"
                        '#######################################################################
                        CheckBox2.Checked = True
                        CheckBox3.Checked = True
                        CheckBox4.Checked = True
                        CheckBox5.Checked = True
                        '#########################################################
                    Catch ex As Exception
                    End Try
                    MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
