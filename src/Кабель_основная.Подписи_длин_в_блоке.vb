' Fills the length text attributes of one block from its dynamic property values, in a number
' style chosen by the saved setting Выноскадлины: 1, 2 and 3 give zero, one and two decimals with
' a dot separator, and 4 gives whole numbers rounded up once the fraction reaches 0.1. VID selects
' the layout: 0 writes attributes 5 and 7 from properties 0 and 35, 1 writes attributes 8, 9 and
' the one at index DISTANCE from properties 0, 2 and 4, and any other VID writes nothing. With
' OBNOV = 0 and setting 0 the block's fields are refreshed by a command instead of receiving text.
' Any other OBNOV first blanks the attributes of the chosen layout whenever the setting is not 0,
' then writes them exactly as the OBNOV = 0 path does. Any failure, such as a missing index or a
' number out of Integer range, ends the routine silently in the outer Catch.
Imports System.Runtime.InteropServices
Imports DocumentFormat.OpenXml.Office2013.Excel

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All arguments are late-bound objects indexed by fixed positions, so a wrong collection or a
    ''' short one fails only at run time, inside the outer Try. The ByRef arguments are never
    ''' reassigned here; only the TextString values of their items change.
    ''' </summary>
    Sub FunLvinoska(ByRef varAttributesBlPAM As Object, ByRef vardynamicblockpropertiesBlPAM As Object, ByRef Block As Object, ByVal OBNOV As Integer, ByVal VID As Integer)
        Try
            ' Read once per call. A value outside 0 to 4 matches no formatting branch, so on the
            ' OBNOV = 0 path nothing is written, and on the other path the attributes are left
            ' blank.
            Dim OptLvin = My.Settings.Выноскадлины

            ' Both halves build the same text. They differ only in the field refresh for setting 0
            ' here and in the blanking of attributes in the Else part.
            If OBNOV = 0 Then

                'включение перерасчета в автопарметры
                If OptLvin = 0 Then
                    ' A failure of the refresh command is ignored here. No VID branch below writes
                    ' anything while the setting is 0 anyway.
                    Try
                        Dim Ename As Object
                        Dim LspName As String
                        Dim HandName As String
                        Ename = Block
                        LspName = "_UPDATEFIELD "
                        ' The handle is wrapped in a handent expression so the command's object
                        ' prompt receives this block itself, and Chr(34) puts quotes around the
                        ' handle string.
                        HandName = "(handent " & Chr(34) & Ename.Handle & Chr(34) & ")"
                        LspName = LspName & HandName & Chr(13)
                        ' Two carriage returns end up after the expression; they act as Enter
                        ' presses that submit the selection and close the command's prompt.
                        Activdoc.SendCommand(LspName & Chr(13))

                    Catch ex As Exception

                    End Try
                End If

                'формула для 0-генератор,добавление тек и лев выноски к общей длине
                ' длины выносок 0 -не показывать
                If VID = 0 Then
                    ' Setting 1 rounds to whole numbers through Format. Replace turns a comma
                    ' decimal separator of the current culture into a dot, so the text reads the
                    ' same on any locale.
                    If OptLvin = 1 Then


                        ' Attribute 5 shows property 0 alone. Attribute 7 repeats property 0 as
                        ' Lтруб and adds property 35 as Lф-ра.
                        varAttributesBlPAM(5).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.").Replace(",", ".") & " м"
                        'длина со вскрышкой
                        varAttributesBlPAM(7).TextString = _
                            "Lтруб=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.").Replace(",", ".") & " м" & ", " &
                            "Lф-ра=" & Format(vardynamicblockpropertiesBlPAM(35).value, "0.").Replace(",", ".") & " м"

                    End If

                    ' длины выносок 0.0
                    If OptLvin = 2 Then

                        ' Setting 2 uses one decimal: a property 0 of 12.34 under a comma-decimal
                        ' culture formats as 12,3 and is written as "L=12.3 м".
                        varAttributesBlPAM(5).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.0").Replace(",", ".") & " м"
                        'длина со вскрышкой
                        varAttributesBlPAM(7).TextString = _
                            "Lтруб=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.0").Replace(",", ".") & " м" & ", " &
                            "Lф-ра=" & Format(vardynamicblockpropertiesBlPAM(35).value, "0.0").Replace(",", ".") & " м"

                    End If

                    ' длины выносок 0.00
                    If OptLvin = 3 Then

                        ' Setting 3 uses two decimals and the same layout as settings 1 and 2.
                        varAttributesBlPAM(5).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.00").Replace(",", ".") & " м"
                        'длина со вскрышкой
                        varAttributesBlPAM(7).TextString = _
                            "Lтруб=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.00").Replace(",", ".") & " м" & ", " &
                            "Lф-ра=" & Format(vardynamicblockpropertiesBlPAM(35).value, "0.00").Replace(",", ".") & " м"

                    End If

                    '  длины выносок без запятой
                    'с округлением от 0.1
                    If OptLvin = 4 Then
                        ' Setting 4 skips Format and rounds each length itself. Fix drops the
                        ' fraction toward zero, and one is added when the dropped part is at least
                        ' 0.1.
                        Dim dblline As Double
                        Dim intline As Integer

                        dblline = vardynamicblockpropertiesBlPAM(0).value
                        ' CInt throws an overflow for a value beyond Integer range, which ends the
                        ' routine through the outer Catch before either attribute is written.
                        intline = CInt(Fix(dblline))
                        ' The difference is taken in Decimal, so 12.1 gives exactly 0.1 and rounds
                        ' up to 13, while 12.05 stays 12. For negative lengths the difference is
                        ' zero or negative, so they are never raised, e.g. -2.5 stays -2.
                        If CDec(dblline) - intline >= 0.1D Then
                            intline = intline + 1
                        End If

                        Dim dblpipe As Double
                        Dim intpipe As Integer

                        ' Property 35 is rounded the same way and appears only after Lф-ра.
                        dblpipe = vardynamicblockpropertiesBlPAM(35).value
                        intpipe = CInt(Fix(dblpipe))
                        If CDec(dblpipe) - intpipe >= 0.1D Then
                            intpipe = intpipe + 1
                        End If

                        ' Integers concatenate without a decimal separator, so no comma
                        ' replacement is needed in this branch.
                        varAttributesBlPAM(5).TextString = "L=" & intline & " м"
                        varAttributesBlPAM(7).TextString = _
                            "Lтруб=" & intline & " м" & ", " & "Lф-ра=" & intpipe & " м"

                    End If


                End If

                'формула для кабеля в земле- добавление выносок к общей длине
                If VID = 1 Then
                    ' For VID 1, attribute 8 shows property 4 and attribute 9 lists properties 0
                    ' and 2 as L1 and L2. The attribute at index DISTANCE lists all three with
                    ' property 4 in the middle, so its L2 and L3 carry different properties than
                    ' L2 of attribute 9.
                    If OptLvin = 1 Then

                        varAttributesBlPAM(8).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.").Replace(",", ".") & " м"
                        varAttributesBlPAM(9).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.").Replace(",", ".") & " м"

                        'c дурацкой вспомогательножй переменной -не раюотает без нее
                        varAttributesBlPAM(DISTANCE).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.").Replace(",", ".") & " м" & ", " & "L3=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.").Replace(",", ".") & " м"


                    End If

                    ' Setting 2 writes the same three attributes with one decimal.
                    If OptLvin = 2 Then

                        varAttributesBlPAM(8).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.0").Replace(",", ".") & " м"
                        varAttributesBlPAM(9).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.0").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.0").Replace(",", ".") & " м"

                        'c дурацкой вспомогательножй переменной -не раюотает без нее
                        varAttributesBlPAM(DISTANCE).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.0").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.0").Replace(",", ".") & " м" & ", " & "L3=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.0").Replace(",", ".") & " м"

                    End If

                    ' Setting 3 writes the same three attributes with two decimals.
                    If OptLvin = 3 Then

                        varAttributesBlPAM(8).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.00").Replace(",", ".") & " м"
                        varAttributesBlPAM(9).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.00").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.00").Replace(",", ".") & " м"

                        'c дурацкой вспомогательножй переменной -не раюотает без нее
                        varAttributesBlPAM(DISTANCE).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.00").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.00").Replace(",", ".") & " м" & ", " & "L3=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.00").Replace(",", ".") & " м"

                    End If

                    '  длины выносок без запятой
                    'с округлением от 0.1

                    If OptLvin = 4 Then

                        ' Properties 0, 2 and 4 each get the same truncate-and-raise-at-0.1
                        ' rounding as for VID 0, e.g. 7.09 stays 7 and 7.1 becomes 8.
                        Dim dblline As Double
                        Dim intline As Integer

                        dblline = vardynamicblockpropertiesBlPAM(0).value
                        intline = CInt(Fix(dblline))

                        If CDec(dblline) - intline >= 0.1D Then
                            intline = intline + 1
                        End If

                        Dim dblL2 As Double
                        Dim intL2 As Integer

                        ' Property 2 feeds L2 of attribute 9 but L3 of the DISTANCE attribute.
                        dblL2 = vardynamicblockpropertiesBlPAM(2).value
                        intL2 = CInt(Fix(dblL2))
                        If CDec(dblL2) - intL2 >= 0.1D Then
                            intL2 = intL2 + 1
                        End If


                        Dim dblL4 As Double
                        Dim intL4 As Integer

                        ' Property 4 feeds the total L of attribute 8 and L2 of the DISTANCE
                        ' attribute.
                        dblL4 = vardynamicblockpropertiesBlPAM(4).value
                        intL4 = CInt(Fix(dblL4))
                        If CDec(dblL4) - intL4 >= 0.1D Then
                            intL4 = intL4 + 1
                        End If

                        ' All three values are rounded before any attribute is written, so an
                        ' overflow in one of them leaves all three texts unchanged.
                        varAttributesBlPAM(8).TextString = "L=" & intL4 & " м"
                        varAttributesBlPAM(9).TextString = _
                            "L1=" & intline & " м" & ", " & "L2=" & intL2 & " м"
                        'c дурацкой вспомогательножй переменной -не раюотает без нее
                        varAttributesBlPAM(DISTANCE).TextString = _
                            "L1=" & intline & " м" & ", " & "L2=" & intL4 & " м" & ", " & "L3=" & intL2 & " м"

                    End If

                End If

            Else '-------------------------------------------------------------------------------------

                'отключение перерасчета в автопарметры
                If VID = 0 Then
                    'формула для 0-генератор,добавление тек и лев выносок к общей длине
                    If OptLvin <> 0 Then
                        'маска длин
                        varAttributesBlPAM(5).TextString = ""
                        ' Blanking first means a setting outside 1 to 4 leaves both attributes
                        ' empty, while settings 1 to 4 overwrite them right below. Setting 0
                        ' leaves the old text in place and sends no refresh on this path.
                        varAttributesBlPAM(7).TextString = ""

                    End If

                    ' From here the text matches the OBNOV = 0 path for VID 0.
                    If OptLvin = 1 Then


                        varAttributesBlPAM(5).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.").Replace(",", ".") & " м"
                        'длина со вскрышкой
                        varAttributesBlPAM(7).TextString = _
                            "Lтруб=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.").Replace(",", ".") & " м" & ", " &
                            "Lф-ра=" & Format(vardynamicblockpropertiesBlPAM(35).value, "0.").Replace(",", ".") & " м"

                    End If

                    If OptLvin = 2 Then

                        varAttributesBlPAM(5).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.0").Replace(",", ".") & " м"
                        'длина со вскрышкой
                        varAttributesBlPAM(7).TextString = _
                            "Lтруб=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.0").Replace(",", ".") & " м" & ", " &
                            "Lф-ра=" & Format(vardynamicblockpropertiesBlPAM(35).value, "0.0").Replace(",", ".") & " м"

                    End If

                    If OptLvin = 3 Then

                        varAttributesBlPAM(5).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.00").Replace(",", ".") & " м"
                        'длина со вскрышкой
                        varAttributesBlPAM(7).TextString = _
                            "Lтруб=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.00").Replace(",", ".") & " м" & ", " &
                            "Lф-ра=" & Format(vardynamicblockpropertiesBlPAM(35).value, "0.00").Replace(",", ".") & " м"

                    End If

                    '  длины выносок без запятой
                    'с округлением от 0.1
                    If OptLvin = 4 Then
                        ' Same rounding as the first VID 0 branch: properties 0 and 35 of 3.2 and
                        ' 0.04 give "L=4 м" and "Lтруб=4 м, Lф-ра=0 м".
                        Dim dblline As Double
                        Dim intline As Integer

                        dblline = vardynamicblockpropertiesBlPAM(0).value
                        intline = CInt(Fix(dblline))
                        If CDec(dblline) - intline >= 0.1D Then
                            intline = intline + 1
                        End If

                        Dim dblpipe As Double
                        Dim intpipe As Integer

                        dblpipe = vardynamicblockpropertiesBlPAM(35).value
                        intpipe = CInt(Fix(dblpipe))
                        If CDec(dblpipe) - intpipe >= 0.1D Then
                            intpipe = intpipe + 1
                        End If

                        ' If rounding threw above, the two attributes stay blank from the clearing
                        ' step instead of keeping their old text.
                        varAttributesBlPAM(5).TextString = "L=" & intline & " м"
                        varAttributesBlPAM(7).TextString = _
                            "Lтруб=" & intline & " м" & ", " & "Lф-ра=" & intpipe & " м"


                    End If

                End If


                'формула для кабеля в земле- без выносок
                If VID = 1 Then

                    ' All three VID 1 attributes are cleared, including the DISTANCE one, so no
                    ' old text remains when the setting is outside 1 to 4.
                    If OptLvin <> 0 Then
                        'маска длин
                        varAttributesBlPAM(8).TextString = ""
                        varAttributesBlPAM(9).TextString = ""

                        'c дурацкой вспомогательножй переменной -не раюотает без нее
                        varAttributesBlPAM(DISTANCE).TextString = ""
                    End If

                    ' Text is identical to the VID 1 branches of the OBNOV = 0 path.
                    If OptLvin = 1 Then


                        varAttributesBlPAM(8).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.").Replace(",", ".") & " м"
                        varAttributesBlPAM(9).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.").Replace(",", ".") & " м"

                        'c дурацкой вспомогательножй переменной -не раюотает без нее
                        varAttributesBlPAM(DISTANCE).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.").Replace(",", ".") & " м" & ", " & "L3=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.").Replace(",", ".") & " м"


                    End If

                    If OptLvin = 2 Then

                        varAttributesBlPAM(8).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.0").Replace(",", ".") & " м"
                        varAttributesBlPAM(9).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.0").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.0").Replace(",", ".") & " м"

                        'c дурацкой вспомогательножй переменной -не раюотает без нее
                        varAttributesBlPAM(DISTANCE).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.0").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.0").Replace(",", ".") & " м" & ", " & "L3=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.0").Replace(",", ".") & " м"


                    End If

                    If OptLvin = 3 Then

                        varAttributesBlPAM(8).TextString = _
                            "L=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.00").Replace(",", ".") & " м"
                        varAttributesBlPAM(9).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.00").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.00").Replace(",", ".") & " м"

                        'c дурацкой вспомогательножй переменной -не раюотает без нее
                        varAttributesBlPAM(DISTANCE).TextString = _
                            "L1=" & Format(vardynamicblockpropertiesBlPAM(0).value, "0.00").Replace(",", ".") & " м" & ", " & "L2=" & Format(vardynamicblockpropertiesBlPAM(4).value, "0.00").Replace(",", ".") & " м" & ", " & "L3=" & Format(vardynamicblockpropertiesBlPAM(2).value, "0.00").Replace(",", ".") & " м"


                    End If

                    '  длины выносок без запятой
                    'с округлением от 0.1

                    If OptLvin = 4 Then

                        ' With properties 0, 2 and 4 of 10.15, 4.05 and 14.2, attribute 8 gets
                        ' "L=15 м", attribute 9 gets "L1=11 м, L2=4 м" and the DISTANCE attribute
                        ' gets "L1=11 м, L2=15 м, L3=4 м".
                        Dim dblline As Double
                        Dim intline As Integer

                        dblline = vardynamicblockpropertiesBlPAM(0).value
                        intline = CInt(Fix(dblline))

                        If CDec(dblline) - intline >= 0.1D Then
                            intline = intline + 1
                        End If

                        Dim dblL2 As Double
                        Dim intL2 As Integer

                        dblL2 = vardynamicblockpropertiesBlPAM(2).value
                        intL2 = CInt(Fix(dblL2))
                        If CDec(dblL2) - intL2 >= 0.1D Then
                            intL2 = intL2 + 1
                        End If


                        Dim dblL4 As Double
                        Dim intL4 As Integer

                        dblL4 = vardynamicblockpropertiesBlPAM(4).value
                        intL4 = CInt(Fix(dblL4))
                        If CDec(dblL4) - intL4 >= 0.1D Then
                            intL4 = intL4 + 1
                        End If

                        ' An overflow while rounding leaves these three attributes blank from the
                        ' clearing step above.
                        varAttributesBlPAM(8).TextString = "L=" & intL4 & " м"
                        varAttributesBlPAM(9).TextString = _
                            "L1=" & intline & " м" & ", " & "L2=" & intL2 & " м"
                        'c дурацкой вспомогательножй переменной -не раюотает без нее
                        varAttributesBlPAM(DISTANCE).TextString = _
                            "L1=" & intline & " м" & ", " & "L2=" & intL4 & " м" & ", " & "L3=" & intL2 & " м"

                    End If


                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
