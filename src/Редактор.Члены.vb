Partial Public Class Редактор
    Private components As System.ComponentModel.IContainer
    Const TopMostMsg As Integer = &H1000
    ' Set to 1 by Редактор_наименование when its names are accepted.
    Public MOZHNO As Integer
    Dim Privazka As Integer

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ' Row header of row i gets its number among the visible rows.
    Sub SORTNOM(i As Integer)
        Dim n As Integer = 0
        For r = 0 To i
            If DataGridView1.Rows(r).Visible Then n += 1
        Next
        If DataGridView1.Rows(i).Visible Then DataGridView1.Rows(i).HeaderCell.Value = CStr(n)
    End Sub

    ' Equipment checkbox IND of the current row: its marker in the drawing follows the box.
    Sub OBORUD(IND As Integer, TEKST As String)
        ZNACKI1(IND, DataGridView1.CurrentCell.RowIndex)
    End Sub

    ' A row just read from its block is checked against the drawing.
    Sub PROVERCA(l As Integer, props As Object)
        IZMENENIE(l)
    End Sub

    ' True when P lies inside (or on) the triangle A, B, C in plan.
    Function IsPointInABC(A As Double(), B As Double(), C As Double(), P As Double()) As Boolean
        Dim d1 = (P(0) - B(0)) * (A(1) - B(1)) - (A(0) - B(0)) * (P(1) - B(1))
        Dim d2 = (P(0) - C(0)) * (B(1) - C(1)) - (B(0) - C(0)) * (P(1) - C(1))
        Dim d3 = (P(0) - A(0)) * (C(1) - A(1)) - (C(0) - A(0)) * (P(1) - A(1))
        Return Not ((d1 < 0 Or d2 < 0 Or d3 < 0) And (d1 > 0 Or d2 > 0 Or d3 > 0))
    End Function

    ' Elevation at P on the plane through A, B, C with elevations za, zb, zc, as text to 0.01.
    Sub Raschet(A As Double(), B As Double(), C As Double(), P As Double(), za As Double, zb As Double, zc As Double, ByRef literal As String)
        Dim d = (B(1) - C(1)) * (A(0) - C(0)) + (C(0) - B(0)) * (A(1) - C(1))
        Dim w1 = ((B(1) - C(1)) * (P(0) - C(0)) + (C(0) - B(0)) * (P(1) - C(1))) / d
        Dim w2 = ((C(1) - A(1)) * (P(0) - C(0)) + (A(0) - C(0)) * (P(1) - C(1))) / d
        literal = Format(w1 * za + w2 * zb + (1 - w1 - w2) * zc, "0.00")
    End Sub
End Class
