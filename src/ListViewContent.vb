Option Strict On
Option Explicit On
Option Infer Off
Imports System.Xml
Module ListViewContent
    ''' <summary>Writes the columns, groups and rows of lsv to an XML file. Returns "" on success, else the error's text.</summary>
    Public Function Save(lsv As ListView, fileName As String) As String
        Try
            Dim doc As New XmlDocument
            ' The root is named ListView, and Load rejects any file whose root has another name.
            Dim root As XmlElement = doc.CreateElement("ListView")
            doc.AppendChild(root)
            Dim columns As XmlElement = AddElement(root, "Columns")
            For Each column As ColumnHeader In lsv.Columns
                ' Width is written as decimal text and read back with Integer.Parse, so a column
                ' saved at width 0 comes back at 0.
                AddElement(columns, "Column", "Text", column.Text, "Width", column.Width.ToString)
            Next
            Dim groups As XmlElement = AddElement(root, "Groups")
            For Each group As ListViewGroup In lsv.Groups
                ' Name and Header are saved separately because Load passes both to the
                ' ListViewGroup constructor, name first.
                AddElement(groups, "Group", "Name", group.Name, "Header", group.Header)
            Next
            Dim items As XmlElement = AddElement(root, "Items")
            For Each lsi As ListViewItem In lsv.Items
                ' A row refers to its group by the group's position; -1 means no group.
                Dim item As XmlElement = AddElement(items, "Item", "Group", lsv.Groups.IndexOf(lsi.Group).ToString)
                ' SubItems starts with the item's own text, so the first SubItem element holds the
                ' first column.
                For Each subItem As ListViewItem.ListViewSubItem In lsi.SubItems
                    AddElement(item, "SubItem", "Text", subItem.Text)
                Next
            Next
            ' Any failure while building or writing, such as a missing folder, lands in the Catch
            ' and comes back as text.
            doc.Save(fileName)
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    ''' <summary>Reads a file written by Save into lsv. The file is read whole before lsv changes.
    ''' Returns "" on success, else the error's text.</summary>
    Public Function Load(lsv As ListView, fileName As String, addToExistingItems As Boolean, loadColumns As Boolean, loadGroups As Boolean) As String
        ' Everything read goes into these lists first; otherwise a bad attribute halfway through
        ' the file would leave lsv partly filled.
        Dim columns As New List(Of ColumnHeader)
        Dim groups As New List(Of ListViewGroup)
        Dim items As New List(Of ListViewItem)
        Try
            Dim doc As New XmlDocument
            doc.Load(fileName)
            If doc.DocumentElement.Name <> "ListView" Then Throw New XmlException("The file is not a saved ListView.")
            For Each column As XmlElement In doc.DocumentElement.SelectNodes("Columns/Column")
                ' GetAttribute yields an empty string for a missing attribute, so a Column without
                ' Width makes Integer.Parse throw, and the Catch below turns that into the
                ' returned text.
                columns.Add(New ColumnHeader With {.Text = column.GetAttribute("Text"), .Width = Integer.Parse(column.GetAttribute("Width"))})
            Next
            For Each group As XmlElement In doc.DocumentElement.SelectNodes("Groups/Group")
                groups.Add(New ListViewGroup(group.GetAttribute("Name"), group.GetAttribute("Header")))
            Next
            For Each item As XmlElement In doc.DocumentElement.SelectNodes("Items/Item")
                Dim texts As New List(Of String)
                For Each subItem As XmlElement In item.SelectNodes("SubItem")
                    texts.Add(subItem.GetAttribute("Text"))
                Next
                ' The first text becomes the item's own text and the rest become subitems, the
                ' reverse of Save.
                Dim lsi As New ListViewItem(texts.ToArray)
                Dim groupIndex As Integer = Integer.Parse(item.GetAttribute("Group"))
                ' The index counts the Group elements of this file, so Group="1" picks the second
                ' one read. An index past the end of the list throws and is caught. With
                ' loadGroups False every row loads ungrouped.
                If loadGroups AndAlso groupIndex >= 0 Then lsi.Group = groups(groupIndex)
                items.Add(lsi)
            Next
        Catch ex As Exception
            Return ex.Message
        End Try
        ' From here on nothing is caught, and BeginUpdate holds back redrawing until EndUpdate.
        lsv.BeginUpdate()
        If Not addToExistingItems Then lsv.Items.Clear()
        If loadColumns Then
            lsv.Columns.Clear()
            lsv.Columns.AddRange(columns.ToArray)
        End If
        If loadGroups Then
            lsv.Groups.Clear()
            lsv.Groups.AddRange(groups.ToArray)
        End If
        ' Rows are added last, once their groups are already in lsv.Groups.
        lsv.Items.AddRange(items.ToArray)
        lsv.EndUpdate()
        Return ""
    End Function
    ' Adds a child element with the given name and attribute name/value pairs.
    Private Function AddElement(parent As XmlElement, name As String, ParamArray attributes() As String) As XmlElement
        Dim element As XmlElement = parent.OwnerDocument.CreateElement(name)
        ' Walks name/value pairs: with four strings it sets attributes from indices 0/1 and 2/3.
        ' An odd last string is skipped, and no strings means the loop never runs.
        For currentAttribute As Integer = 0 To attributes.Length - 2 Step 2
            element.SetAttribute(attributes(currentAttribute), attributes(currentAttribute + 1))
        Next
        parent.AppendChild(element)
        Return element
    End Function
End Module
