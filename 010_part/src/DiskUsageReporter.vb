Imports System.IO
Imports System.Drawing.PieChart
Imports Microsoft.Win32

Friend Module DiskUsageReporter

#Region " Convert Files "
    ''' <summary>
    ''' Returns size formated in MB based on a byte value passed in
    ''' </summary>
    ''' <param name="ByteVal">Size in bytes</param>
    ''' <returns>Size in MB</returns>
    ''' <remarks></remarks>
    Public Function FormatMegabytes(ByVal ByteVal As Long) As String
        ' Divides by 1024 twice, so 5,242,880 bytes become 5 before the pattern from
        ' StringDecoder.pr is applied; this is the same pattern UpdateDiskUsageChart uses for its
        ' label sizes.
        Return Format(ByteVal / 1024 / 1024, StringDecoder.pr(-434028441)).ToString
    End Function
#End Region

    ''' <summary>
    ''' Sums the size and free space of each ready fixed drive in megabytes, turns those and
    ''' itemSize into percentages, writes the three labels and gives the chart the slices used, free
    ''' and item in that order. itemSize must be in megabytes, because it is subtracted from the
    ''' megabyte totals.
    ''' </summary>
    Public Sub UpdateDiskUsageChart(ByVal itemSize As Double, ByVal usedLabel As Label, ByVal freeLabel As Label, ByVal itemLabel As Label, ByVal chart As PieChartControl)
        Dim totalFree As Long = 0
        Dim totalSize As Long = 0
        Dim freePercent, itemPercent, usedPercent As Single
        For Each drive As DriveInfo In DriveInfo.GetDrives()
            If drive.IsReady Then
                If drive.DriveType = DriveType.Fixed Then
                    Try
                        ' Each division yields a Double that is converted to Long before it is
                        ' added; a drive whose size query throws is skipped by the empty Catch, so
                        ' the totals cover only the drives that answered.
                        totalSize += drive.TotalSize / 1024 / 1024
                        totalFree += drive.TotalFreeSpace / 1024 / 1024
                    Catch ex As Exception
                    End Try
                End If
            End If
            ' Processes pending window messages between drives so the form keeps responding while
            ' drives are queried.
            Application.DoEvents()
        Next
        ' Used space excludes itemSize, so the three percentages together cover the whole total:
        ' 100,000 MB in total with 40,000 free and a 10,000 item gives used 50, free 40 and item
        ' 10.
        freePercent = CSng(Format(totalFree / totalSize * 100, StringDecoder.pr(-434027640)))
        itemPercent = CSng(Format(itemSize / totalSize * 100, StringDecoder.pr(-434027640)))
        usedPercent = CSng(Format((totalSize - totalFree - itemSize) / totalSize * 100, StringDecoder.pr(-434027640)))
        Try
            ' Used and free are divided by 1024 again, turning megabytes into gigabytes before
            ' formatting, while the item value on the third label is formatted without scaling.
            usedLabel.Text = Format((totalSize - totalFree - itemSize) / 1024, StringDecoder.pr(-434028441)) & StringDecoder.pr(-434027621) & CStr(usedPercent) & StringDecoder.pr(-434027626)
            freeLabel.Text = Format(totalFree / 1024, StringDecoder.pr(-434028441)) & StringDecoder.pr(-434027621) & CStr(freePercent) & StringDecoder.pr(-434027626)
            itemLabel.Text = Format(itemSize, StringDecoder.pr(-434028441)) & StringDecoder.pr(-434027602) & CStr(itemPercent) & StringDecoder.pr(-434027626)
        Catch ex As Exception
        End Try
        With chart
            Try
                ' The order of Values matches Colors and SliceRelativeDisplacements: used is red,
                ' free is blue and item is green, and only the item slice is not pulled out from
                ' the pie.
                .Values = New Decimal() {CDec(usedPercent), CDec(freePercent), CDec(itemPercent)}
                .Colors = New Color() {Color.Red, Color.Blue, Color.Green}
                .SliceRelativeDisplacements = New Single() {0.05F, 0.05F, 0.0F}
                .LeftMargin = 10
                .RightMargin = 10
                .TopMargin = 10
                .BottomMargin = 10
                .SliceRelativeHeight = 0.2F
                .InitialAngle = 90
                .EdgeColorType = CType(7, EdgeColorType)
            Catch ex As Exception
            End Try
        End With
    End Sub

    Public NotInheritable Class ReservedOne
    End Class

    ''' <summary>
    ''' Built from a name, a path and an enabled flag, which the constructor stores exactly as
    ''' passed.
    ''' </summary>
    Public NotInheritable Class SessionInfo
        Private _status As String
        Private _enabled As Boolean
        Private _totalBytes As Long
        Private _itemCount As Integer
        Private _progressDialog As ProgressDialogHost
        Private _path As String
        Private _name As String

        Public Sub New(ByVal name As String, ByVal path As String, ByVal enabled As Boolean)
            _name = name
            _path = path
            _enabled = enabled
        End Sub
    End Class

    Public NotInheritable Class PathCache
        Private Shared _directory As DirectoryInfo
        Private Shared _file As FileInfo
    End Class

    Public NotInheritable Class UserSettingsStore
        ''' <summary>
        ''' Opens a writable current-user subkey whose path joins decoded parts with the company and
        ''' product names from AppVersionInfo; this runs once, when the class is first used, and
        ''' OpenSubKey gives Nothing if the key does not exist.
        ''' </summary>
        Private Shared _settingsKey As RegistryKey = Registry.CurrentUser.OpenSubKey(StringDecoder.pr(-434028457) & AppVersionInfo.GetCompanyName() & StringDecoder.pr(-434028084) & AppVersionInfo.GetProductName(), True)
    End Class

    Public NotInheritable Class ReservedTwo
    End Class

End Module
