' Collects pole blocks from the active CAD drawing into a caller-supplied four-dimensional array
' keyed by pole number. MASSIV gathers block references on one layer through a named selection
' set, reads each block's second attribute as a label, strips its text formatting codes and splits
' out the digit runs. The count of numbers and the presence of a slash decide whether the block is
' filed as a main-line pole, as a branch of a pole, or as a main-line entry of its second number.
' Repeated labels are appended as extra entries counted in field 12, and the highest pole number
' seen is passed back through maxx. Most fields are written only when Form1.progIDstr names
' AutoCAD, NanoCAD or BricsCAD, and a failure on one block is swallowed so that block is skipped.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' trassa is indexed (pole, branch, field, entry). Branch 100 marks the main-line pole itself
    ''' and other second indexes are branch numbers. Entry 0 holds the first block with a label, and
    ''' 1, 2 and so on hold later duplicates. Fields: 0 handle, 1 text before the number, 2 number
    ''' text, 4, 5 and 7 texts of attributes 7, 8 and 9, 6 text of attribute 1 after its first \P, 8
    ''' attribute array, 9 dynamic properties, 11 insertion point. Field 12 of entry 0 holds the
    ''' last used entry index. maxx is only ever raised here.
    ''' </summary>
    Public Sub MASSIV(ByRef trassa As Object, ByVal Imaliniy As String, ByRef maxx As Integer)
        Try
            Dim sset As Object
            Dim ent As Object = Nothing
            Dim atr As Object
            Dim props As Object
            Dim pt As Object
            Dim podpis As String = ""
            Dim nmb As Integer = 0
            ' A selection set name must be unique in the document, so a set left over from an
            ' earlier run is deleted before Add is called with the same name.
            For Each sset In Activdoc.SelectionSets
                If sset.Name = "Sokol7" Then
                    sset.Delete()
                    Exit For
                End If
            Next
            ' Filter arrays pair DXF group codes with values: 0 is the entity type, 8 the layer
            ' and 2 the block name, where comma-separated patterns act as alternatives.
            Dim filterType(2) As Short
            Dim filterData(2) As Object
            filterType = New Short(2) {}
            filterData = New Object(2) {}
            filterType(0) = 0
            filterData(0) = "insert"

            filterType(1) = 8
            filterData(1) = Imaliniy

            ' The backquote makes the first asterisk literal, so "`*U*" matches anonymous "*U"
            ' block names, which dynamic block references carry once a dynamic property differs
            ' from the definition.
            filterType(2) = 2
            filterData(2) = "Блок_Опора_Нилед,`*U*"

            sset = Activdoc.SelectionSets.Add("Sokol7")
            ' Mode 5 selects across the whole drawing, so every INSERT on layer Imaliniy whose
            ' name matches either pattern lands in the set.
            sset.Select(5, , , filterType, filterData)
            Try
                ' If nothing matched, the set is rebuilt with only the type and layer filters,
                ' leaving the EffectiveName test below to pick out the pole blocks. Deleting and
                ' re-adding keeps the set name unique.
                If sset.Count = 0 Then
                    filterType = New Short(1) {}
                    filterData = New Object(1) {}
                    filterType(0) = 0
                    filterData(0) = "insert"

                    filterType(1) = 8
                    filterData(1) = Imaliniy
                    sset.Delete()
                    sset = Activdoc.SelectionSets.Add("Sokol7")
                    sset.Select(5, , , filterType, filterData)
                End If
            Catch ex As Exception
            End Try
            Dim schet As Integer = 1
            Try
                For Each obj As Object In sset
                    ' The bar advances once for every selected entity, including entities that are
                    ' skipped below.
                    ToolStripProgressBar1.PerformStep()
                    If obj.ObjectName = "AcDbBlockReference" Then
                        ' EffectiveName gives the defining block name even for anonymous dynamic
                        ' references, so this test admits both kinds of selected block and rejects
                        ' other blocks taken by the broadened filter.
                        If obj.EffectiveName = "Блок_Опора_Нилед" _
                        Then
                            ent = obj
                            ' Attributes are read by position. Indexes 1, 7, 8 and 9 are used
                            ' below, so a block with fewer attributes throws and the Catch skips
                            ' it.
                            atr = ent.GetAttributes
                            props = ent.GetDynamicBlockProperties()
                            pt = ent.Insertionpoint
                            Try
                                ' The label is the first paragraph of the second attribute (index
                                ' 1). The text after its first \P is stored separately as field 6.
                                podpis = atr(1).TextString
                                Try
                                    ' Strips width codes. Each pass removes text from \W through
                                    ' the next ";" after it, or through the next "}" when no ";"
                                    ' follows.
                                    While podpis.Contains("\W")
                                        Dim i As Integer = podpis.IndexOf("\W")
                                        Dim p As Integer
                                        If podpis.IndexOf(";", i) >= 0 Then
                                            p = podpis.IndexOf(";", i)
                                        Else
                                            p = podpis.IndexOf("}", i)
                                        End If
                                        podpis = podpis.Remove(i, p - i + 1)
                                    End While
                                Catch ex As Exception
                                End Try
                                ' Cuts everything from the first \P, then drops "{\L" underline
                                ' openers and every closing brace. For example, "{\LПС12}\Pтекст"
                                ' becomes "ПС12". A label without \P makes IndexOf return -1,
                                ' Remove throws, and the block is skipped.
                                podpis = podpis.Remove(podpis.IndexOf("\P"), podpis.Length - podpis.IndexOf("\P")).Replace("{\L", "").Replace("}", "")
                                ' For NanoCAD and BricsCAD hosts the %%U underline control code is
                                ' also removed from the label.
                                If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then podpis = podpis.Replace("%%U", "")
                                Dim Su As String = podpis
                                ' au lists the label's digit runs in order. For example, "ПС12"
                                ' gives {"12"}, "ПС12.3" gives {"12","3"} and "ПС5/12" gives
                                ' {"5","12"}.
                                Dim au As String() = (From M As Match In Regex.Matches(Su, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                ' One number means a main-line pole, stored under branch index 100
                                ' of pole au(0). A label with no digits falls to the Else branch,
                                ' where indexing au throws and the block is skipped.
                                If au.Length = 1 Then
                                    ' An occupied entry 0 means a block with the same pole number
                                    ' is already stored, so the new block is appended at the next
                                    ' entry index instead of overwriting it.
                                    If trassa(CInt(au(0)), 100, 0, 0) <> Nothing Then
                                        ' Field 12 holds the last used entry index as text. It is
                                        ' "0" after the first block, so a second block with the
                                        ' same number goes to entry 1 and sets it to "1".
                                        Dim k As Integer = CInt(trassa(CInt(au(0)), 100, 12, 0)) + 1
                                        ' The AutoCAD block and the NanoCAD/BricsCAD block write
                                        ' identical fields. With any other host id, nothing at all
                                        ' is stored for this label.
                                        If Form1.progIDstr = "AutoCAD.Application" Then
                                            trassa(CInt(au(0)), 100, 0, k) = ent.Handle
                                            ' Field 1 is the label with every occurrence of the
                                            ' number removed, so "ПС12" gives "ПС". Field 2 is the
                                            ' bare number text.
                                            trassa(CInt(au(0)), 100, 1, k) = Su.Replace(au(0), "")
                                            trassa(CInt(au(0)), 100, 2, k) = au(0)
                                            trassa(CInt(au(0)), 100, 4, k) = atr(7).TextString
                                            trassa(CInt(au(0)), 100, 5, k) = atr(8).TextString
                                            ' Field 6 is taken from the raw attribute text after
                                            ' its first \P, so any formatting codes in that part
                                            ' are kept.
                                            trassa(CInt(au(0)), 100, 6, k) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                            trassa(CInt(au(0)), 100, 7, k) = atr(9).TextString
                                            ' Fields 8, 9 and 11 hold the objects returned by
                                            ' GetAttributes, GetDynamicBlockProperties and
                                            ' InsertionPoint rather than strings.
                                            trassa(CInt(au(0)), 100, 8, k) = atr
                                            trassa(CInt(au(0)), 100, 9, k) = props
                                            trassa(CInt(au(0)), 100, 11, k) = pt
                                            trassa(CInt(au(0)), 100, 12, 0) = CStr(k)
                                        End If
                                        If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                            trassa(CInt(au(0)), 100, 0, k) = ent.Handle
                                            trassa(CInt(au(0)), 100, 1, k) = Su.Replace(au(0), "")
                                            trassa(CInt(au(0)), 100, 2, k) = au(0)
                                            trassa(CInt(au(0)), 100, 4, k) = atr(7).TextString
                                            trassa(CInt(au(0)), 100, 5, k) = atr(8).TextString
                                            trassa(CInt(au(0)), 100, 6, k) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                            trassa(CInt(au(0)), 100, 7, k) = atr(9).TextString
                                            trassa(CInt(au(0)), 100, 8, k) = atr
                                            trassa(CInt(au(0)), 100, 9, k) = props
                                            trassa(CInt(au(0)), 100, 11, k) = pt
                                            trassa(CInt(au(0)), 100, 12, 0) = CStr(k)
                                        End If
                                    Else
                                        ' For the first block with this number, everything goes to
                                        ' entry 0 and the counter in field 12 starts at "0".
                                        If Form1.progIDstr = "AutoCAD.Application" Then
                                            trassa(CInt(au(0)), 100, 0, 0) = ent.Handle
                                            trassa(CInt(au(0)), 100, 1, 0) = Su.Replace(au(0), "")
                                            trassa(CInt(au(0)), 100, 2, 0) = au(0)
                                            trassa(CInt(au(0)), 100, 4, 0) = atr(7).TextString
                                            trassa(CInt(au(0)), 100, 5, 0) = atr(8).TextString
                                            trassa(CInt(au(0)), 100, 6, 0) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                            trassa(CInt(au(0)), 100, 7, 0) = atr(9).TextString
                                            trassa(CInt(au(0)), 100, 8, 0) = atr
                                            trassa(CInt(au(0)), 100, 9, 0) = props
                                            trassa(CInt(au(0)), 100, 11, 0) = pt
                                            trassa(CInt(au(0)), 100, 12, 0) = "0"
                                        End If
                                        If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                            trassa(CInt(au(0)), 100, 0, 0) = ent.Handle
                                            trassa(CInt(au(0)), 100, 1, 0) = Su.Replace(au(0), "")
                                            trassa(CInt(au(0)), 100, 2, 0) = au(0)
                                            trassa(CInt(au(0)), 100, 4, 0) = atr(7).TextString
                                            trassa(CInt(au(0)), 100, 5, 0) = atr(8).TextString
                                            trassa(CInt(au(0)), 100, 6, 0) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                            trassa(CInt(au(0)), 100, 7, 0) = atr(9).TextString
                                            trassa(CInt(au(0)), 100, 8, 0) = atr
                                            trassa(CInt(au(0)), 100, 9, 0) = props
                                            trassa(CInt(au(0)), 100, 11, 0) = pt
                                            trassa(CInt(au(0)), 100, 12, 0) = "0"
                                        End If
                                    End If
                                    ' maxx is raised to the pole number whenever that number is
                                    ' larger, so after the loop it holds the highest main-line
                                    ' pole seen across all calls that share the variable.
                                    If CInt(au(0)) > maxx Then
                                        maxx = CInt(au(0))
                                    End If
                                Else
                                    ' Two or more numbers without a slash mean a branch pole,
                                    ' stored at (au(0), au(1)). For example, "ПС12.3" goes to pole
                                    ' 12, branch 3. Any third number is ignored.
                                    If Not Su.Contains("/") Then
                                        ' Duplicates are handled as on the main line, but they use
                                        ' this branch's own field 12 counter.
                                        If trassa(CInt(au(0)), CInt(au(1)), 0, 0) <> Nothing Then
                                            ' The handle and field 1 are written before the host
                                            ' check, so they are stored for every host id.
                                            Dim ht As Integer = CInt(trassa(CInt(au(0)), CInt(au(1)), 12, 0)) + 1
                                            trassa(CInt(au(0)), CInt(au(1)), 0, ht) = ent.Handle
                                            ' Field 1 is the text before the first number. When
                                            ' the label starts with its number, the whole label is
                                            ' stored instead.
                                            If Su.IndexOf(au(0)) <> 0 Then
                                                trassa(CInt(au(0)), CInt(au(1)), 1, ht) = Su.Substring(0, Su.IndexOf(au(0)))
                                            Else
                                                trassa(CInt(au(0)), CInt(au(1)), 1, ht) = Su
                                            End If
                                            If Form1.progIDstr = "AutoCAD.Application" Then
                                                ' Field 2 is the label with that prefix removed, so
                                                ' "ПС12.3" gives "12.3". A label that starts with a
                                                ' digit is kept whole.
                                                trassa(CInt(au(0)), CInt(au(1)), 2, ht) = If(Su.IndexOf(au(0)) <> 0, Su.Replace(Su.Substring(0, Su.IndexOf(au(0))), ""), Su)
                                                trassa(CInt(au(0)), CInt(au(1)), 4, ht) = atr(7).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 5, ht) = atr(8).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 6, ht) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                                trassa(CInt(au(0)), CInt(au(1)), 7, ht) = atr(9).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 8, ht) = atr
                                                trassa(CInt(au(0)), CInt(au(1)), 9, ht) = props
                                                trassa(CInt(au(0)), CInt(au(1)), 11, ht) = pt
                                                trassa(CInt(au(0)), CInt(au(1)), 12, 0) = CStr(ht)
                                            End If
                                            If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                                trassa(CInt(au(0)), CInt(au(1)), 2, ht) = If(Su.IndexOf(au(0)) <> 0, Su.Replace(Su.Substring(0, Su.IndexOf(au(0))), ""), Su)
                                                trassa(CInt(au(0)), CInt(au(1)), 4, ht) = atr(7).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 5, ht) = atr(8).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 6, ht) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                                trassa(CInt(au(0)), CInt(au(1)), 7, ht) = atr(9).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 8, ht) = atr
                                                trassa(CInt(au(0)), CInt(au(1)), 9, ht) = props
                                                trassa(CInt(au(0)), CInt(au(1)), 11, ht) = pt
                                                trassa(CInt(au(0)), CInt(au(1)), 12, 0) = CStr(ht)
                                            End If
                                        Else
                                            ' For a first branch entry, fields 0 to 2 are written
                                            ' whatever the host id. Field 1 is the plain prefix,
                                            ' which is empty when the label starts with its
                                            ' number.
                                            trassa(CInt(au(0)), CInt(au(1)), 0, 0) = ent.Handle
                                            trassa(CInt(au(0)), CInt(au(1)), 1, 0) = Su.Substring(0, Su.IndexOf(au(0)))
                                            If Su.IndexOf(au(0)) <> 0 Then
                                                trassa(CInt(au(0)), CInt(au(1)), 2, 0) = Su.Replace(Su.Substring(0, Su.IndexOf(au(0))), "")
                                            Else
                                                trassa(CInt(au(0)), CInt(au(1)), 2, 0) = Su
                                            End If
                                            If Form1.progIDstr = "AutoCAD.Application" Then
                                                trassa(CInt(au(0)), CInt(au(1)), 4, 0) = atr(7).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 5, 0) = atr(8).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 6, 0) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                                trassa(CInt(au(0)), CInt(au(1)), 7, 0) = atr(9).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 8, 0) = atr
                                                trassa(CInt(au(0)), CInt(au(1)), 9, 0) = props
                                                trassa(CInt(au(0)), CInt(au(1)), 11, 0) = pt
                                                trassa(CInt(au(0)), CInt(au(1)), 12, 0) = "0"
                                            End If
                                            If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                                trassa(CInt(au(0)), CInt(au(1)), 4, 0) = atr(7).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 5, 0) = atr(8).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 6, 0) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                                trassa(CInt(au(0)), CInt(au(1)), 7, 0) = atr(9).TextString
                                                trassa(CInt(au(0)), CInt(au(1)), 8, 0) = atr
                                                trassa(CInt(au(0)), CInt(au(1)), 9, 0) = props
                                                trassa(CInt(au(0)), CInt(au(1)), 11, 0) = pt
                                                trassa(CInt(au(0)), CInt(au(1)), 12, 0) = "0"
                                            End If
                                        End If
                                        ' Field 10 of the parent main-line entry (au(0),100,10,0)
                                        ' keeps the largest branch number seen for that pole as
                                        ' text. For example, "12.3" and then "12.5" set it to "3"
                                        ' and then "5", and a later "12.4" leaves it at "5".
                                        Try
                                            Dim th As Integer = 1
                                            If trassa(CInt(au(0)), 100, 10, 0) = Nothing Then
                                                th = CInt(au(1))
                                                trassa(CInt(au(0)), 100, 10, 0) = au(1)
                                            Else
                                                th = CInt(trassa(CInt(au(0)), 100, 10, 0))
                                                If th < CInt(au(1)) Then
                                                    trassa(CInt(au(0)), 100, 10, 0) = au(1)
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                        ' For a branch pole, maxx is compared with the parent pole
                                        ' number au(0), not with the branch number.
                                        If CInt(au(0)) > maxx Then
                                            maxx = CInt(au(0))
                                        End If
                                    Else
                                        ' A slash label is filed as a main-line entry of its
                                        ' second number, so "ПС5/12" goes to (12,100). Duplicates
                                        ' are appended through field 12, as in the one-number
                                        ' case.
                                        If trassa(CInt(au(1)), 100, 0, 0) <> Nothing Then
                                            Dim ht As Integer = CInt(trassa(CInt(au(1)), 100, 12, 0)) + 1
                                            trassa(CInt(au(1)), 100, 0, ht) = ent.Handle
                                            ' Field 1 is the text before the first number and
                                            ' field 2 is the rest, so "ПС5/12" stores "ПС" and
                                            ' "5/12". These three fields are written for any host
                                            ' id.
                                            trassa(CInt(au(1)), 100, 1, ht) = Su.Substring(0, Su.IndexOf(au(0)))
                                            If Su.IndexOf(au(0)) <> 0 Then
                                                trassa(CInt(au(1)), 100, 2, ht) = Su.Replace(Su.Substring(0, Su.IndexOf(au(0))), "")
                                            Else
                                                trassa(CInt(au(1)), 100, 2, ht) = Su
                                            End If
                                            If Form1.progIDstr = "AutoCAD.Application" Then
                                                trassa(CInt(au(1)), 100, 4, ht) = atr(7).TextString
                                                trassa(CInt(au(1)), 100, 5, ht) = atr(8).TextString
                                                trassa(CInt(au(1)), 100, 6, ht) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                                trassa(CInt(au(1)), 100, 7, ht) = atr(9).TextString
                                                trassa(CInt(au(1)), 100, 8, ht) = atr
                                                trassa(CInt(au(1)), 100, 9, ht) = props
                                                trassa(CInt(au(1)), 100, 11, ht) = pt
                                                trassa(CInt(au(1)), 100, 12, 0) = CStr(ht)
                                            End If
                                            If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                                trassa(CInt(au(1)), 100, 4, ht) = atr(7).TextString
                                                trassa(CInt(au(1)), 100, 5, ht) = atr(8).TextString
                                                trassa(CInt(au(1)), 100, 6, ht) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                                trassa(CInt(au(1)), 100, 7, ht) = atr(9).TextString
                                                trassa(CInt(au(1)), 100, 8, ht) = atr
                                                trassa(CInt(au(1)), 100, 9, ht) = props
                                                trassa(CInt(au(1)), 100, 11, ht) = pt
                                                trassa(CInt(au(1)), 100, 12, 0) = CStr(ht)
                                            End If
                                        Else
                                            ' For the first block with this slash label, entry 0
                                            ' of pole au(1) is filled. Its counter is set to "0"
                                            ' only inside the host branches below.
                                            trassa(CInt(au(1)), 100, 0, 0) = ent.Handle
                                            trassa(CInt(au(1)), 100, 1, 0) = Su.Substring(0, Su.IndexOf(au(0)))
                                            If Su.IndexOf(au(0)) <> 0 Then
                                                trassa(CInt(au(1)), 100, 2, 0) = Su.Replace(Su.Substring(0, Su.IndexOf(au(0))), "")
                                            Else
                                                trassa(CInt(au(1)), 100, 2, 0) = Su
                                            End If
                                            If Form1.progIDstr = "AutoCAD.Application" Then
                                                trassa(CInt(au(1)), 100, 4, 0) = atr(7).TextString
                                                trassa(CInt(au(1)), 100, 5, 0) = atr(8).TextString
                                                trassa(CInt(au(1)), 100, 6, 0) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                                trassa(CInt(au(1)), 100, 7, 0) = atr(9).TextString
                                                trassa(CInt(au(1)), 100, 8, 0) = atr
                                                trassa(CInt(au(1)), 100, 9, 0) = props
                                                trassa(CInt(au(1)), 100, 11, 0) = pt
                                                trassa(CInt(au(1)), 100, 12, 0) = "0"
                                            End If
                                            If Form1.progIDstr = "NanoCAD.Application" Or Form1.progIDstr = "BricscadApp.AcadApplication" Then
                                                trassa(CInt(au(1)), 100, 4, 0) = atr(7).TextString
                                                trassa(CInt(au(1)), 100, 5, 0) = atr(8).TextString
                                                trassa(CInt(au(1)), 100, 6, 0) = atr(1).TextString.ToString.Remove(0, atr(1).TextString.ToString.IndexOf("\P") + 2)
                                                trassa(CInt(au(1)), 100, 7, 0) = atr(9).TextString
                                                trassa(CInt(au(1)), 100, 8, 0) = atr
                                                trassa(CInt(au(1)), 100, 9, 0) = props
                                                trassa(CInt(au(1)), 100, 11, 0) = pt
                                                trassa(CInt(au(1)), 100, 12, 0) = "0"
                                            End If
                                        End If
                                        ' maxx follows the second number here, because that is the
                                        ' pole the entry was filed under.
                                        If CInt(au(1)) > maxx Then
                                            maxx = CInt(au(1))
                                        End If

                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
