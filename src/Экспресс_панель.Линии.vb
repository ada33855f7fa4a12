' Builds the line picker from the active drawing and turns its ticked entries into the form's
' selection state. Opening the dropdown rebuilds it from the layers of inserted blocks, cable
' layers first and then overhead layers, each ticked if already named in Namelinii or NameliniiV.
' A click toggles one entry and calls ВыбратьЛинии, which rewrites Namelinii, NameliniiV and linii
' from the ticks and, for a single cable line, lists its branches in ToolStripComboBox4.
Partial Public Class Экспресс_панель
    ' Выбор линии: слои чертежа с блоками "Кабельная линия"/"Муфта" (КЛ) и "Блок_ЛЭП_ПРО_Опора2023" (ВЛ).
    Private Sub ToolStripSplitButton2_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton2.ButtonClick
        ToolStripSplitButton2.ShowDropDown()
    End Sub

    Private Sub ToolStripSplitButton2_DropDownOpening(sender As Object, e As EventArgs) Handles ToolStripSplitButton2.DropDownOpening
        ' The current selection is read before the items are cleared, so existing ticks survive
        ' the rebuild.
        Dim sel As New List(Of String)(Namelinii.Split("^"c).Concat(NameliniiV.Split("^"c)))
        ToolStripSplitButton2.DropDownItems.Clear()
        Try
            Dim otv As Integer = 0
            Кабель_основная.FunCAD(otv, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            ' FunCAD signals failure with otv = 1, and the dropdown is then left empty.
            If otv = 1 Then Exit Sub
            For Each s In Кабель_основная.Activdoc.SelectionSets
                If s.Name = "Brirolio7" Then s.Delete() : Exit For
            Next
            Dim ss = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio7")
            ' Mode 5 selects all objects, filtered by DXF code 0 to block references.
            ss.Select(5, , , New Short() {0}, New Object() {"insert"})
            ' Sorted sets drop repeated layers; a layer holding both kinds of block is listed
            ' twice, once per tag.
            Dim kl As New SortedSet(Of String), vl As New SortedSet(Of String)
            For Each b In ss
                Dim n As String = b.EffectiveName
                If n = "Кабельная линия" Or n = "Муфта" Then kl.Add(b.Layer)
                If n = "Блок_ЛЭП_ПРО_Опора2023" Then vl.Add(b.Layer)
            Next
            ss.Delete()
            For Each n In kl
                ToolStripSplitButton2.DropDownItems.Add(New ToolStripMenuItem(n) With {.Tag = "КЛ", .Checked = sel.Contains(n)})
            Next
            For Each n In vl
                ToolStripSplitButton2.DropDownItems.Add(New ToolStripMenuItem(n) With {.Tag = "ВЛ", .Checked = sel.Contains(n)})
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripSplitButton2_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripSplitButton2.DropDownItemClicked
        Dim it As ToolStripMenuItem = e.ClickedItem
        it.Checked = Not it.Checked
        ВыбратьЛинии()
    End Sub

    ''' <summary>Namelinii/NameliniiV из отмеченных строк, linii — число КЛ; для одной КЛ ToolStripComboBox4 — её трассы.</summary>
    Friend Sub ВыбратьЛинии()
        Dim kl As New List(Of String), vl As New List(Of String)
        For Each i As ToolStripMenuItem In ToolStripSplitButton2.DropDownItems
            ' Any tag other than "ВЛ" counts as a cable line.
            If i.Checked Then If i.Tag = "ВЛ" Then vl.Add(i.Text) Else kl.Add(i.Text)
        Next
        Namelinii = String.Join("^", kl)
        NameliniiV = String.Join("^", vl)
        linii = kl.Count
        ToolStripSplitButton2.Text = If(kl.Count + vl.Count = 0, "Выберите линию!", String.Join(", ", kl.Concat(vl)))
        ' The wider size is used only when the joined names exceed 21 characters.
        Me.Size = New Size(If(ToolStripSplitButton2.Text.Length > 21, 800, 700), 30)
        ToolStripComboBox4.Items.Clear()
        ' Branches are listed only for exactly one cable line and no overhead line; otherwise the
        ' box stays empty.
        If kl.Count <> 1 Or vl.Count <> 0 Then Exit Sub
        Try
            MASSIVtab(Namelinii, 1)
            Form4.Close()
            ToolStripComboBox4.Items.Add("Все")
            For r = 0 To DataGridView2.RowCount - 1
                ' Column 18 holds "name*..." entries joined by "^". Example: "А*1^Б*2" adds А and
                ' Б, each name only once and never an empty one.
                For Each p In CStr(DataGridView2.Item(18, r).Value).Split("^"c)
                    Dim n = p.Split("*"c)(0)
                    If n <> "" AndAlso Not ToolStripComboBox4.Items.Contains(n) Then ToolStripComboBox4.Items.Add(n)
                Next
            Next
            ToolStripComboBox4.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub
End Class
