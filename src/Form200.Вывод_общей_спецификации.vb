' Hands ten category lists, each with its count, and a number to the shared routine
' Двойники.PVIVOD1, supplying the form itself and its PVIVKATEGORIA method as that routine's
' callback.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Forwards every argument unchanged and in the same order after Me and the PVIVKATEGORIA
    ''' delegate; the caller sees reassigned values only where Двойники.PVIVOD1 also declares that
    ''' parameter ByRef.
    ''' </summary>
    Public Sub PVIVOD1(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer,
                           ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object,
                           ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        Двойники.PVIVOD1(Me, AddressOf PVIVKATEGORIA, nomer, ZHB, ZHBKol, ARM, ARMKol, STAL, STALKol, ELECTROT, ELECTROTKol, MATER, MATERKol, STANDART, STANDARTKol, INSTRUMENT, INSTRUMENTKol, DEREVO, DEREVOKol, SBORUZEL, SBORUZELKol, MATPROKAT, MATPROKATKol)
    End Sub


End Class
