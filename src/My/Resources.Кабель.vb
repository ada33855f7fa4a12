Namespace My.Resources
    ' Blank placeholder images the cable-line screens read.
    Friend Module Кабель_ресурсы
        Friend ReadOnly Property Back As Icon = SystemIcons.Application
        Friend ReadOnly Property Forward As Icon = SystemIcons.Application
        Friend ReadOnly Property button_ok_9181 As Bitmap = New Bitmap(16, 16)
        Friend ReadOnly Property photo As Bitmap = New Bitmap(16, 16)
        Friend ReadOnly Property Провод_АС As Bitmap = New Bitmap(16, 16)
        Friend ReadOnly Property СИП_1 As Bitmap = New Bitmap(16, 16)
        Friend ReadOnly Property СИП_2 As Bitmap = New Bitmap(16, 16)
        Friend ReadOnly Property СИП_3 As Bitmap = New Bitmap(16, 16)
        Friend ReadOnly Property СИП_4 As Bitmap = New Bitmap(16, 16)
    End Module
End Namespace
