Imports System.Linq
Imports System.Xml

''' <summary>
''' General utility methods.
''' </summary>
Public NotInheritable Class XmlTableHelper
    ''' <summary>
    ''' Gets all items within a ListView into a DataTable.
    ''' </summary>
    ''' <param name="lsv">ListView to process.</param>
    ''' <returns>A DataTable containing all the items within the ListView.</returns>
    Public Shared Function ListViewToDataTable(ByVal lsv As ListView) As DataTable
        ' Byte limits this to 255 columns. Without checkboxes the table has Name plus
        ' Value1..Value(max-1); with checkboxes one more Value column holds the checked state.
        Dim max As Byte = (lsv.Columns.Count)
        Dim withChecks As Boolean = lsv.CheckBoxes
        Dim dt As New DataTable
        Dim data() As String

        Dim c As Byte = 0

        ' With 3 list columns and checkboxes, data spans indexes 0..3 and the columns are Name,
        ' Value1, Value2 and Value3 (checked state).
        If withChecks = False Then
            ReDim data(max - 1)
        Else
            ReDim data(max)
        End If

        dt.Columns.Add("Name", GetType(String))

        ' c ends as the last Value index. With a single list column the loop never runs, c stays
        ' 0, and the checked state lands in Value1.
        For i As Byte = 1 To (max - 1)
            dt.Columns.Add("Value" & i, GetType(String))
            c = i
        Next

        If withChecks = True Then
            dt.Columns.Add("Value" & (c + 1), GetType(String))
        End If

        ' The same array is reused for every row, because Rows.Add copies its values into the new
        ' row.
        For Each lvi As ListViewItem In lsv.Items
            data(0) = lvi.Text
            For i As Byte = 1 To (max - 1)
                ' Every item must have as many subitems as the list has columns.
                data(i) = lvi.SubItems(i).Text
                c = i
            Next

            If withChecks = True Then
                ' The Boolean is stored as its string form, "True" or "False".
                data(c + 1) = lvi.Checked
            End If

            dt.Rows.Add(data)
        Next

        Return dt
    End Function

    ''' <summary>
    ''' Gets all children of a XML node into a DataTable.
    ''' </summary>
    ''' <param name="file">File to load the XML data from.</param>
    ''' <param name="node">Node to load the data from.</param>
    ''' <returns>A DataTable containing all the children within the node.</returns>
    Public Shared Function LoadSingleColumnTable(file As String, node As String) As DataTable
        Dim dt As New DataTable
        Dim xdata(0) As String

        Try
            ' Columns are added before loading, so a missing or unreadable file still returns the
            ' schema with no rows.
            dt.Columns.Add("Name", GetType(String))

            Dim xmlDoc As New XmlDocument
            ' No resolver, so external DTDs and entities are never fetched while loading.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(file)
            Dim xmlNodes As XmlNodeList = xmlDoc.DocumentElement.ChildNodes

            ' A non-element child of the root fails this cast outside the inner Try, which ends
            ' the scan and keeps the rows read so far.
            For Each xnode As XmlElement In xmlNodes
                Try
                    ' The section name is matched case-insensitively, and every matching section
                    ' is read, so repeated sections are concatenated.
                    If xnode.Name.ToLower = node.ToLower Then
                        Dim elemList As XmlNodeList = xnode.ChildNodes
                        If elemList.Count > 0 Then
                            For Each element As XmlElement In elemList
                                ' A data element without a Name attribute throws here. Rows
                                ' already added stay, and the rest of that section is skipped.
                                xdata(0) = element.Attributes("Name").Value
                                dt.Rows.Add(xdata)
                            Next
                        End If
                    End If
                Catch : End Try
            Next
        Catch : End Try

        Return dt
    End Function

    ''' <summary>
    ''' Gets all children of a XML node into a DataTable.
    ''' </summary>
    ''' <param name="file">File to load the XML data from.</param>
    ''' <param name="node">Node to load the data from.</param>
    ''' <returns>A DataTable containing all the children within the node.</returns>
    Public Shared Function LoadTwoColumnTable(file As String, node As String) As DataTable
        Dim dt As New DataTable
        Dim xdata(1) As String

        Try
            dt.Columns.Add("Name", GetType(String))
            dt.Columns.Add("Value", GetType(String))

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(file)
            Dim xmlNodes As XmlNodeList = xmlDoc.DocumentElement.ChildNodes

            For Each xnode As XmlElement In xmlNodes
                Try
                    If xnode.Name.ToLower = node.ToLower Then
                        Dim elemList As XmlNodeList = xnode.ChildNodes
                        If elemList.Count > 0 Then
                            For Each element As XmlElement In elemList
                                ' Reads the Name/Value layout that SaveKeyValuePair writes.
                                xdata(0) = element.Attributes("Name").Value
                                xdata(1) = element.Attributes("Value").Value
                                dt.Rows.Add(xdata)
                            Next
                        End If
                    End If
                Catch : End Try
            Next
        Catch : End Try

        Return dt
    End Function

    ''' <summary>
    ''' Gets all children of a XML node into a DataTable.
    ''' </summary>
    ''' <param name="file">File to load the XML data from.</param>
    ''' <param name="node">Node to load the data from.</param>
    ''' <returns>A DataTable containing all the children within the node.</returns>
    Public Shared Function LoadThreeColumnTable(file As String, node As String) As DataTable
        Dim dt As New DataTable
        Dim xdata(2) As String

        Try
            dt.Columns.Add("Name", GetType(String))
            dt.Columns.Add("Value", GetType(String))
            dt.Columns.Add("Text", GetType(String))

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(file)
            Dim xmlNodes As XmlNodeList = xmlDoc.DocumentElement.ChildNodes

            For Each xnode As XmlElement In xmlNodes
                Try
                    If xnode.Name.ToLower = node.ToLower Then
                        Dim elemList As XmlNodeList = xnode.ChildNodes
                        If elemList.Count > 0 Then
                            For Each element As XmlElement In elemList
                                ' Each entry needs Name, Value and Text attributes, or the rest of
                                ' its section is skipped.
                                xdata(0) = element.Attributes("Name").Value
                                xdata(1) = element.Attributes("Value").Value
                                xdata(2) = element.Attributes("Text").Value
                                dt.Rows.Add(xdata)
                            Next
                        End If
                    End If
                Catch : End Try
            Next
        Catch : End Try

        Return dt
    End Function

    ''' <summary>
    ''' Saves a DataTable under a XML node.
    ''' </summary>
    ''' <param name="file">File to save the data.</param>
    ''' <param name="node">Node to save the table.</param>
    ''' <param name="dt">DataTable to save.</param>
    Public Shared Sub SaveTableToXml(file As String, node As String, dt As DataTable)
        Try
            Dim max As Byte = (dt.Columns.Count)
            Dim xmlDoc As New XmlDocument
            Dim xmlLoad As String = file
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(xmlLoad)

            Dim xmlRoot As XmlNode = xmlDoc.DocumentElement
            Dim nodeList As XmlNodeList = xmlRoot.ChildNodes

            ' Existing sections with this name are removed in any letter case, so the section is
            ' rewritten instead of appended to. The new one keeps the casing of node.
            For Each xmlNode0 As XmlNode In nodeList.Cast(Of XmlNode).ToList()
                If xmlNode0.Name.ToLower = node.ToLower Then
                    xmlRoot.RemoveChild(xmlNode0)
                End If
            Next

            Dim xDatas As XmlNode = xmlDoc.CreateNode(XmlNodeType.Element, node, String.Empty)
            xDatas.InnerText = String.Empty
            Dim xData As XmlNode = xmlRoot.AppendChild(xDatas)
            Dim xElem As XmlElement

            For Each row As DataRow In dt.Rows
                xElem = xmlDoc.CreateElement("data")
                xElem.SetAttribute("Name", row(0))
                ' Column 0 becomes Name and column i becomes Value{i}, so a four-column table
                ' writes Name, Value1, Value2 and Value3.
                For i As Byte = 1 To max - 1
                    xElem.SetAttribute("Value" & CStr(i), row(i))
                Next
                xData.AppendChild(xElem)
            Next

            ' The file is written only by this call, so any earlier failure leaves it unchanged.
            ' All errors are swallowed.
            xmlDoc.Save(file)
            ' The caller's table is disposed after a successful save and should not be reused.
            dt.Dispose()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Saves a value under a XML node.
    ''' </summary>
    ''' <param name="file">File to save the data.</param>
    ''' <param name="node">Node to save the value.</param>
    ''' <param name="name">Name to use.</param>
    ''' <param name="value">Value to save.</param>
    Public Shared Sub SaveKeyValuePair(file As String, node As String, name As String, value As String)
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(file)
            Dim xmlRoot As XmlNode = xmlDoc.DocumentElement
            Dim nodeList As XmlNodeList = xmlRoot.ChildNodes

            ' The whole section is replaced, so it ends up holding only this one pair.
            For Each xmlNode0 As XmlNode In nodeList.Cast(Of XmlNode).ToList()
                If xmlNode0.Name.ToLower = node.ToLower Then
                    xmlRoot.RemoveChild(xmlNode0)
                End If
            Next

            Dim xDatas As XmlNode = xmlDoc.CreateNode(XmlNodeType.Element, node, String.Empty)
            xDatas.InnerText = String.Empty
            Dim xData As XmlNode = xmlRoot.AppendChild(xDatas)
            Dim xElem As XmlElement
            xElem = xmlDoc.CreateElement("data")
            xElem.SetAttribute("Name", name)
            xElem.SetAttribute("Value", value)

            xData.AppendChild(xElem)
            xmlDoc.Save(file)
        Catch : End Try
    End Sub

End Class
