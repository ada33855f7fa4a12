' Fills and shows the Информация1 wire card from catalog grids held on Первоначальная_База, and
' stores short project strings in the drawing's named dictionary. INFOKATALOGPR1 takes the combo
' choices from the current row of DataGridView1, picks the project column through
' Первоначальная_База.DataGridView1, then copies the matching catalog row of DataGridView5 into a
' 16-row property grid. GetMainDictionary opens or creates the dictionary under MyPropertyKey in
' Activdoc. SaveDATA and GetDATA both go through it and treat an xrecord as eleven slots: slot 0
' an integer and slots 1 to 10 strings addressed by Nom. GetCustomXRecordDataDinamicBindingAcad
' instead reads an entity's own extension dictionary through late binding.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

#Region "Extension dictionary stuff..."


#End Region

    ''' <summary>
    ''' ima must equal catalog column 1 and column 2 joined by one space, for example type "СИП-2"
    ''' and section "3x50" give "СИП-2 3x50". PROEKT selects which flag of column 10 must be "1",
    ''' and kof is handed to the card unchanged.
    ''' </summary>
    Public Sub INFOKATALOGPR1(ima As String, zavod As String, kof As Integer, PROEKT As String)
        Try
            ' If there is no current row or its first cell is not a combo cell, the catch skips
            ' the clear, so ComboBox2 keeps its old list; otherwise the items are copied one by
            ' one so the card offers the same choices as the grid.
            Dim a As DataGridViewComboBoxCell = Me.DataGridView1.Item(0, Me.DataGridView1.CurrentRow.Index)
            Информация1.ComboBox2.Items.Clear() 'чистим список
            For i As Integer = 0 To a.Items.Count - 1
                Информация1.ComboBox2.Items.Add(a.Items.Item(i))
            Next i
        Catch ex As Exception
        End Try
        Информация1.ComboBox2.Text = Me.DataGridView1.Rows(Me.DataGridView1.CurrentRow.Index).Cells(0).Value
        '_________________________________________________________________________________________________________________________
        Dim nomm As Integer = 0
        ' nomm stays 0 when no project row matches PROEKT, so the first project's flag is then
        ' used.
        Try
            For i As Integer = 0 To Первоначальная_База.DataGridView1.Rows.Count - 1
                If Первоначальная_База.DataGridView1.Item(1, i).Value.ToString = PROEKT Then
                    nomm = i
                    Exit For
                End If
            Next i
        Catch ex As Exception
        End Try
        Try
            For i As Integer = 0 To Первоначальная_База.DataGridView5.Rows.Count - 1
                ' Column 10 holds one flag per project separated by "^", indexed by the project
                ' row found above. An empty cell or any other error anywhere in the loop ends the
                ' whole search through the catch and leaves the card's grid as it was.
                Dim nt As String() = Первоначальная_База.DataGridView5.Item(10, i).Value.ToString.Split("^")
                ' With AndAlso, nt(nomm) is evaluated only for the row whose name matches, so other
                ' rows with fewer flags than nomm + 1 do not end the search.
                If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString + " " + Первоначальная_База.DataGridView5.Item(2, i).Value.ToString = ima AndAlso nt(nomm) = "1" Then
                    Информация1.RichTextBox1.Text = Первоначальная_База.DataGridView5.Item(5, i).Value.ToString
                    Информация1.DataGridView1.Rows.Clear()
                    Информация1.DataGridView1.RowCount = 16
                    Информация1.DataGridView1.Item(0, 0).Value = "Масса провода, кг/км"
                    Информация1.DataGridView1.Item(1, 0).Value = Первоначальная_База.DataGridView5.Item(4, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 1).Value = "Наружный диаметр провода, мм"
                    Информация1.DataGridView1.Item(1, 1).Value = Первоначальная_База.DataGridView5.Item(3, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 2).Value = "Завод-изготовитель"
                    Информация1.DataGridView1.Item(1, 2).Value = Первоначальная_База.DataGridView5.Item(7, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 3).Value = "Допустимый ток нагрузки, А"
                    Информация1.DataGridView1.Item(1, 3).Value = Первоначальная_База.DataGridView5.Item(14, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 4).Value = "Допустимый ток КЗ, кА"
                    Информация1.DataGridView1.Item(1, 4).Value = Первоначальная_База.DataGridView5.Item(17, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 5).Value = "Удельное активное сопротивление, Ом/км:"
                    Информация1.DataGridView1.Item(1, 5).Value = Первоначальная_База.DataGridView5.Item(12, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 6).Value = "Удельное реактивное сопротивление, Ом/км:"
                    Информация1.DataGridView1.Item(1, 6).Value = Первоначальная_База.DataGridView5.Item(13, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 7).Value = "Прочность при растяжении жилы, кН:"
                    Информация1.DataGridView1.Item(1, 7).Value = Первоначальная_База.DataGridView5.Item(8, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 8).Value = "Максимальная температура эксплуатации, гр.С:"
                    Информация1.DataGridView1.Item(1, 8).Value = Первоначальная_База.DataGridView5.Item(19, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 9).Value = "Минимальная температура эксплуатации, гр.С:"
                    Информация1.DataGridView1.Item(1, 9).Value = Первоначальная_База.DataGridView5.Item(18, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 10).Value = "Минимальная температура монтажа, гр.С:"
                    Информация1.DataGridView1.Item(1, 10).Value = Первоначальная_База.DataGridView5.Item(20, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 15).Value = "ГОСТ:"
                    Информация1.DataGridView1.Item(1, 15).Value = Первоначальная_База.DataGridView5.Item(16, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 11).Value = "Количество фазных жил, шт.:"
                    Информация1.DataGridView1.Item(1, 11).Value = Первоначальная_База.DataGridView5.Item(21, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 12).Value = "Количество несущих / нулевых жил, шт.:"
                    Информация1.DataGridView1.Item(1, 12).Value = Первоначальная_База.DataGridView5.Item(22, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 13).Value = "Модуль упругости, Н/мм²:"
                    Информация1.DataGridView1.Item(1, 13).Value = Первоначальная_База.DataGridView5.Item(23, i).Value.ToString
                    Информация1.DataGridView1.Item(0, 14).Value = "Температурный коэффициент линейного расширения, гр.-1:"
                    Информация1.DataGridView1.Item(1, 14).Value = Первоначальная_База.DataGridView5.Item(24, i).Value.ToString
                    ' Row 2 holds the manufacturer written above, so the extra picture follows
                    ' that text; the rows are filled out of order, with ГОСТ in the last row, 15.
                    If Информация1.DataGridView1.Item(1, 2).Value.ToString.Contains("Zalnonix") Then
                        Информация1.PictureBox2.Visible = True
                    Else
                        Информация1.PictureBox2.Visible = False
                    End If
                    ' Only these five types set a picture; any other type keeps whatever image the
                    ' card already showed.
                    If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "СИП-1" Then Информация1.PictureBox1.Image = My.Resources.СИП_1
                    If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "СИП-2" Then Информация1.PictureBox1.Image = My.Resources.СИП_2
                    If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "СИП-3" Then Информация1.PictureBox1.Image = My.Resources.СИП_3
                    If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "СИП-4" Then Информация1.PictureBox1.Image = My.Resources.СИП_4
                    If Первоначальная_База.DataGridView5.Item(1, i).Value.ToString = "АС" Then Информация1.PictureBox1.Image = My.Resources.Провод_АС
                    ' Only the first matching row is shown.
                    Exit For
                End If
            Next i
        Catch ex As Exception
        End Try
        Информация1.DataGridView1.CurrentCell = Nothing
        Информация1.DataGridView1.ClearSelection()
        Информация1.provod = kof
        Информация1.Show(Me)
    End Sub

#Region "Handling of the extension dictionary and the record..."


    ''' <summary>
    ''' Returns Object through implicit typing.
    ''' </summary>
    Public Function GetMainDictionary()
        On Error GoTo err_

        Dim _Dictionary = Activdoc.Dictionaries(MyPropertyKey)

        On Error GoTo 0

        GetMainDictionary = _Dictionary
        Exit Function

