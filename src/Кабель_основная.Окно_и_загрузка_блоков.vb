' Snaps the form to screen edges and loads a cable drawing template. WndProc rewrites a pending
' window position before default handling, InsertBlock1 chooses the template path for InsertBlock,
' and TabShow adds or removes tab pages.
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = ALink_INTEGER And Первоначальная.OKNO = 1 Then
            ' The rectangle is read past two pointer-sized fields as X, Y, width, height.
            Dim frm As Rectangle = CType(PtrToStructure(New IntPtr(m.LParam.ToInt64() + IntPtr.Size * 2), GetType(Rectangle)), Rectangle)
            Dim s As Rectangle = Screen.FromRectangle(frm).WorkingArea
            ' An edge snaps when it lies at most DISTANCE inside the working area or beyond it; Y
            ' is written four bytes after X.
            If Not frm.X > s.Left + DISTANCE Then WriteInt32(m.LParam, IntPtr.Size * 2, s.Left)
            ' Checked after the left edge, so a window wider than the working area ends up
            ' right-aligned.
            If Not frm.X + frm.Width < s.Right - DISTANCE Then WriteInt32(m.LParam, IntPtr.Size * 2, s.Right - frm.Width)
            If Not frm.Y > s.Top + DISTANCE Then WriteInt32(m.LParam, IntPtr.Size * 2 + 4, s.Top)
            If Not frm.Y + frm.Height < s.Bottom - DISTANCE Then WriteInt32(m.LParam, IntPtr.Size * 2 + 4, s.Bottom - frm.Height)
        End If
        MyBase.WndProc(m)
    End Sub

    Public Sub New()
        InitializeComponent()
        BackgroundWorker2.WorkerSupportsCancellation = True
    End Sub

    Public Sub InsertBlock1()
        Try
            ' put1 is joined directly to the file name, so it must end with a separator.
            If File.Exists(put1 & "Шаблон_кабель.dwg") Then
                InsertBlock(put1 & "Шаблон_кабель.dwg", 0)
            Else
                InsertBlock(Application.StartupPath & "\Файлы\" & "Шаблон_кабель.dwg", 0)
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub InsertBlock(ByVal blockpath As String, ByVal rotation As Double)
        Try
            Dim Insertionpoint(2) As Double
            Dim oBlockReference
            Dim rot = rotation
            rot = rotation * 3.141592 / 180
            Insertionpoint(0) = 0 ' .X
            Insertionpoint(1) = 0 ' .Y
            Insertionpoint(2) = 0 ' .Z
            oBlockReference = Activdoc.ModelSpace.InsertBlock(Insertionpoint, blockpath, 1.0, 1.0, 1.0, 0.0)
            ' The reference is removed right after insertion; any exception is swallowed.
            oBlockReference.delete()
        Catch ex As System.Exception
        End Try
    End Sub
    Public Sub TabShow(ByVal TabControlName As System.Windows.Forms.TabControl, ByVal TabPageName As System.Windows.Forms.Control, ByVal ShowHide_True_False As Boolean, Optional ByVal Index As Integer = 0)
        If ShowHide_True_False = True Then
            ' Both branches are guarded by Contains, so repeating a call changes nothing.
            If Not TabControlName.Contains(TabPageName) Then
                TabControlName.TabPages.Insert(Index, TabPageName)
            End If
        ElseIf ShowHide_True_False = False Then
            If TabControlName.Contains(TabPageName) Then
                TabControlName.TabPages.Remove(TabPageName)
            End If
        End If
    End Sub
End Class
