' These methods lay out the columns of one shared C1FlexGrid, ViewGrid, for different kinds of
' list: salesmen, vans, routes, branches, classes, activities, categories, promotion groups,
' provinces, amphurs, shop types and customer groups. Each method addresses columns by fixed index
' and sets caption, width, alignment, and sometimes data type or visibility. So the grid must
' already hold at least as many columns as the highest index a method touches, in the order the
' columns are expected to carry, or Cols(n) fails. All of them write to the same grid, and none
' resets it first. Any column setting a method does not name keeps whatever value an earlier
' layout call left behind.
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid

Partial Public Class frmListView
    Inherits System.Windows.Forms.Form

    Friend WithEvents Description As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' This is the single grid that every layout method below reconfigures. WithEvents lets the
    ''' form attach handlers to its events through Handles clauses.
    ''' </summary>
    Friend WithEvents ViewGrid As C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>
    ''' This layout needs at least 32 columns (indexes 0 to 31). TextAlign positions the data cells
    ''' and TextAlignFixed positions the fixed header cells. Setting both keeps each caption lined
    ''' up with the values beneath it.
    ''' </summary>
    Private Sub SalesGrid()
        With ViewGrid
            .Cols(0).Caption = "Salesman Code"
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(0).Width = 80

            .Cols(1).Caption = "Name"
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(1).Width = 200

            ' Columns 2 and 3 get no caption and are hidden. Their values stay in the grid and can
            ' still be read by code, but the user never sees them.
            .Cols(2).Visible = False
            .Cols(3).Visible = False

            .Cols(4).Caption = "Payment Code"
            .Cols(4).TextAlign = TextAlignEnum.LeftCenter
            .Cols(4).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(4).Width = 100

            .Cols(5).Caption = "Supervisor"
            .Cols(5).TextAlign = TextAlignEnum.LeftCenter
            .Cols(5).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(5).Width = 70

            .Cols(6).Caption = "Van"
            .Cols(6).TextAlign = TextAlignEnum.LeftCenter
            .Cols(6).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(6).Width = 70

            .Cols(7).Caption = "Warehouse"
            .Cols(7).TextAlign = TextAlignEnum.LeftCenter
            .Cols(7).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(7).Width = 70

            .Cols(8).Caption = "Order Type"
            .Cols(8).TextAlign = TextAlignEnum.CenterCenter
            .Cols(8).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(8).Width = 70
            ' Order Type is given a caption, alignment and width and then hidden. Making it
            ' visible again only requires flipping Visible, because the rest of its layout is
            ' already set.
            .Cols(8).Visible = False

            .Cols(9).Caption = "Invoice (Cash)"
            .Cols(9).TextAlign = TextAlignEnum.LeftCenter
            .Cols(9).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(9).Width = 80

            .Cols(10).Caption = "Goods Returned"
            .Cols(10).TextAlign = TextAlignEnum.LeftCenter
            .Cols(10).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(10).Width = 80

            .Cols(11).Caption = "Product Request"
            .Cols(11).TextAlign = TextAlignEnum.LeftCenter
            .Cols(11).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(11).Width = 80

            .Cols(12).Caption = "Stock Count"
            .Cols(12).TextAlign = TextAlignEnum.LeftCenter
            .Cols(12).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(12).Width = 80

            .Cols(13).Caption = "Reward Slip"
            .Cols(13).TextAlign = TextAlignEnum.LeftCenter
            .Cols(13).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(13).Width = 80
            .Cols(13).Visible = False

            .Cols(14).Caption = "Payment Document"
            .Cols(14).TextAlign = TextAlignEnum.LeftCenter
            .Cols(14).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(14).Width = 80

            .Cols(15).Caption = "Order Booking"
            .Cols(15).TextAlign = TextAlignEnum.LeftCenter
            .Cols(15).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(15).Width = 80

            .Cols(16).Caption = "Invoice (Credit)"
            .Cols(16).TextAlign = TextAlignEnum.LeftCenter
            .Cols(16).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(16).Width = 80

            .Cols(17).Caption = "Buy Bottle Slip"
            .Cols(17).TextAlign = TextAlignEnum.LeftCenter
            .Cols(17).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(17).Width = 80
            .Cols(17).Visible = False

            .Cols(18).Caption = "Case Guarantee Slip"
            .Cols(18).TextAlign = TextAlignEnum.LeftCenter
            .Cols(18).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(18).Width = 80
            .Cols(18).Visible = False

            .Cols(19).Caption = "Case Return Slip"
            .Cols(19).TextAlign = TextAlignEnum.LeftCenter
            .Cols(19).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(19).Width = 100
            .Cols(19).Visible = False

            .Cols(20).Caption = "Money Transferred"
            .Cols(20).TextAlign = TextAlignEnum.LeftCenter
            .Cols(20).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(20).Width = 100

            .Cols(21).Caption = "Temporary Bill (Cash)"
            .Cols(21).TextAlign = TextAlignEnum.LeftCenter
            .Cols(21).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(21).Width = 100

            .Cols(22).Caption = "Temporary Bill (Credit)"
            .Cols(22).TextAlign = TextAlignEnum.LeftCenter
            .Cols(22).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(22).Width = 100

            .Cols(23).Caption = "Goods Returned Temporary Bill"
            .Cols(23).TextAlign = TextAlignEnum.LeftCenter
            .Cols(23).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(23).Width = 100

            .Cols(24).Caption = "Exchange Slip"
            .Cols(24).TextAlign = TextAlignEnum.LeftCenter
            .Cols(24).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(24).Width = 100

            .Cols(25).Caption = "Temporary Payment Slip"
            .Cols(25).TextAlign = TextAlignEnum.LeftCenter
            .Cols(25).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(25).Width = 100

            .Cols(26).Caption = "Billing Slip"
            .Cols(26).TextAlign = TextAlignEnum.LeftCenter
            .Cols(26).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(26).Width = 100

            .Cols(27).Caption = "Temporary Billing Slip"
            .Cols(27).TextAlign = TextAlignEnum.LeftCenter
            .Cols(27).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(27).Width = 100

            .Cols(28).Caption = "Use GPS"
            ' A Boolean data type makes the grid treat the cell values as true/false and draw them
            ' as check boxes instead of text. That is why these columns are centred and narrower
            ' than the text columns.
            .Cols(28).DataType = GetType(System.Boolean)
            .Cols(28).TextAlign = TextAlignEnum.CenterCenter
            .Cols(28).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(28).Width = 50
            .Cols(28).Visible = False

            .Cols(29).Caption = "Branch Code"
            .Cols(29).DataType = GetType(System.Boolean)
            .Cols(29).TextAlign = TextAlignEnum.CenterCenter
            .Cols(29).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(29).Width = 50
            .Cols(29).Visible = False

            .Cols(30).Caption = "Price Request"
            .Cols(30).DataType = GetType(System.Boolean)
            .Cols(30).TextAlign = TextAlignEnum.CenterCenter
            .Cols(30).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(30).Width = 70
            ' Visible is set to True explicitly rather than left alone. This matters because the
            ' grid is shared: a column hidden by an earlier layout would otherwise stay hidden.
            .Cols(30).Visible = True


            .Cols(31).Caption = "Active"
            .Cols(31).DataType = GetType(System.Boolean)
            .Cols(31).TextAlign = TextAlignEnum.CenterCenter
            .Cols(31).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(31).Width = 70
            .Cols(31).Visible = True
        End With
    End Sub

    ''' <summary>
    ''' The van layout uses columns 0 to 7. Columns 4 and 5 are hidden, and the others get captions.
    ''' Unlike the salesman layout, descriptive columns such as Warehouse and Branch Name are
    ''' centred here, not left-aligned.
    ''' </summary>
    Private Sub VanGrid()
        With ViewGrid
            .Cols(0).Caption = "Van Code"
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(0).Width = 70

            .Cols(1).Caption = "Description"
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(1).Width = 300

            .Cols(2).Caption = "Car License No."
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(2).Width = 120

            .Cols(3).Caption = "Volume (m^3)"
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).Width = 100

            ' Hiding 4 and 5 keeps them in the row data without showing them. Column 6 onward
            ' still displays in the same index order.
            .Cols(4).Visible = False
            .Cols(5).Visible = False

            .Cols(6).Caption = "Warehouse"
            .Cols(6).TextAlign = TextAlignEnum.CenterCenter
            .Cols(6).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(6).Width = 80

            .Cols(7).Caption = "Branch Name"
            .Cols(7).TextAlign = TextAlignEnum.CenterCenter
            .Cols(7).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(7).Width = 120
        End With
    End Sub

    ''' <summary>
    ''' Only columns 0 and 1 are configured, and nothing is hidden or shown. If SalesGrid ran on
    ''' this grid before, column 2 is still hidden and column 8 keeps its Order Type caption until
    ''' something else changes them.
    ''' </summary>
    Private Sub RouteGrid()
        With ViewGrid
            .Cols(0).Caption = "Route No."
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(0).Width = 70

            .Cols(1).Caption = "Description"
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(1).Width = 300
        End With
    End Sub

    ''' <summary>
    ''' Neither alignment nor visibility is set here. The two columns therefore keep whatever
    ''' TextAlign, TextAlignFixed and Visible values the grid already had, whether the default or
    ''' the values from a previous layout.
    ''' </summary>
    Private Sub BranchGrid()
        With ViewGrid
            .Cols(0).Caption = "Branch Code"
            .Cols(0).Width = 90
            .Cols(1).Caption = "Branch Name"
            .Cols(1).Width = 300
        End With
    End Sub

    ''' <summary>
    ''' This is the same two-column pattern as the branch layout: code then name, with only captions
    ''' and widths changed.
    ''' </summary>
    Private Sub ClassGrid()
        With ViewGrid
            .Cols(0).Caption = "Class Code"
            .Cols(0).Width = 70
            .Cols(1).Caption = "Class Name"
            .Cols(1).Width = 300
        End With
    End Sub
    ''' <summary>
    ''' Activities use the same code-and-description shape. The code column is narrower (70) than in
    ''' the branch layout (90).
    ''' </summary>
    Private Sub ActivityGrid()
        With ViewGrid
            .Cols(0).Caption = "Activity Code"
            .Cols(0).Width = 70
            .Cols(1).Caption = "Description"
            .Cols(1).Width = 300
        End With
    End Sub
    ''' <summary>
    ''' The category layout shows code and name and hides column 2. It therefore needs at least
    ''' three columns, unlike the other two-column lists.
    ''' </summary>
    Private Sub CategoryGrid()
        With ViewGrid
            .Cols(0).Caption = "Category Code"
            .Cols(0).Width = 90
            .Cols(1).Caption = "Category Name"
            .Cols(1).Width = 300
            .Cols(2).Visible = False
        End With
    End Sub

    ''' <summary>
    ''' The promotion group layout needs at least six columns. Minimum SKU is right-aligned in both
    ''' header and cells so numbers line up by their last digit. Columns 3 to 5 are typed Boolean so
    ''' they show as centred check boxes.
    ''' </summary>
    Private Sub PromGroupGrid()
        With ViewGrid
            .Cols(0).Caption = "Group Code"
            .Cols(0).Width = 100
            .Cols(1).Caption = "Group Name"
            .Cols(1).Width = 300
            .Cols(2).Caption = "Minimum SKU"
            .Cols(2).Width = 100
            .Cols(2).TextAlignFixed = TextAlignEnum.RightCenter
            .Cols(2).TextAlign = TextAlignEnum.RightCenter
            .Cols(3).Caption = "Default Unit"
            .Cols(3).Width = 100
            .Cols(3).DataType = GetType(System.Boolean)
            .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).Caption = "Equal PackSize"
            .Cols(4).Width = 100
            .Cols(4).DataType = GetType(System.Boolean)
            .Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
            ' Equal PackSize keeps its Boolean type and layout but is hidden. Its values remain
            ' available to code reading the grid.
            .Cols(4).Visible = False
            .Cols(5).Caption = "All Item"
            .Cols(5).Width = 100
            .Cols(5).DataType = GetType(System.Boolean)
            .Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = TextAlignEnum.CenterCenter
        End With
    End Sub
    ''' <summary>
    ''' The province layout only renames and sizes the first two columns. Columns beyond index 1
    ''' keep their current settings.
    ''' </summary>
    Private Sub ProvinceGrid()
        With ViewGrid
            .Cols(0).Caption = "Province Code"
            .Cols(0).Width = 90
            .Cols(1).Caption = "Province"
            .Cols(1).Width = 300
        End With
    End Sub
    ''' <summary>
    ''' Column 2 is hidden and column 3 is captioned Province. This layout needs at least four
    ''' columns, and the province shown sits after the hidden one.
    ''' </summary>
    Private Sub AmphurGrid()
        With ViewGrid
            .Cols(0).Caption = "Amphur Code"
            .Cols(0).Width = 90
            .Cols(1).Caption = "Amphur Name"
            .Cols(1).Width = 300
            .Cols(2).Visible = False
            .Cols(3).Caption = "Province"
            .Cols(3).Width = 200
        End With
    End Sub
    ''' <summary>
    ''' Unlike the branch and customer group layouts, this one sets left alignment on both the data
    ''' and the header cells. Any centred alignment left by an earlier layout is therefore replaced.
    ''' </summary>
    Private Sub ShopTypeGrid()
        With ViewGrid
            .Cols(0).Caption = "Shop Type Code"
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(0).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(0).Width = 100
            .Cols(1).Caption = "Shop Type Name"
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlignFixed = TextAlignEnum.LeftCenter
            .Cols(1).Width = 300
        End With
    End Sub
    ''' <summary>
    ''' This last layout changes only the captions and widths of columns 0 and 1. Visibility,
    ''' alignment and data type of every column stay as a previous call left them.
    ''' </summary>
    Private Sub CustomerGroupGrid()
        With ViewGrid
            .Cols(0).Caption = "Group Code"
            .Cols(0).Width = 90
            .Cols(1).Caption = "Group Name"
            .Cols(1).Width = 300
        End With
    End Sub
End Class
