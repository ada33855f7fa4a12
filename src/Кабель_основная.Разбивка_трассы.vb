' Turns the route blocks of the active AutoCAD drawing into loose geometry and plain text through
' the COM interface when its menu item is clicked. The handler first checks the connection and the
' active file, then asks for confirmation. It selects every insert of the six route block names,
' or of anonymous blocks, and explodes each one. Each visible attribute definition left by the
' explosion is replaced with a Text or MText object that carries the value and look of the
' reference's own attribute, and hidden definitions are deleted. The originals are then deleted,
' the drawing is purged, and the toolbar, hidden behind a progress bar during the work, is
' restored at the Override label.
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient
Imports System.Management
Imports System.Reflection
Imports System.Collections.Generic
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' Works on the form's shared Activdoc and AcadApp objects. Every way through the checks and
    ''' the work ends at Override, so the toolbar is always put back the same way.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click
        ' The status label text serves as the connection check. With this exact text the handler
        ' only shows an error and skips all drawing work.
        If ToolStripStatusLabel1.Text = "Не запущен AutoCAD!!!" Then
            MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        Else
            If ToolStripStatusLabel1.Text = "Не запущен AutoCAD!!!" Then
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Else
                Try
                    ' Red label text marks that the active drawing is no longer the one named
                    ' ActName, as the message says. The user must switch back or refresh before
                    ' anything is changed. A failure while reading the colour is swallowed, and
                    ' the handler then goes on to the confirmation.
                    If ToolStripStatusLabel1.ForeColor = Color.Red Then
                        MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        ' Jumps out of the Try block to Override, so the toolbar restore still
                        ' runs and the drawing is left untouched.
                        GoTo Override
                    End If
                Catch ex As Exception
                End Try
                Dim x As String
                Dim y As MsgBoxStyle
                Dim z As String
                Dim a As MsgBoxResult
                ' Yes, No and Cancel are offered, with the exclamation icon added to the style
                ' flags.
                x = "Вы уверены, что хотите РАЗБИТЬ трассы в файле???"
                y = vbYesNoCancel
                z = "Сообщение"
                a = MsgBox(x, y + vbExclamation + TopMostMsg, z)
                ' Only Yes goes on. Every other result listed here leads straight to Override
                ' without touching the drawing.
                If a = MsgBoxResult.No Or a = MsgBoxResult.Cancel Or a = MsgBoxResult.Abort Or a = MsgBoxResult.Ignore Then
                    GoTo Override
                End If
                Try
                    ' SSet holds the filtered selection of route blocks. SSet2 is reused for the
                    ' array returned by each Explode call.
                    Dim SSet As Object = Nothing
                    Dim SSet2 As Object = Nothing
                    Dim ss As Object
                    ' A set named "Dordania" left from an earlier run is removed first, because
                    ' SelectionSets.Add fails when the name already exists.
                    For Each ss In Activdoc.SelectionSets
                        If ss.Name = "Dordania" Then
                            ss.Delete()
                            Exit For
                        End If
                    Next
                    ' Nine-entry DXF filter. Group 0 picks the entity type INSERT, and group -4
                    ' opens and closes an OR around the six group 2 entries, which match block
                    ' names. A reference passes when it is an insert and its name matches any one
                    ' of the six patterns.
                    Dim acFilterType(8) As Short
                    Dim acFilterData(8) As Object
                    acFilterType(0) = 0
                    acFilterData(0) = "insert"
                    acFilterType(1) = -4
                    acFilterData(1) = "<OR"
                    acFilterType(2) = 2
                    ' Each pattern is a comma list: either the block name itself or "`*U*". The
                    ' backquote makes the first asterisk literal, so that part matches names
                    ' beginning with *U, which are the anonymous names that dynamic block
                    ' references carry.
                    acFilterData(2) = "Кабельная линия,`*U*"
                    acFilterType(3) = 2
                    acFilterData(3) = "Муфта,`*U*"
                    acFilterType(4) = 2
                    acFilterData(4) = "ГНБ,`*U*"
                    acFilterType(5) = 2
                    acFilterData(5) = "Труба,`*U*"
                    acFilterType(6) = 2
                    acFilterData(6) = "Пикет,`*U*"
                    acFilterType(7) = 2
                    acFilterData(7) = "Пикетаж,`*U*"
                    acFilterType(8) = -4
                    acFilterData(8) = "OR>"
                    ' The named set is created fresh on every run, after the loop above has
                    ' removed any leftover copy.
                    SSet = Activdoc.SelectionSets.Add("Dordania")
                    ' Mode 5 is acSelectionSetAll, which selects across the whole drawing without
                    ' user picks. The two Missing.Value arguments fill the unused corner points.
                    SSet.Select(5, Missing.Value, Missing.Value, acFilterType, acFilterData)
                    Dim ent As Object
                    ' Collects the references whose processing finished without an exception. They
                    ' are deleted only after the explode loop has ended.
                    Dim exploded As New List(Of Object)
                    Dim blkatts As Object
                    Dim content As Object
                    Dim vertAlign As Object
                    Dim vAlign As Object
                    Dim insPt As Object
                    Dim oText As Object

                    'Process each ent
                    ToolStripProgressBar1.Minimum = 0
                    ' Allows two steps per selected reference: one in the explode pass and one in
                    ' the deletion pass. With 10 selected references the bar runs from 0 to 20. An
                    ' anonymous insert matching none of the six names takes only the first step.
                    ToolStripProgressBar1.Maximum = SSet.Count * 2
                    ToolStripProgressBar1.Value = 0
                    ToolStripProgressBar1.Step = 1
                    Dim iq As Integer
                    ' Every toolbar item is hidden so only the progress bar shows while the
                    ' drawing is being changed. The loop at Override makes them visible again.
                    For iq = 0 To ToolStrip1.Items.Count - 1
                        ToolStrip1.Items.Item(iq).Visible = False
                    Next
                    ToolStripProgressBar1.Visible = True
                    ' An exception on one block stops processing of that block only; the loop goes
                    ' on with the next one. The purge, the deletion pass and the toolbar restore still run.
                    Try
                        For Each ent In SSet
                            Try
                            ' The property calls below are late bound and exist only on block
                            ' references, so other objects are skipped.
                            If ent.ObjectName = "AcDbBlockReference" Then
                                ToolStripProgressBar1.PerformStep()
                                ' EffectiveName is used rather than Name, because a dynamic block
                                ' reference carries an anonymous *U name while its effective name
                                ' stays the definition's name. This is how the `*U* matches reach
                                ' the right branch.
                                If ent.EffectiveName = "Кабельная линия" Then
                                    'создадим массив значений
                                    blkatts = ent.GetAttributes
                                    ' These values are read from the first attribute of the
                                    ' reference. A reference with no attributes throws here, so
                                    ' the inner Catch skips it, leaving it unexploded and out of
                                    ' the deletion list.
                                    content = blkatts(0).Textstring
                                    vertAlign = blkatts(0).verticalAlignment
                                    vAlign = blkatts(0).Rotation
                                    insPt = blkatts(0).Insertionpoint
                                    Dim q As Object
                                    ' Explode returns the new entities as an array and leaves the
                                    ' reference in place. Its attributes come back as attribute
                                    ' definitions holding tags instead of the typed values, which
                                    ' is why the loop below rebuilds them as text.
                                    SSet2 = ent.Explode
                                    ' Runs over the array by index. Deleting the entity behind an
                                    ' element does not shift the array, so later indices stay
                                    ' valid.
                                    For q = 0 To SSet2.length - 1 Step 1
                                        If SSet2(q).ObjectName = "AcDbAttributeDefinition" Then
                                            ' Definitions that are invisible or not visible are
                                            ' deleted outright, so hidden attribute values leave
                                            ' no text behind.
                                            If SSet2(q).Invisible = True Or SSet2(q).visible = False Then
                                                SSet2(q).Delete()
                                            Else
                                                ' Only the НОМЕР definition is converted in this
                                                ' block type. Any other visible definition stays in
                                                ' the drawing as it came out of the explosion.
                                                If SSet2(q).tagstring = "НОМЕР" Then
                                                    ' The definition's alignment point becomes the
                                                    ' anchor of the new text, since the value is centred
                                                    ' on it once the alignment is set below.
                                                    insPt = SSet2(q).TextAlignmentPoint
                                                    ' Created with placeholder text and height 1. Both
                                                    ' are overwritten below from the definition and from
                                                    ' the reference's attribute.
                                                    oText = Activdoc.ModelSpace.AddText("ТЕКСТ", insPt, 1)
                                                    oText.layer = SSet2(q).layer
                                                    oText.color = SSet2(q).color
                                                    oText.Linetype = SSet2(q).Linetype
                                                    oText.Lineweight = SSet2(q).Lineweight
                                                    ' The value comes from attribute 0 of the original
                                                    ' reference, because the exploded definition holds
                                                    ' only the tag and default, not what was typed into
                                                    ' the block.
                                                    oText.Textstring = blkatts(0).Textstring
                                                    oText.Stylename = SSet2(q).Stylename
                                                    oText.Height = blkatts(0).Height
                                                    oText.Scalefactor = blkatts(0).Scalefactor
                                                    oText.Rotation = blkatts(0).Rotation
                                                    ' Horizontal 1 is acHorizontalAlignmentCenter and
                                                    ' vertical 2 is acVerticalAlignmentMiddle, so the
                                                    ' number is centred on the point like a
                                                    ' middle-centre justified attribute.
                                                    oText.HorizontalAlignment = 1
                                                    oText.VerticalAlignment = 2
                                                    Dim FirstPoint As Double() = New Double(2) {0, 0, 0}
                                                    ' Move shifts the text by the vector from the origin
                                                    ' to insPt. With the alignment point left at the
                                                    ' origin after the alignment change, this lands it
                                                    ' on the definition's alignment point; for insPt
                                                    ' (100, 50, 0) the shift is 100 in X and 50 in Y.
                                                    oText.Move(FirstPoint, insPt)
                                                    ' The definition is removed once its text stands in
                                                    ' for it.
                                                    SSet2(q).Delete() 'говнокод
                                                End If
                                            End If
                                        End If
                                    Next q
                                End If
                                ' Each tag in this block type is paired with a fixed attribute
                                ' index of the reference rather than with a matching tag.
                                If ent.EffectiveName = "ГНБ" Then
                                    'создадим массив значений
                                    blkatts = ent.GetAttributes
                                    content = blkatts(0).Textstring
                                    vertAlign = blkatts(0).verticalAlignment
                                    vAlign = blkatts(0).Rotation
                                    insPt = blkatts(0).Insertionpoint
                                    Dim q As Object
                                    SSet2 = ent.Explode
                                    For q = 0 To SSet2.length - 1 Step 1
                                        If SSet2(q).ObjectName = "AcDbAttributeDefinition" Then
                                            If SSet2(q).Invisible = True Or SSet2(q).visible = False Then
                                                SSet2(q).Delete()
                                            Else
                                                ' Pairings are: НАЗВАНИЕ takes attribute 6, ДЛИНА1
                                                ' takes 8, ДЛИНА2 takes 9, ДЛИНА3 takes DISTANCE,
                                                ' НОМЕР takes 0 and КРИВОЕ_ГНБ takes 5. A reference
                                                ' with fewer attributes throws at the first missing
                                                ' index, and the block is then left undeleted with
                                                ' the texts made so far.
                                                If SSet2(q).tagstring = "НАЗВАНИЕ" Then
                                                    insPt = SSet2(q).TextAlignmentPoint
                                                    oText = Activdoc.ModelSpace.AddText("ТЕКСТ", insPt, 1)
                                                    oText.layer = SSet2(q).layer
                                                    oText.color = SSet2(q).color
                                                    oText.Linetype = SSet2(q).Linetype
                                                    oText.Lineweight = SSet2(q).Lineweight
                                                    oText.Textstring = blkatts(6).Textstring
                                                    oText.Stylename = SSet2(q).Stylename
                                                    oText.Height = blkatts(6).Height
                                                    oText.Scalefactor = blkatts(6).Scalefactor
                                                    oText.Rotation = blkatts(6).Rotation
                                                    oText.HorizontalAlignment = 1
                                                    ' Vertical 1 is acVerticalAlignmentBottom, so the
                                                    ' name sits above the point. The lengths below use
                                                    ' 3, acVerticalAlignmentTop, and hang below their
                                                    ' points.
                                                    oText.VerticalAlignment = 1
                                                    Dim FirstPoint As Double() = New Double(2) {0, 0, 0}
                                                    oText.Move(FirstPoint, insPt)
                                                    SSet2(q).Delete() 'говнокод
                                                Else
                                                    If SSet2(q).tagstring = "ДЛИНА1" Then
                                                        insPt = SSet2(q).TextAlignmentPoint
                                                        oText = Activdoc.ModelSpace.AddText("ТЕКСТ", insPt, 1)
                                                        oText.layer = SSet2(q).layer
                                                        oText.color = SSet2(q).color
                                                        oText.Linetype = SSet2(q).Linetype
                                                        oText.Lineweight = SSet2(q).Lineweight
                                                        oText.Textstring = blkatts(8).Textstring
                                                        oText.Stylename = SSet2(q).Stylename
                                                        oText.Height = blkatts(8).Height
                                                        oText.Scalefactor = blkatts(8).Scalefactor
                                                        oText.Rotation = blkatts(8).Rotation
                                                        oText.HorizontalAlignment = 1
                                                        oText.VerticalAlignment = 3
                                                        Dim FirstPoint As Double() = New Double(2) {0, 0, 0}
                                                        oText.Move(FirstPoint, insPt)
                                                        SSet2(q).Delete() 'говнокод
                                                    Else
                                                        If SSet2(q).tagstring = "ДЛИНА2" Then
                                                            insPt = SSet2(q).TextAlignmentPoint
                                                            oText = Activdoc.ModelSpace.AddText("ТЕКСТ", insPt, 1)
                                                            oText.layer = SSet2(q).layer
                                                            oText.color = SSet2(q).color
                                                            oText.Linetype = SSet2(q).Linetype
                                                            oText.Lineweight = SSet2(q).Lineweight
                                                            oText.Textstring = blkatts(9).Textstring
                                                            oText.Stylename = SSet2(q).Stylename
                                                            oText.Height = blkatts(9).Height
                                                            oText.Scalefactor = blkatts(9).Scalefactor
                                                            oText.Rotation = blkatts(9).Rotation
                                                            oText.HorizontalAlignment = 1
                                                            oText.VerticalAlignment = 3
                                                            Dim FirstPoint As Double() = New Double(2) {0, 0, 0}
                                                            oText.Move(FirstPoint, insPt)
                                                            SSet2(q).Delete() 'говнокод
                                                        Else
                                                            If SSet2(q).tagstring = "ДЛИНА3" Then
                                                                insPt = SSet2(q).TextAlignmentPoint
                                                                oText = Activdoc.ModelSpace.AddText("ТЕКСТ", insPt, 1)
                                                                oText.layer = SSet2(q).layer
                                                                oText.color = SSet2(q).color
                                                                oText.Linetype = SSet2(q).Linetype
                                                                oText.Lineweight = SSet2(q).Lineweight
                                                                oText.Textstring = blkatts(DISTANCE).Textstring
                                                                oText.Stylename = SSet2(q).Stylename
                                                                oText.Height = blkatts(DISTANCE).Height
                                                                oText.Scalefactor = blkatts(DISTANCE).Scalefactor
                                                                oText.Rotation = blkatts(DISTANCE).Rotation
                                                                oText.HorizontalAlignment = 1
                                                                oText.VerticalAlignment = 3
                                                                Dim FirstPoint As Double() = New Double(2) {0, 0, 0}
                                                                oText.Move(FirstPoint, insPt)
                                                                SSet2(q).Delete() 'говнокод
                                                            Else
                                                                ' Same number conversion as in the cable branch,
                                                                ' centred with middle alignment on the definition's
                                                                ' point.
                                                                If SSet2(q).tagstring = "НОМЕР" Then
                                                                    insPt = SSet2(q).TextAlignmentPoint
                                                                    oText = Activdoc.ModelSpace.AddText("ТЕКСТ", insPt, 1)
                                                                    oText.layer = SSet2(q).layer
                                                                    oText.color = SSet2(q).color
                                                                    oText.Linetype = SSet2(q).Linetype
                                                                    oText.Lineweight = SSet2(q).Lineweight
                                                                    oText.Textstring = blkatts(0).Textstring
                                                                    oText.Stylename = SSet2(q).Stylename
                                                                    oText.Height = blkatts(0).Height
                                                                    oText.Scalefactor = blkatts(0).Scalefactor
                                                                    oText.Rotation = blkatts(0).Rotation
                                                                    oText.HorizontalAlignment = 1
                                                                    oText.VerticalAlignment = 2
                                                                    Dim FirstPoint As Double() = New Double(2) {0, 0, 0}
                                                                    oText.Move(FirstPoint, insPt)
                                                                    SSet2(q).Delete() 'говнокод
                                                                Else
                                                                    ' This tag becomes MText rather than Text, so the
                                                                    ' attribute's boundary width and line breaks can be
                                                                    ' kept.
                                                                    If SSet2(q).tagstring = "КРИВОЕ_ГНБ" Then
                                                                        insPt = SSet2(q).TextAlignmentPoint
                                                                        ' AddMText takes the point, width and text in that
                                                                        ' order, unlike AddText.
                                                                        oText = Activdoc.ModelSpace.AddMText(insPt, 1, "ТЕКСТ")
                                                                        oText.layer = SSet2(q).layer
                                                                        oText.color = SSet2(q).color
                                                                        oText.Linetype = SSet2(q).Linetype
                                                                        oText.Lineweight = SSet2(q).Lineweight
                                                                        oText.Textstring = blkatts(5).Textstring
                                                                        oText.Stylename = SSet2(q).Stylename
                                                                        oText.Height = blkatts(5).Height
                                                                        ' Width is taken from the reference attribute's
                                                                        ' MText boundary width, so the wrapping matches the
                                                                        ' block.
                                                                        oText.Width = blkatts(5).MTextBoundarywidth
                                                                        oText.Rotation = blkatts(5).Rotation
                                                                        ' Attachment 5 is acAttachmentPointMiddleCenter.
                                                                        oText.AttachmentPoint = 5
                                                                        Dim FirstPoint As Double() = New Double(2) {}
                                                                        ' Unlike the Text objects, the MText is moved from
                                                                        ' its own current InsertionPoint. This puts its
                                                                        ' middle-centre point exactly on the definition's
                                                                        ' alignment point.
                                                                        FirstPoint = oText.InsertionPoint
                                                                        oText.Move(FirstPoint, insPt)
                                                                        SSet2(q).Delete() 'говнокод
                                                                    Else
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next q
                                End If
                                ' For this block type: ТРУБА takes attribute 3 with bottom
                                ' alignment, ДЛИНА takes 5 and ФУТЛЯР takes 7, both with top
                                ' alignment.
                                If ent.EffectiveName = "Труба" Then
                                    'создадим массив значений
                                    blkatts = ent.GetAttributes
                                    content = blkatts(0).Textstring
                                    vertAlign = blkatts(0).verticalAlignment
                                    vAlign = blkatts(0).Rotation
                                    insPt = blkatts(0).Insertionpoint
                                    Dim q As Object
                                    SSet2 = ent.Explode
                                    For q = 0 To SSet2.length - 1 Step 1
                                        If SSet2(q).ObjectName = "AcDbAttributeDefinition" Then
                                            If SSet2(q).Invisible = True Or SSet2(q).visible = False Then
                                                SSet2(q).Delete()
                                            Else
                                                If SSet2(q).tagstring = "ТРУБА" Then
                                                    insPt = SSet2(q).TextAlignmentPoint
                                                    oText = Activdoc.ModelSpace.AddText("ТЕКСТ", insPt, 1)
                                                    oText.layer = SSet2(q).layer
                                                    oText.color = SSet2(q).color
                                                    oText.Linetype = SSet2(q).Linetype
                                                    oText.Lineweight = SSet2(q).Lineweight
                                                    oText.Textstring = blkatts(3).Textstring
                                                    oText.Stylename = SSet2(q).Stylename
                                                    oText.Height = blkatts(3).Height
                                                    oText.Scalefactor = blkatts(3).Scalefactor
                                                    oText.Rotation = blkatts(3).Rotation
                                                    oText.HorizontalAlignment = 1
                                                    oText.VerticalAlignment = 1
                                                    Dim FirstPoint As Double() = New Double(2) {0, 0, 0}
                                                    oText.Move(FirstPoint, insPt)
                                                    SSet2(q).Delete() 'говнокод
                                                Else
                                                    If SSet2(q).tagstring = "ДЛИНА" Then
                                                        insPt = SSet2(q).TextAlignmentPoint
                                                        oText = Activdoc.ModelSpace.AddText("ТЕКСТ", insPt, 1)
                                                        oText.layer = SSet2(q).layer
                                                        oText.color = SSet2(q).color
                                                        oText.Linetype = SSet2(q).Linetype
                                                        oText.Lineweight = SSet2(q).Lineweight
                                                        oText.Textstring = blkatts(5).Textstring
                                                        oText.Stylename = SSet2(q).Stylename
                                                        oText.Height = blkatts(5).Height
                                                        oText.Scalefactor = blkatts(5).Scalefactor
                                                        oText.Rotation = blkatts(5).Rotation
                                                        oText.HorizontalAlignment = 1
                                                        oText.VerticalAlignment = 3
                                                        Dim FirstPoint As Double() = New Double(2) {0, 0, 0}
                                                        oText.Move(FirstPoint, insPt)
                                                        SSet2(q).Delete() 'говнокод
                                                    Else
                                                        If SSet2(q).tagstring = "ФУТЛЯР" Then
                                                            insPt = SSet2(q).TextAlignmentPoint
                                                            oText = Activdoc.ModelSpace.AddText("ТЕКСТ", insPt, 1)
                                                            oText.layer = SSet2(q).layer
                                                            oText.color = SSet2(q).color
                                                            oText.Linetype = SSet2(q).Linetype
                                                            oText.Lineweight = SSet2(q).Lineweight
                                                            oText.Textstring = blkatts(7).Textstring
                                                            oText.Stylename = SSet2(q).Stylename
                                                            oText.Height = blkatts(7).Height
                                                            oText.Scalefactor = blkatts(7).Scalefactor
                                                            oText.Rotation = blkatts(7).Rotation
                                                            oText.HorizontalAlignment = 1
                                                            oText.VerticalAlignment = 3
                                                            Dim FirstPoint As Double() = New Double(2) {0, 0, 0}
                                                            oText.Move(FirstPoint, insPt)
                                                            SSet2(q).Delete() 'говнокод
                                                        Else

                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next q
                                End If
                                ' Reset for each reference. It pairs the n-th attribute definition
                                ' found in the exploded array with the n-th attribute of the
                                ' reference.
                                Dim ii As Integer = 0
                                ' These three block types are converted by position, not by tag.
                                ' For example, the second definition in the array takes its value,
                                ' style, height, width factor, rotation and insertion point from
                                ' blkatts(1).
                                If ent.EffectiveName = "Муфта" Or ent.EffectiveName = "Пикет" Or ent.EffectiveName = "Пикетаж" Then
                                    blkatts = ent.GetAttributes
                                    Dim q As Object
                                    SSet2 = ent.Explode
                                    For q = 0 To SSet2.length - 1 Step 1
                                        If SSet2(q).ObjectName = "AcDbAttributeDefinition" Then
                                            ' These reads sit outside the inner Try. If the array
                                            ' holds more definitions than the reference has
                                            ' attributes, the outer Catch abandons the rest of the
                                            ' block, and it is not deleted.
                                            content = blkatts(ii).Textstring
                                            vertAlign = blkatts(ii).verticalAlignment
                                            vAlign = blkatts(ii).Rotation
                                            insPt = blkatts(ii).Insertionpoint
                                            ' A failure creating or deleting one text is swallowed
                                            ' here, so the counter still advances and the later
                                            ' pairs stay aligned.
                                            Try
                                                If SSet2(q).Invisible = True Or SSet2(q).visible = False Then
                                                    SSet2(q).Delete() 'говнокод
                                                Else
                                                    ' The text is placed at the attribute's own
                                                    ' insertion point with default justification, so no
                                                    ' Move is needed, unlike the branches above.
                                                    oText = Activdoc.ModelSpace.AddText("ТЕКСТ", insPt, 1)
                                                    oText.layer = SSet2(q).layer
                                                    oText.color = SSet2(q).color
                                                    oText.Linetype = SSet2(q).Linetype
                                                    oText.Lineweight = SSet2(q).Lineweight
                                                    oText.Textstring = content
                                                    oText.Stylename = blkatts(ii).Stylename
                                                    oText.Height = blkatts(ii).Height
                                                    oText.Scalefactor = blkatts(ii).Scalefactor
                                                    ' Rotation comes from the reference's attribute,
                                                    ' while layer, colour, linetype and lineweight come
                                                    ' from the exploded definition.
                                                    oText.Rotation = vAlign
                                                    SSet2(q).Delete() 'говнокод
                                                End If
                                            Catch
                                            End Try
                                            ' Advances for hidden and converted definitions alike,
                                            ' so deleting hidden ones does not shift the pairing.
                                            ii = ii + 1
                                        End If
                                    Next q
                                End If
                                ' Only the six names are queued. An anonymous insert whose
                                ' effective name matches none of them is neither exploded nor
                                ' deleted.
                                If ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "ГНБ" Or ent.EffectiveName = "Труба" Or ent.EffectiveName = "Муфта" Or ent.EffectiveName = "Пикет" Or ent.EffectiveName = "Пикетаж" Then
                                    exploded.Add(ent)
                                End If
                            End If
                            Catch
                            End Try
                        Next
                    Catch
                    End Try
                    Try
                        ' Redraws and purges before the originals are deleted. At this point their
                        ' block definitions are still referenced and stay in place.
                        AcadApp.Update
                        Activdoc.PurgeAll
                    Catch es As Exception
                    End Try
                    'Удаляем блоки со сложными объектами
                    Try
                        Dim ee As Object
                        ' Originals are deleted only after every block has been exploded, because
                        ' Explode needs the reference to exist. Only route references processed
                        ' without error are deleted.
                        For Each ee In exploded
                            ' Second half of the progress range, one step per queued reference.
                            ToolStripProgressBar1.PerformStep()
                            ' The exploded pieces and new texts remain where the reference stood.
                            ' A failure ends this loop, and references after the failing one stay
                            ' in the drawing.
                            ee.Delete()
                        Next
                    Catch ed As Exception
                    End Try
                    ' The second purge runs after the originals are gone, so definitions no longer
                    ' used by any insert can be removed now.
                    Try
                        AcadApp.Update
                        Activdoc.PurgeAll
                        Try
                            ' rng.Next with equal bounds returns that bound, so ToastForm always
                            ' gets 2000 here and the height set below is always 100.
                            Dim toast1 As New ToastForm(rng.Next(2000, 2000), "Трассы в файле РАЗБИТЫ!!!")
                            toast1.Height = rng.Next(100, 100)
                            toast1.Show()
                        Catch ew As Exception
                        End Try
                    Catch eq As Exception
                    End Try
                Catch ex As Exception
                End Try
            End If
        End If
Override:
        ' Reached after the work, after a cancel and after either failed check. It makes every
        ' toolbar item visible again, even in the early paths where none had been hidden.
        Dim ip As Integer
        For ip = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items.Item(ip).Visible = True
        Next
        ' Hides and zeroes the bar so the next run starts from an empty progress range.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
    End Sub
End Class
