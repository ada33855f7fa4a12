Partial Public Class Form2
    ''' <summary>Largest sag and the load of the governing case (mechanical calculation).</summary>
    Public fmax As Double, Vm As Double
End Class
