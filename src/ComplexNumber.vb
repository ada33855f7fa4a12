''' <summary>
''' Holds a complex number in two public Double fields. Each operation returns a new ComplexNumber
''' and leaves both operands unchanged. The Double overloads treat their argument as a real number.
''' </summary>
Public Class ComplexNumber
    Public Real, Imaginary As Double
    Public Sub New(re As Double, im As Double)
        Real = re : Imaginary = im
    End Sub
    Public Function Add(o As ComplexNumber) As ComplexNumber
        Return New ComplexNumber(Real + o.Real, Imaginary + o.Imaginary)
    End Function
    Public Function Add(d As Double) As ComplexNumber
        Return New ComplexNumber(Real + d, Imaginary)
    End Function
    Public Function Multiply(o As ComplexNumber) As ComplexNumber
        ' Uses (a+bi)(c+di) = (ac−bd) + (ad+bc)i; for example, (1+2i)(3+4i) gives −5+10i.
        Return New ComplexNumber(Real * o.Real - Imaginary * o.Imaginary, Real * o.Imaginary + Imaginary * o.Real)
    End Function
    Public Function Multiply(d As Double) As ComplexNumber
        Return New ComplexNumber(Real * d, Imaginary * d)
    End Function
    Public Function DivideBy(o As ComplexNumber) As ComplexNumber
        ' m is the squared modulus of o, and the result is this number times the conjugate of o,
        ' divided by m. For example, (1+2i)/(1+i) has m = 2 and gives 1.5+0.5i. If o is zero, m is
        ' 0 and Double division yields NaN or Infinity rather than throwing.
        Dim m As Double = o.Real * o.Real + o.Imaginary * o.Imaginary
        Return New ComplexNumber((Real * o.Real + Imaginary * o.Imaginary) / m, (Imaginary * o.Real - Real * o.Imaginary) / m)
    End Function
End Class