' When indexing the collection fails because the key is absent, the handler adds the dictionary
' and Resume reruns the failed lookup, which then finds it; an error raised inside the handler
' itself goes to the caller.
err_:
        If _Dictionary Is Nothing Then
            _Dictionary = Activdoc.Dictionaries.Add(MyPropertyKey)
        End If

        Resume

        GetMainDictionary = _Dictionary

    End Function


    ''' <summary>
    ''' Writes STROKA into slot Nom of the xrecord XRName and keeps the other nine string slots. A
    ''' Nom outside 1 to 10 stores nothing new, and the ByRef arguments are never changed.
    ''' </summary>
    Public Sub SaveDATA(ByRef XRName As String, ByRef STROKA As String, ByVal Nom As Integer)

        Dim _Dictionary, _XRecord As Object

        ' Eleven entries, indexes 0 to 10, written together in one call below.
        Dim _DXFCodes(10) As Short
        Dim _DataValues(10) As Object

        _Dictionary = GetMainDictionary()

        If _Dictionary Is Nothing Then
            MsgBox("Не удалось сохранить в документе основные данные проекта!")
        Else

            ' Get the xrecord, or add it if it doesn't exist yet

            _XRecord = _Dictionary.AddXRecord(XRName)

            ' Slot 0 is always the integer 10, whatever was stored there before.
            _DXFCodes(0) = ALink_INTEGER
            _DataValues(0) = 10

            Dim _OldCodes(10) As Short
            Dim _OldValues(10) As Object
            Dim _Read As Integer = 0

            ' And read the data

            Try
                ' The earlier contents are read back after AddXRecord; if that read throws, _Read
                ' stays 0. Example: old slots 1 to 3 "a", "b", "c" with Nom = 2 and STROKA = "x"
                ' give "a", "x", "c", and slots 4 to 10 are copied as stored.
                Dim _OldRecord As Object = _Dictionary.Item(XRName)
                _OldRecord.GetXRecordData(_OldCodes, _OldValues)
                _Read = 1
            Catch ex As Exception
            End Try

            If _Read = 1 Then
                For item As Integer = 1 To 10
                    If item = Nom Then
                        _DXFCodes(Nom) = 5
                        _DataValues(Nom) = STROKA
                    Else
                        _DXFCodes(item) = 5
                        _DataValues(item) = _OldValues(item)
                    End If
                Next
            Else
                ' Without a readable old record, every slot other than Nom becomes an empty
                ' string.
                For item As Integer = 1 To 10
                    If item = Nom Then
                        _DXFCodes(Nom) = 5
                        _DataValues(Nom) = STROKA
                    Else
                        _DXFCodes(item) = 5
                        _DataValues(item) = ""
                    End If
                Next
            End If

            ' Write back the data

            _XRecord.SetXRecordData(_DXFCodes, _DataValues)
        End If

    End Sub

    ''' <summary>
    ''' Reads slot Nom of the xrecord named by the member XRName rather than by an argument. On any
    ''' failure, such as a missing record or Nom above 10, the catch leaves STROKA as the caller
    ''' passed it.
    ''' </summary>
    Public Sub GetDATA(ByRef STROKA As String, ByVal Nom As Integer)

        Try
            Dim _Dictionary, _XRecord As Object
            Dim _DXFCodes(10) As Short
            Dim _DataValues(10) As Object

            ' Lets try to retrieve our extension dictionary
            _Dictionary = GetMainDictionary()

            If _Dictionary Is Nothing Then
                MsgBox("Не найден словарь " & MyPropertyKey)
                Exit Sub
            End If

            ' If the retrieval of the extension dictionary succeeds, lets get the xrecord:

            _XRecord = _Dictionary.Item(XRName)

            _XRecord.GetXRecordData(_DXFCodes, _DataValues)

            ' Nom = 0 returns slot 0, the integer SaveDATA writes, converted to text.
            STROKA = _DataValues(Nom)
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Works on any object exposing late-bound HasExtensionDictionary, GetExtensionDictionary and
    ''' Database members. A missing MyPropertyKey entry throws to the caller, because there is no
    ''' handler here.
    ''' </summary>
    Public Shared Function GetCustomXRecordDataDinamicBindingAcad(ByVal obj As Object) As String

        Dim acDB, xRecord
        Dim _Dictionary As Object
        Dim dxfCodes As Object = Nothing
        Dim dataValues As Object = Nothing

        acDB = obj.Database

        If obj.HasExtensionDictionary Then
            _Dictionary = obj.GetExtensionDictionary
            xRecord = _Dictionary.GetObject(MyPropertyKey)
            xRecord.GetXRecordData(dxfCodes, dataValues)

            ' Only the first value is returned. The result is empty when the entity has no
            ' extension dictionary, or when the values do not come back as an object array or come
            ' back empty.
            Dim a As Object() = TryCast(dataValues, Object())
            If a IsNot Nothing AndAlso a.Length > 0 Then
                Return a(0).ToString
            End If
        End If

        Return String.Empty

    End Function

#End Region


End Class
