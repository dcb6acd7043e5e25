' A form lets the user build a two-column ListView, optionally placing rows into named groups
' picked from a combo box, and saves or loads its contents through ListViewContent. On each add, a
' new group goes in at index 0 when the list has no groups and at index 1 otherwise, and the combo
' box receives it at the same index. Loading sets a flag when the first column ends up zero-width.
' While the flag is set, new rows leave that column empty and its width cannot be changed. Header
' alignment follows the centering checkbox after each load and on every toggle.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.ComponentModel
Imports System.Xml
Public Class frmMain
    ''' <summary>
    ''' Set only after a load, from whether column 0 is zero-width, so it stays False until a file
    ''' is loaded.
    ''' </summary>
    Private _invisibleColumnExists As Boolean
    ''' <summary>
    ''' Captured right after InitializeComponent, so it holds the designer size that a double-click
    ''' restores.
    ''' </summary>
    Private ReadOnly _formSize As Size
    Public Sub New()
        InitializeComponent()
        _formSize = Size
    End Sub
    ''' <summary>
    ''' Gives every column header the same alignment; with no columns the loop does nothing.
    ''' </summary>
    Private Sub AdjustHeaderAlignments(lsv As ListView, alignment As HorizontalAlignment)
        For currentColumn As Integer = 0 To lsv.Columns.Count - 1
            lsv.Columns(currentColumn).TextAlign = alignment
        Next
    End Sub
#Region "Save-Load logic"
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim SD As New SaveFileDialog
        Dim errorStr As String = ""
        With SD
            .DefaultExt = ".xml"
            .Filter = "All files|*.*"
            .RestoreDirectory = True
            .Title = "Save..."
        End With
        If SD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A non-empty returned string means failure; the message box shows a generic notice
            ' rather than that string.
            errorStr = ListViewContent.Save(lsv, SD.FileName)
            If Not errorStr = String.Empty Then MessageBox.Show("An error occured during operation")
        End If
    End Sub
    Private Sub cmdLoad_Click(sender As Object, e As EventArgs) Handles cmdLoad.Click
        Dim OD As New OpenFileDialog
        ' Computed before loading, so it is 1 if groups already existed and 0 otherwise; the
        ' loaded headers go in from this index on, in the file's order.
        Dim increment As Integer = If(lsv.Groups.Count > 0, 1, 0)
        Dim errorStr As String = ""
        With OD
            .DefaultExt = ".xml"
            .Filter = "All files|*.*"
            .RestoreDirectory = True
            .Title = "Load..."
        End With
        If OD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A non-empty result means failure, and the method exits before the combo box,
            ' alignment or flag are touched.
            errorStr = ListViewContent.Load(lsv, OD.FileName, False, True, True)
            If Not errorStr = String.Empty Then
                MessageBox.Show(errorStr, "Error during operation")
                Exit Sub
            End If
            ' Every group holding at least one item is added, including groups that existed before
            ' the load; with increment 1 and headers A and B, they land at indices 1 and 2.
            For currentGroup As Integer = 0 To lsv.Groups.Count - 1
                If lsv.Groups(currentGroup).Items.Count > 0 Then
                    cmbGroups.Items.Insert(increment, lsv.Groups(currentGroup).Header)
                    increment += 1
                End If
            Next
            If chkCenterColumnHeaderText.Checked Then
                AdjustHeaderAlignments(lsv, HorizontalAlignment.Center)
            Else
                AdjustHeaderAlignments(lsv, HorizontalAlignment.Left)
            End If
            ' A zero-width first column after loading marks the hidden placeholder column; a file
            ' without one clears the flag.
            _invisibleColumnExists = lsv.Columns(0).Width = 0
        End If
    End Sub
#End Region
#Region "Adding Groups and Items code"
    Private Sub cmdAddToGroups_Click(sender As Object, e As EventArgs) Handles cmdAddToGroups.Click
        ' Double spaces are removed and the text trimmed, so blank or whitespace-only names are
        ' ignored; duplicate names are not checked.
        If Not txtNewGroupName.Text.Replace("  ", "").Trim = "" Then
            'Increment is to facilitate group adding with priority: the first group will be listed first,
            'and so on. Such groups with priority are not sorted automatically unlike a regular Listview.
            Dim increment As Integer = If(lsv.Groups.Count > 0, 1, 0)
            ' The name serves as both key and header, which lets the add-row handler find the
            ' group with lsv.Groups(name).
            lsv.Groups.Insert(increment, New ListViewGroup(txtNewGroupName.Text, txtNewGroupName.Text))
            cmbGroups.Items.Insert(increment, txtNewGroupName.Text)
            cmbGroups.SelectedIndex = increment
        End If
    End Sub
    Private Sub cmdAddToLsv_Click(sender As Object, e As EventArgs) Handles cmdAddToLsv.Click
        'Column 1 and Column 2 are the left and rightmost columns of lsv.
        If Not (txtColumn1.Text.Replace("  ", "").Trim = "" OrElse txtColumn2.Text.Replace("  ", "").Trim = "") Then
            ' Choosing "-None-" or having no selection adds an ungrouped row and turns group
            ' display off for the whole list.
            If cmbGroups.SelectedItem Is "-None-" Or cmbGroups.SelectedIndex = -1 Then
                ' With the hidden column present, ungrouped rows also leave it empty.
                If _invisibleColumnExists Then
                    lsv.Items.Add("").SubItems.AddRange({txtColumn1.Text, txtColumn2.Text})
                Else
                    lsv.Items.Add(txtColumn1.Text).SubItems.Add(txtColumn2.Text)
                End If
                lsv.ShowGroups = False
            Else
                If _invisibleColumnExists Then
                    'The empty text is a placeholder for the invisible column, 0 is the image index.
                    Dim lsi As New ListViewItem("", 0, lsv.Groups(cmbGroups.SelectedItem.ToString))
                    lsi.SubItems.Add(txtColumn1.Text)
                    lsi.SubItems.Add(txtColumn2.Text)
                    lsv.Items.Add(lsi)
                    ' ShowGroups applies to the whole list, so one grouped add shows groups again
                    ' after an ungrouped add hid them.
                    lsv.ShowGroups = True
                Else
                    ' Without the hidden column, the first text becomes the item's own text, and
                    ' the group is found by the selected combo text as its key.
                    Dim lsi As New ListViewItem(txtColumn1.Text, 0, lsv.Groups(cmbGroups.SelectedItem.ToString))
                    lsi.SubItems.Add(txtColumn2.Text)
                    lsv.Items.Add(lsi)
                    lsv.ShowGroups = True
                End If
            End If
        End If
    End Sub
#End Region
#Region "Doubleclick on Form-resize Form if the user dragged it"
    Private Sub frmMain_DoubleClick(sender As Object, e As EventArgs) Handles MyBase.DoubleClick
        ' Restores the size captured in the constructor, undoing any resize by the user.
        Size = _formSize
    End Sub
#End Region
#Region "Hide / invisible columns code (NOT so important as to the exporting to XML)"
    Private Sub lsv_ColumnWidthChanging(sender As Object, e As ColumnWidthChangingEventArgs) Handles lsv.ColumnWidthChanging
        ' Cancelling and forcing the new width to 0 keeps the hidden column collapsed when its
        ' divider is dragged; other columns resize normally.
        If e.ColumnIndex = 0 AndAlso _invisibleColumnExists Then
            e.Cancel = True
            e.NewWidth = 0
        End If
    End Sub
#End Region
#Region "Some UI code, center headers code"
    Private Sub chkCenterColumnHeaderText_CheckedChanged(sender As Object, e As EventArgs) Handles chkCenterColumnHeaderText.CheckedChanged
        ' Takes effect immediately on toggle, and the load handler applies the same choice to
        ' newly loaded headers.
        If chkCenterColumnHeaderText.Checked Then
            AdjustHeaderAlignments(lsv, HorizontalAlignment.Center)
        Else
            AdjustHeaderAlignments(lsv, HorizontalAlignment.Left)
        End If
    End Sub
#End Region
End Class
