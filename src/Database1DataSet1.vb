' Typed DataSet of Database1.sdf: the catalogues of the overhead-line side, columns in the order
' the program indexes them; its table adapters read and write the file through SqlServerCe.
Imports System.Data.SqlServerCe

''' <summary>
''' A DataSet of eight catalogue tables. Each table's columns are built from a name list, so column
''' positions follow the order of that list.
''' </summary>
Public Class Database1DataSet1
    Inherits DataSet

    Public Class Таблица
        Inherits DataTable

        ''' <summary>
        ''' names is a list of column names separated by "|". Номер becomes Integer, Фото and
        ''' Изображение провода become Byte(), and every other column is String. A repeated name
        ''' makes Columns.Add throw.
        ''' </summary>
        Public Sub New(name As String, names As String)
            MyBase.New(name)
            For Each c In names.Split("|"c)
                Columns.Add(c, If(c = "Номер", GetType(Integer), If(c = "Фото" Or c = "Изображение провода", GetType(Byte()), GetType(String))))
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Lets callers write table(i) for a row, just as Count stands for Rows.Count. An index out
        ''' of range throws from Rows.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Integer) As DataRow
            Get
                Return Rows(index)
            End Get
        End Property
    End Class

    Public ReadOnly Проект As New Таблица("Проект", "Номер|Шифр|Тип|Напряжение|Тяжение|Доп1|Доп2|Доп3")
    Public ReadOnly Провода_Ункомтех As New Таблица("Провода Ункомтех", "Номер|СИП|Марка провода|Наружный диаметр, мм|Масса провода, кг/км|Расшифровка СИП|Изображение провода|Изготовитель|Прочность|Сопротивление жилы|Проект|Sжилы|R0|X0|Iдоп|Sнес|ГОСТ|КЗ|Тмин|Тмакс|Тмон|Nфазных|Nнесущих|Модуль|Коэффициент|Доп1|Доп2|Доп3")
    Public ReadOnly Опора As New Таблица("Опора", "Номер|Имя|Тип|Цепь|Стойка|Nст|Hст|gст|Sст|Угол|Фото|Проект|Спецификация|Картинка|Выбор|Оттяжка|Дополнение|Провод|Дополнительно1|Дополнительно2|Доп_ спецификация|Ссылка|Оборудование|Доп1|Доп2|Доп3")
    Public ReadOnly _Стойка_ж_б As New Таблица("Стойка ж/б", "Номер|Марка|Тип|L|V|m|Изгиб|Морозостойкость|Водонепроницаемость|Фото|Типаж|Изготовитель|ГОСТ")
    Public ReadOnly Каталог As New Таблица("Каталог", "Номер|Позиция|Имя|Назначение|Масса|Нагрузка|Тип|Фото|Спецификация1|Спецификация2|Производитель|Файл|ГОСТ|Еденица|Аналог|Напряжение|Провод|Ответвление|СТО|История|ДОП1|ДОП2|ДОП3")
    ''' <summary>
    ''' Поля(16) gives Номер followed by Поле1 to Поле16, which is 17 columns in all.
    ''' </summary>
    Public ReadOnly Каталог_для_КЛ As New Таблица("Каталог_для_КЛ", Поля(16))
    Public ReadOnly Кабель As New Таблица("Кабель", Поля(43))
    Public ReadOnly Траншея As New Таблица("Траншея", Поля(3))

    Public Sub New()
        ' The tables join Tables in this order, and their names are all different, as the DataSet
        ' requires.
        Tables.AddRange({Проект, Провода_Ункомтех, Опора, _Стойка_ж_б, Каталог, Каталог_для_КЛ, Кабель, Траншея})
    End Sub

    ' "Номер|Поле1|…|ПолеN": the tables whose column names no designer gives.
    Private Shared Function Поля(n As Integer) As String
        ' Range(1, n) yields 1 to n, so Поля(3) is "Номер|Поле1|Поле2|Поле3" and Поля(0) is just
        ' "Номер".
        Return "Номер" & String.Concat(Enumerable.Range(1, n).Select(Function(i) "|Поле" & i))
    End Function
End Class

Namespace Database1DataSet1TableAdapters

    ' Reads and writes the Database1.sdf table named as the DataTable it is given.
    Public Class Адаптер
        ''' <summary>
        ''' When this is False, Fill keeps the existing rows and adds the read rows to them.
        ''' </summary>
        Public Property ClearBeforeFill As Boolean = True

        Public Function Fill(dataTable As DataTable) As Integer
            If ClearBeforeFill Then dataTable.Clear()
            Using cn As New SqlCeConnection(My.Settings.Database1ConnectionString)
                ' The table name is wrapped in brackets so that names with spaces or a slash, such
                ' as "Провода Ункомтех" or "Стойка ж/б", still form a valid query. The adapter
                ' opens and closes the connection itself, and the method returns the number of
                ' rows added.
                Return New SqlCeDataAdapter("SELECT * FROM [" & dataTable.TableName & "]", cn).Fill(dataTable)
            End Using
        End Function

        Public Function Update(dataTable As DataTable) As Integer
            Using cn As New SqlCeConnection(My.Settings.Database1ConnectionString)
                Dim da As New SqlCeDataAdapter("SELECT * FROM [" & dataTable.TableName & "]", cn)
                ' Creating the builder gives the adapter its INSERT, UPDATE and DELETE commands,
                ' which are generated from the SELECT. Update then writes each changed row and
                ' returns how many were affected.
                Dim cb As New SqlCeCommandBuilder(da)
                Return da.Update(dataTable)
            End Using
        End Function
    End Class

    ''' <summary>
    ''' These adapters add nothing to Адаптер. The table they touch is set only by the DataTable
    ''' passed in, so an adapter of one name works on any table it is given.
    ''' </summary>
    Public Class ПроектTableAdapter : Inherits Адаптер : End Class
    Public Class Провода_УнкомтехTableAdapter : Inherits Адаптер : End Class
    Public Class ОпораTableAdapter : Inherits Адаптер : End Class
    Public Class Стойка_ж_бTableAdapter : Inherits Адаптер : End Class
    Public Class КаталогTableAdapter : Inherits Адаптер : End Class
    Public Class Каталог_для_КЛTableAdapter : Inherits Адаптер : End Class
    Public Class КабельTableAdapter : Inherits Адаптер : End Class
    Public Class ТраншеяTableAdapter : Inherits Адаптер : End Class

    ''' <summary>
    ''' Holds one adapter per table along with the update settings. It has no methods, so saving is
    ''' done through each adapter's own Update.
    ''' </summary>
    Public Class TableAdapterManager
        Public Enum UpdateOrderOption
            InsertUpdateDelete
        End Enum

        Public Property UpdateOrder As UpdateOrderOption
        Public Property BackupDataSetBeforeUpdate As Boolean
        Public Property ПроектTableAdapter As ПроектTableAdapter
        Public Property Провода_УнкомтехTableAdapter As Провода_УнкомтехTableAdapter
        Public Property ОпораTableAdapter As ОпораTableAdapter
        Public Property Стойка_ж_бTableAdapter As Стойка_ж_бTableAdapter
        Public Property КаталогTableAdapter As КаталогTableAdapter
        Public Property Каталог_для_КЛTableAdapter As Каталог_для_КЛTableAdapter
        Public Property КабельTableAdapter As КабельTableAdapter
        Public Property ТраншеяTableAdapter As ТраншеяTableAdapter
    End Class

End Namespace
