Partial Public NotInheritable Class ListingForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private TabControl1 As System.Windows.Forms.TabControl
    Private TabPage1 As System.Windows.Forms.TabPage
    Private LinkLabel1 As System.Windows.Forms.LinkLabel
    Private LinkLabel2 As System.Windows.Forms.LinkLabel
    Private LinkLabel3 As System.Windows.Forms.LinkLabel
    Private LinkLabel4 As System.Windows.Forms.LinkLabel
    Private ListView1 As System.Windows.Forms.ListView
    Private TabPage2 As System.Windows.Forms.TabPage
    Private TabPage3 As System.Windows.Forms.TabPage
    Private TabPage4 As System.Windows.Forms.TabPage
    Private TabPage5 As System.Windows.Forms.TabPage
    Private Label1 As System.Windows.Forms.Label
    Private Button1 As System.Windows.Forms.Button
    Private ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Private ImageList1 As System.Windows.Forms.ImageList
    Private ListView2 As System.Windows.Forms.ListView
    Private ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Private ListView3 As System.Windows.Forms.ListView
    Private ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Private ListView4 As System.Windows.Forms.ListView
    Private ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader35 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader36 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader37 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader38 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader39 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader40 As System.Windows.Forms.ColumnHeader
    Private ListView5 As System.Windows.Forms.ListView
    Private ColumnHeader41 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader43 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader44 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader46 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader48 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Private ImageList2 As System.Windows.Forms.ImageList
    Private ImageList3 As System.Windows.Forms.ImageList
    Private ImageList4 As System.Windows.Forms.ImageList
    Private ImageList5 As System.Windows.Forms.ImageList
    Private LinkLabel5 As System.Windows.Forms.LinkLabel
    Private LinkLabel6 As System.Windows.Forms.LinkLabel
    Private LinkLabel7 As System.Windows.Forms.LinkLabel
    Private LinkLabel8 As System.Windows.Forms.LinkLabel
    Private LinkLabel9 As System.Windows.Forms.LinkLabel
    Private LinkLabel10 As System.Windows.Forms.LinkLabel
    Private LinkLabel11 As System.Windows.Forms.LinkLabel
    Private LinkLabel12 As System.Windows.Forms.LinkLabel
    Private LinkLabel13 As System.Windows.Forms.LinkLabel
    Private LinkLabel14 As System.Windows.Forms.LinkLabel
    Private LinkLabel15 As System.Windows.Forms.LinkLabel
    Private LinkLabel16 As System.Windows.Forms.LinkLabel
    Private LinkLabel17 As System.Windows.Forms.LinkLabel
    Private LinkLabel18 As System.Windows.Forms.LinkLabel
End Class
