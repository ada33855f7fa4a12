Partial Public Class Form2
    ' PVIVOD1 as in its twin Form200 (Form200.Вывод_общей_спецификации.vb), writing this form's DataGridView5; the body is in Двойники.
    Public Sub PVIVOD1(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        Двойники.PVIVOD1(Me, AddressOf PVIVKATEGORIA, nomer, ZHB, ZHBKol, ARM, ARMKol, STAL, STALKol, ELECTROT, ELECTROTKol, MATER, MATERKol, STANDART, STANDARTKol, INSTRUMENT, INSTRUMENTKol, DEREVO, DEREVOKol, SBORUZEL, SBORUZELKol, MATPROKAT, MATPROKATKol)
    End Sub
End Class
