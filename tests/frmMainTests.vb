Imports System.IO
Imports System.Reflection
Imports Xunit
' Each test drives frmMain as a user would: it types, clicks the buttons and answers the file dialogs.
Public Class frmMainTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts on a fresh form and its own
    ''' temp folder.
    ''' </summary>
    Private ReadOnly _form As New frmMain
    Private ReadOnly _folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Public Sub New()
        ' The form is shown so that its Load event runs before the test touches it.
        _form.Show()
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Dispose()
        ' True deletes the folder together with every file the test wrote into it.
        Directory.Delete(_folder, True)
    End Sub
    Private Sub AddGroup(name As String)
        _form.txtNewGroupName.Text = name
        _form.cmdAddToGroups.PerformClick()
    End Sub
    Private Sub AddRow(column1 As String, column2 As String, group As String)
        _form.txtColumn1.Text = column1
        _form.txtColumn2.Text = column2
        ' The combo box holds group names as strings, so the group is chosen by its name.
        _form.cmbGroups.SelectedItem = group
        _form.cmdAddToLsv.PerformClick()
    End Sub
    ' Types the file name into the next file dialog that opens and presses its OK button.
    Private Sub AnswerFileDialog(fileName As String)
        ' A UI timer answers the dialog from within the dialog's own message loop, because the
        ' test cannot act while the dialog is open.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                   ' Until a modal form is open, the tick does nothing and waits
                                   ' for the next one.
                                   If dialog Is Nothing Then Return
                                   ' The timer is disposed at once so the dialog is answered only
                                   ' a single time.
                                   timer.Dispose()
                                   ' The file name box is taken to be the first drop-down style
                                   ' combo box on the dialog.
                                   dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                                   DirectCast(dialog.AcceptButton, Button).PerformClick()
                               End Sub
        timer.Start()
    End Sub
    Private Sub SaveAs(form As frmMain, fileName As String)
        AnswerFileDialog(fileName)
        ' AnswerFileDialog runs before the click, since the timer has to be ticking when the
        ' dialog opens.
        form.cmdSave.PerformClick()
    End Sub
    Private Sub LoadFrom(form As frmMain, fileName As String)
        AnswerFileDialog(fileName)
        form.cmdLoad.PerformClick()
    End Sub
    Private Shared Function Rows(lsv As ListView) As String()
        ' Each row becomes its group header or "-", a colon, then its subitem texts joined by "|",
        ' for example "G:a|b".
        Return lsv.Items.Cast(Of ListViewItem).Select(Function(i) If(i.Group Is Nothing, "-", i.Group.Header) & ":" &
            String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray
    End Function

    <Fact>
    Public Sub Start_OpensFrmMainAsMainWindow()
        Dim shown As Form = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   timer.Dispose()
                                   ' The tick takes the newest open form and closes it, and the
                                   ' assert below checks that form's type.
                                   shown = Application.OpenForms(Application.OpenForms.Count - 1)
                                   shown.Close()
                               End Sub
        timer.Start()
        GetType(frmMain).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        Assert.IsType(Of frmMain)(shown)
    End Sub

    <Fact>
    Public Sub AddGroup_GoesIntoListViewAndIsSelected_SpacesIgnored()
        AddGroup("   ")
        Assert.Empty(_form.lsv.Groups)
        AddGroup("First")
        AddGroup("Second")
        ' Headers are sorted so the test does not depend on the order in which the list view keeps
        ' its groups.
        Assert.Equal({"First", "Second"}, _form.lsv.Groups.Cast(Of ListViewGroup).Select(Function(g) g.Header).OrderBy(Function(h) h))
        Assert.Equal("Second", _form.cmbGroups.SelectedItem)
        Assert.Contains("First", _form.cmbGroups.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub AddRow_GoesIntoGroupOrUngrouped_EmptyTextIgnored()
        AddGroup("G")
        AddRow("a", "", "G")
        Assert.Empty(_form.lsv.Items)
        AddRow("a", "b", "G")
        Assert.True(_form.lsv.ShowGroups)
        ' Adding an ungrouped row turns ShowGroups off again.
        AddRow("c", "d", "-None-")
        Assert.False(_form.lsv.ShowGroups)
        Assert.Equal({"G:a|b", "-:c|d"}, Rows(_form.lsv))
    End Sub

    <Fact>
    Public Sub CenterHeaders_CentersAndPutsBackLeft()
        _form.chkCenterColumnHeaderText.Checked = True
        Assert.All(_form.lsv.Columns.Cast(Of ColumnHeader), Sub(c) Assert.Equal(HorizontalAlignment.Center, c.TextAlign))
        _form.chkCenterColumnHeaderText.Checked = False
        Assert.All(_form.lsv.Columns.Cast(Of ColumnHeader), Sub(c) Assert.Equal(HorizontalAlignment.Left, c.TextAlign))
    End Sub

    <Fact>
    Public Sub SaveThenLoad_GivesBackColumnsGroupsAndRows()
        AddGroup("One")
        AddGroup("Two")
        AddGroup("Empty")
        AddRow("1a", "1b", "One")
        AddRow("2a", "2b", "Two")
        AddRow("3a", "3b", "Two")
        AddRow("na", "nb", "-None-")
        ' Renaming a column shows that the header text itself is written to the file, not just a
        ' default.
        _form.lsv.Columns(1).Text = "Renamed"
        Dim fileName As String = Path.Combine(_folder, "list.xml")
        SaveAs(_form, fileName)
        Using loaded As New frmMain
            loaded.Show()
            ' Centering is switched on before loading to check that the loaded columns keep the
            ' centered alignment.
            loaded.chkCenterColumnHeaderText.Checked = True
            LoadFrom(loaded, fileName)
            Assert.Equal({"Column 1", "Renamed"}, loaded.lsv.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
            ' 100 and 232 are the widths the form's columns already have; the test never sets
            ' them.
            Assert.Equal({100, 232}, loaded.lsv.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Width))
            Assert.All(loaded.lsv.Columns.Cast(Of ColumnHeader), Sub(c) Assert.Equal(HorizontalAlignment.Center, c.TextAlign))
            ' Order matters here, and the group Empty, which holds no rows, must come back as
            ' well.
            Assert.Equal(_form.lsv.Groups.Cast(Of ListViewGroup).Select(Function(g) g.Header), loaded.lsv.Groups.Cast(Of ListViewGroup).Select(Function(g) g.Header))
            Assert.Equal(Rows(_form.lsv), Rows(loaded.lsv))
            ' Only the groups that hold rows are offered in "At group".
            Assert.Equal({"-None-", "One", "Two"}, loaded.cmbGroups.Items.Cast(Of String).OrderBy(Function(g) g))
        End Using
    End Sub

    <Fact>
    Public Sub HiddenColumn_LoadedAtWidthZero_CannotBeDraggedOpen_RowsGoUnderVisibleColumns()
        Dim fileName As String = Path.Combine(_folder, "hidden.xml")
        Dim plainFile As String = Path.Combine(_folder, "plain.xml")
        AddGroup("P")
        ' The plain file, saved from a form with one group P and no rows, is loaded later to leave
        ' hidden-column mode.
        SaveAs(_form, plainFile)
        Using source As New ListView
            ' A zero-width first column with empty text, followed by two normal columns.
            source.Columns.Add("", 0)
            source.Columns.Add("Left", 100)
            source.Columns.Add("Right", 100)
            source.Groups.Add("G", "G")
            source.Items.Add(New ListViewItem({"", "x", "y"}, source.Groups(0)))
            Assert.Equal("", ListViewContent.Save(source, fileName))
        End Using
        LoadFrom(_form, fileName)
        Dim onColumnWidthChanging As MethodInfo = GetType(ListView).GetMethod("OnColumnWidthChanging", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim drag As New ColumnWidthChangingEventArgs(0, 80)
        ' OnColumnWidthChanging is protected, so reflection calls it to act like a user dragging a
        ' column border to 80.
        onColumnWidthChanging.Invoke(_form.lsv, {drag})
        Assert.True(drag.Cancel)
        ' The handler both cancels the drag and keeps the new width at 0.
        Assert.Equal(0, drag.NewWidth)
        drag = New ColumnWidthChangingEventArgs(1, 80)
        onColumnWidthChanging.Invoke(_form.lsv, {drag})
        Assert.False(drag.Cancel)
        AddRow("a", "b", "G")
        AddRow("c", "d", "-None-")
        ' Rows added through the form also get an empty first field, whether grouped or not.
        Assert.Equal({"G:|x|y", "G:|a|b", "-:|c|d"}, Rows(_form.lsv))
        ' A later file without the hidden column turns the mode off again.
        LoadFrom(_form, plainFile)
        drag = New ColumnWidthChangingEventArgs(0, 80)
        onColumnWidthChanging.Invoke(_form.lsv, {drag})
        Assert.False(drag.Cancel)
        AddRow("e", "f", "P")
        ' Only the new row is left, so loading the plain file replaced the earlier rows.
        Assert.Equal({"P:e|f"}, Rows(_form.lsv))
    End Sub

    <Fact>
    Public Sub Load_OtherFile_GivesErrorText_ListViewUnchanged()
        AddGroup("G")
        AddRow("a", "b", "G")
        Dim before As String() = Rows(_form.lsv)
        Dim otherXml As String = Path.Combine(_folder, "other.xml")
        ' This file is well-formed XML with a different root, while the text file below is not XML
        ' at all.
        File.WriteAllText(otherXml, "<Settings><Columns><Column Text=""x"" Width=""5"" /></Columns></Settings>")
        Dim notXml As String = Path.Combine(_folder, "notes.txt")
        File.WriteAllText(notXml, "just some notes")
        For Each fileName As String In {otherXml, notXml}
            ' Load is called directly with addToExistingItems False, so a success would clear the
            ' rows; the checks show nothing changed.
            Assert.NotEqual("", ListViewContent.Load(_form.lsv, fileName, False, True, True))
            Assert.Equal(before, Rows(_form.lsv))
            Assert.Equal({"Column 1", "Column 2"}, _form.lsv.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
        Next
    End Sub

    <Fact>
    Public Sub Save_UnwritablePlace_GivesErrorText()
        ' The subfolder does not exist, so writing fails.
        Assert.NotEqual("", ListViewContent.Save(_form.lsv, Path.Combine(_folder, "no such folder", "list.xml")))
    End Sub

    <Fact>
    Public Sub DoubleClick_AfterResize_RestoresFirstSize()
        Dim firstSize As Size = _form.Size
        _form.Size = New Size(600, 500)
        ' OnDoubleClick is protected, so it is invoked through reflection to act as a double-click
        ' on the form.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(_form, {EventArgs.Empty})
        Assert.Equal(firstSize, _form.Size)
    End Sub
End Class
