Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Partial Public Class Выбор_трубы
    Inherits System.Windows.Forms.Form

    ' небольшой дефект с перекрытием окна с обычным windows
    ' сохраняется расстояние от окна до края экрана при windows+стрелочки
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Если сообщение связано с изменением положения окна (WM_WINDOWPOSCHANGING)
        ' и основное окно = Первоначальная
        If m.Msg = 70 And Первоначальная.OKNO = 1 Then
            ' Получаем область, которую займет окно (и меняем ее, если надо)
            Dim windowRec As Rectangle = DirectCast(Marshal.PtrToStructure(New IntPtr(m.LParam.ToInt64() + IntPtr.Size * 2), GetType(Rectangle)), Rectangle)
            ' Получаем рабочий стол
            Dim desktopRec As Rectangle = Screen.FromRectangle(windowRec).WorkingArea
            ' Случай выхода за левую границу
            If windowRec.X <= desktopRec.Left + DISTANCE Then
                ' Window edits go straight into the WINDOWPOS block that LParam points to, before
                ' MyBase.WndProc runs, so the move already uses them. X sits after the two handle
                ' fields, at IntPtr.Size * 2 bytes in. A window whose left edge comes within
                ' DISTANCE of the working area, or past it, is snapped flush to that edge.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, desktopRec.Left)
            End If
            ' Случай выхода за правую границу
            If windowRec.X + windowRec.Width >= desktopRec.Right - DISTANCE Then
                ' windowRec was read before the left write, so this test still sees the requested
                ' X. If the window is too wide for both tests to pass, this write runs second and
                ' wins. Example: Right 1920, width 800 gives X = 1120.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2, desktopRec.Right - windowRec.Width)
            End If
            ' Случай выхода за верхнюю границу
            If windowRec.Y <= desktopRec.Top + DISTANCE Then
                ' Y is the 32-bit field right after X, hence the extra 4 bytes. A window within
                ' DISTANCE of the top, or above it, is snapped flush to the top.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, desktopRec.Top)
            End If
            ' Случай выхода за нижнюю границу
            If windowRec.Y + windowRec.Height >= desktopRec.Bottom - DISTANCE Then
                ' This runs after the top test, so a window taller than the working area ends up
                ' aligned to the bottom. Example: Bottom 1040, height 600 gives Y = 440.
                Marshal.WriteInt32(m.LParam, IntPtr.Size * 2 + 4, desktopRec.Bottom - windowRec.Height)
            End If
        End If
        ' Вызываем обычную обработку
        MyBase.WndProc(m)
    End Sub

End Class
