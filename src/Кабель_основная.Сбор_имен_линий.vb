' Collects the distinct pairs of layer and line name from the active AutoCAD drawing into the
' shared array VSEIMALINII, as a background-worker job on the main form. It gives up early when
' AutoCAD is busy or a cancellation is already pending. Otherwise it rebinds the application and
' document globals, blanks the array, and selects all block references, lightweight polylines and
' multilines through a named selection set. Names come from xdata text on polylines and multilines
' (only when POLYL is 1) and from one fixed attribute on three kinds of block. A counter local to
' the call tracks the filled rows, and a pair is appended only if it is not already present.
' Exceptions are caught and ignored throughout, the method ends by calling CancelAsync on
' BackgroundWorker2, and it returns 0.
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Security.AccessControl
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlServerCe
Imports Newtonsoft.Json

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Results leave this method only through VSEIMALINII and the other globals it sets; the Exit
    ''' Function paths and the final Return all give the caller 0.
    ''' </summary>
    Function ScanLineNames(ByVal n As Integer, _
                            ByVal worker As BackgroundWorker, _
                            ByVal e As DoWorkEventArgs) As Long

        Try
            ' If AutoCAD reports it is not quiescent, the scan is abandoned before anything is
            ' touched. If the check itself throws, for example because AcadApp is not set yet, the
            ' error is ignored and the scan goes on.
            If AcadApp.GetAcadState.IsQuiescent = False Then Exit Function
        Catch ex As Exception

        End Try

        Try
            ' A cancellation requested before the scan starts is reported through e.Cancel, and
            ' nothing else is done.
            If worker.CancellationPending = True Then
                e.Cancel = True
            Else
                Try
                    ' The scan runs only while the current document is active. If reading
                    ' Activdoc.Active throws, the outer catch skips everything, including the
                    ' CancelAsync call at the end.
                    If Activdoc.Active = True Then

                        Try
                            ' AcadApp is rebound from progIDstr on every run. The second busy
                            ' check and making the window visible apply only when that identifier
                            ' is exactly "AutoCAD.Application".
                            AcadApp = CreateObject(progIDstr)
                            If progIDstr = "AutoCAD.Application" Then
                                Try
                                    If AcadApp.GetAcadState.IsQuiescent = False Then
                                        ' A busy AutoCAD is reported in the status bar, and the
                                        ' function returns 0 without scanning.
                                        ToolStripStatusLabel1.Text = "AutoCAD занят!!!"
                                        Exit Function
                                    End If
                                Catch ex As Exception

                                End Try
                                AcadApp.Visible = True
                            End If


                            ' After this, all three document globals point at the same active
                            ' document, KOFF21 is reset to 1 and ActName holds the document's
                            ' name. If any step here fails, the rest are skipped silently, and the
                            ' scan uses whatever Activdoc already held.
                            Activdoc = AcadApp.ActiveDocument
                            Activdoc0 = AcadApp.ActiveDocument
                            Activdoc21 = AcadApp.ActiveDocument
                            KOFF21 = 1
                            ActName = Activdoc0.Name
                        Catch

                        End Try

                        Try
                            Dim schet As Integer

                            Dim vsl As Integer
                            Dim i As Integer
                            Dim k As Integer
                            Try
                                ' Blanks the whole 1001 by 101 grid, even though the scan writes
                                ' only columns 0 and 1. This keeps rows left over from an earlier,
                                ' longer run from appearing after the new pairs.
                                For i = 0 To 1000

                                    For k = 0 To 100
                                        VSEIMALINII(i, k) = ""
                                    Next
                                Next
                            Catch ex As Exception

                            End Try

                            ' SelectionSets.Add fails in AutoCAD when the name already exists, so
                            ' a set named Sokol3 left by an earlier run is deleted first.
                            For Each ss In Activdoc.SelectionSets
                                If ss.Name = "Sokol3" Then
                                    ss.Delete()
                                    Exit For
                                End If
                            Next

                            ' The filter is a DXF expression: code -4 opens and closes an OR
                            ' group, and code 0 matches the entity type. The set therefore holds
                            ' block references, lightweight polylines and multilines.
                            Dim GroupCode(4) As Short
                            Dim Args1(4) As Object

                            GroupCode(0) = -4 : Args1(0) = "<OR"

                            GroupCode(1) = 0 : Args1(1) = "insert"

                            GroupCode(2) = 0 : Args1(2) = "LWPOLYLINE"

                            GroupCode(3) = 0 : Args1(3) = "MLINE"

                            GroupCode(4) = -4 : Args1(4) = "OR>"

                            Dim ss1 = Activdoc.SelectionSets.Add("Sokol3")
                            ' Mode 5 takes every entity in the drawing that passes the filter,
                            ' with no user pick.
                            ss1.Select(5, , , GroupCode, Args1)


                            ' Entities are visited in selection-set order, so rows appear in the
                            ' order each pair is first met.
                            For Each PL In ss1

                                Try
                                    ' On cancellation the collected pairs are wiped, so no partial
                                    ' list remains, and the scan stops.
                                    If BackgroundWorker2.CancellationPending = True Then
                                        For i = 0 To 1000
                                            For k = 0 To 100
                                                VSEIMALINII(i, k) = ""
                                            Next
                                        Next

                                        ' Exit For leaves the entity loop only, so control still
                                        ' reaches the CancelAsync call below.
                                        Exit For
                                    End If
                                Catch ex As Exception

                                End Try
                                Try

                                    ' Polylines and multilines contribute only while the global
                                    ' POLYL equals 1. The block-reference check further down runs
                                    ' for every entity, whatever POLYL holds.
                                    If POLYL = 1 Then
                                        If PL.ObjectName = "AcDbPolyline" Or PL.ObjectName = "AcDbMline" Then
                                            Try

                                                Dim pParamCalc As Object = Nothing

                                                Dim xtypeCalc As Object = Nothing

                                                ' Reads the xdata registered under KVL_proekt;
                                                ' element 4 of the returned values carries the name
                                                ' list. If reading or indexing fails, the catch
                                                ' below skips this entity without adding a row.
                                                PL.GetXData("KVL_proekt", xtypeCalc, pParamCalc)

                                                If pParamCalc(4) <> "" And pParamCalc(4) <> Nothing Then
                                                    Dim Data1 As String = pParamCalc(4)
                                                    ' Drops everything up to and including the first
                                                    ' '#'. With no '#', IndexOf gives -1, so Remove(0,
                                                    ' 0) keeps the whole text. For example,
                                                    ' "K#L1*3^L2*5" becomes "L1*3^L2*5", which splits
                                                    ' into "L1*3" and "L2*5". The names kept are "L1"
                                                    ' and "L2", the parts before the first '*'.
                                                    Data1 = Data1.Remove(0, Data1.IndexOf("#") + 1)
                                                    Dim items As String() = Data1.Split(New Char() {"^"c})


                                                    For i = 0 To items.Length - 1

                                                        Dim items0 As String() = items(i).Split(New Char() {"*"c})

                                                        ' Pairs are kept unique by layer and name together,
                                                        ' so one name on two layers gives two rows; schet
                                                        ' counts the filled rows. The search stops at the
                                                        ' first match, and only a miss on the last row (vsl
                                                        ' = schet - 1) writes the pair at row schet. For
                                                        ' example, with rows (A,L1),(A,L2) and schet 2, the
                                                        ' pair (B,L1) misses at vsl 0 and 1, goes to row 2,
                                                        ' and schet becomes 3. The loop bound was fixed on
                                                        ' entry, so raising schet ends the loop.
                                                        If schet <> 0 Then
                                                            For vsl = 0 To schet - 1
                                                                If VSEIMALINII(vsl, 0) = PL.layer And VSEIMALINII(vsl, 1) = items0(0) Then Exit For
                                                                If vsl = schet - 1 Then


                                                                    VSEIMALINII(schet, 0) = PL.layer
                                                                    VSEIMALINII(schet, 1) = items0(0)

                                                                    schet = schet + 1

                                                                End If
                                                            Next
                                                        Else
                                                            ' With no rows yet, the search loop would not run,
                                                            ' so the first pair goes straight to row 0.
                                                            VSEIMALINII(schet, 0) = PL.layer
                                                            VSEIMALINII(schet, 1) = items0(0)
                                                            schet = schet + 1
                                                        End If

                                                    Next
                                                Else

                                                    ' Without name text, the entity's layer is still
                                                    ' recorded once, paired with an empty name, and
                                                    ' duplicates of that pair are skipped the same way.
                                                    Dim Data1 As String = ""


                                                    Dim items As String() = Data1.Split(New Char() {"^"c})

                                                    If schet <> 0 Then
                                                        For vsl = 0 To schet - 1
                                                            If VSEIMALINII(vsl, 0) = PL.layer And VSEIMALINII(vsl, 1) = "" Then Exit For
                                                            If vsl = schet - 1 Then
                                                                VSEIMALINII(schet, 0) = PL.layer
                                                                VSEIMALINII(schet, 1) = ""
                                                                schet = schet + 1
                                                            End If
                                                        Next
                                                    Else
                                                        VSEIMALINII(schet, 0) = PL.layer
                                                        VSEIMALINII(schet, 1) = ""
                                                        schet = schet + 1
                                                    End If


                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If
                                    ' Each handled block reads its name list from a fixed position
                                    ' in the array returned by GetAttributes. A block with fewer
                                    ' attributes throws at that index, and its catch skips the
                                    ' block.
                                    If PL.ObjectName = "AcDbBlockReference" Then
                                        If PL.EffectiveName = "Кабельная линия" Or PL.EffectiveName = "Муфта" Or PL.EffectiveName = "ГНБ" Or PL.EffectiveName = "Труба" Then
                                            Try

                                                Dim attot = PL.GetAttributes
                                                ' "Кабельная линия" blocks take their names from
                                                ' attribute index 5, with the same '#', '^' and '*'
                                                ' parsing as the polyline xdata.
                                                If PL.EffectiveName = "Кабельная линия" Then
                                                    Try
                                                        If attot(5).TextString <> "" And attot(5).TextString <> Nothing Then


                                                            Dim Data5 As String = ""

                                                            Data5 = attot(5).TextString

                                                            Data5 = Data5.Remove(0, Data5.IndexOf("#") + 1)
                                                            Dim items5 As String() = Data5.Split(New Char() {"^"c})


                                                            For i = 0 To items5.Length - 1

                                                                Dim itemsPl5 As String() = items5(i).Split(New Char() {"*"c})


                                                                If schet <> 0 Then
                                                                    For vsl = 0 To schet - 1
                                                                        If VSEIMALINII(vsl, 0) = PL.layer And VSEIMALINII(vsl, 1) = itemsPl5(0) Then Exit For
                                                                        If vsl = schet - 1 Then

                                                                            VSEIMALINII(schet, 0) = PL.layer
                                                                            VSEIMALINII(schet, 1) = itemsPl5(0)
                                                                            schet = schet + 1

                                                                        End If
                                                                    Next
                                                                Else
                                                                    VSEIMALINII(schet, 0) = PL.layer
                                                                    VSEIMALINII(schet, 1) = itemsPl5(0)
                                                                    schet = schet + 1
                                                                End If

                                                            Next


                                                        Else

                                                            ' As with polylines, an empty attribute still
                                                            ' records the block's layer with an empty name.
                                                            Dim Data5 As String = ""
                                                            Dim items5 As String() = Data5.Split(New Char() {"^"c})
                                                            If schet <> 0 Then
                                                                For vsl = 0 To schet - 1
                                                                    If VSEIMALINII(vsl, 0) = PL.layer And VSEIMALINII(vsl, 1) = "" Then Exit For
                                                                    If vsl = schet - 1 Then


                                                                        VSEIMALINII(schet, 0) = PL.layer
                                                                        VSEIMALINII(schet, 1) = ""
                                                                        schet = schet + 1

                                                                    End If
                                                                Next
                                                            Else
                                                                VSEIMALINII(schet, 0) = PL.layer
                                                                VSEIMALINII(schet, 1) = ""
                                                                schet = schet + 1
                                                            End If

                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                End If
                                                ' "Муфта" blocks use attribute index 20. Unlike the
                                                ' "Кабельная линия" branch, an empty value here adds
                                                ' no row at all.
                                                If PL.EffectiveName = "Муфта" Then
                                                    Try
                                                        If attot(20).TextString <> "" And attot(20).TextString <> Nothing Then


                                                            Dim Data20 As String = ""

                                                            Data20 = attot(20).TextString

                                                            ' The same cut after the first '#' applies; a value
                                                            ' with no '#' is parsed whole.
                                                            Data20 = Data20.Remove(0, Data20.IndexOf("#") + 1)
                                                            Dim items20 As String() = Data20.Split(New Char() {"^"c})


                                                            For i = 0 To items20.Length - 1

                                                                Dim itemsPl20 As String() = items20(i).Split(New Char() {"*"c})


                                                                If schet <> 0 Then
                                                                    For vsl = 0 To schet - 1
                                                                        If VSEIMALINII(vsl, 0) = PL.layer And VSEIMALINII(vsl, 1) = itemsPl20(0) Then Exit For
                                                                        If vsl = schet - 1 Then

                                                                            VSEIMALINII(schet, 0) = PL.layer
                                                                            VSEIMALINII(schet, 1) = itemsPl20(0)
                                                                            schet = schet + 1

                                                                        End If
                                                                    Next
                                                                Else
                                                                    VSEIMALINII(schet, 0) = PL.layer
                                                                    VSEIMALINII(schet, 1) = itemsPl20(0)
                                                                    schet = schet + 1
                                                                End If

                                                            Next


                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                End If
                                                ' "ГНБ" blocks use attribute index 7, with the same
                                                ' parsing as above and no row when the value is
                                                ' empty.
                                                If PL.EffectiveName = "ГНБ" Then
                                                    Try
                                                        If attot(7).TextString <> "" And attot(7).TextString <> Nothing Then


                                                            Dim Data7 As String = ""

                                                            Data7 = attot(7).TextString

                                                            ' Each '^'-separated entry contributes its part
                                                            ' before the first '*'. An entry without '*' is used
                                                            ' whole, since Split then returns the entry itself.
                                                            Data7 = Data7.Remove(0, Data7.IndexOf("#") + 1)
                                                            Dim items7 As String() = Data7.Split(New Char() {"^"c})


                                                            For i = 0 To items7.Length - 1

                                                                Dim itemsPl7 As String() = items7(i).Split(New Char() {"*"c})


                                                                If schet <> 0 Then
                                                                    For vsl = 0 To schet - 1
                                                                        If VSEIMALINII(vsl, 0) = PL.layer And VSEIMALINII(vsl, 1) = itemsPl7(0) Then Exit For
                                                                        If vsl = schet - 1 Then

                                                                            VSEIMALINII(schet, 0) = PL.layer
                                                                            VSEIMALINII(schet, 1) = itemsPl7(0)
                                                                            schet = schet + 1

                                                                        End If
                                                                    Next
                                                                Else
                                                                    VSEIMALINII(schet, 0) = PL.layer
                                                                    VSEIMALINII(schet, 1) = itemsPl7(0)
                                                                    schet = schet + 1
                                                                End If

                                                            Next


                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If
                                Catch

                                End Try


                            Next

                        Catch ex As Exception

                        End Try

                        ' Sets CancellationPending on BackgroundWorker2 once the pass ends.
                        BackgroundWorker2.CancelAsync()
                    End If
                Catch

                End Try
            End If

        Catch ex As Exception

        End Try

        ' Every path, including the early exits, ends with 0, so the return value carries no
        ' result or status.
        Return 0
    End Function


End Class
