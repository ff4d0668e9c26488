' Lays out the columns of the form's ViewGrid FlexGrid for one kind of lookup list at a time, with
' one method per list (customers, return types, reasons, banks, bank branches, supervisors, sales
' areas, units, trip groups, rewards, coupons, positions, employees, regions). The methods set
' only captions, widths, alignment, formats, data types and visibility, never the data.
' CustomerGrid fixes the column count itself and fills columns by a running index. The other
' layouts address fixed indexes and rely on the grid already holding at least that many columns.
' The two private fields decide the visibility of two customer columns, so they must be set before
' CustomerGrid runs.
Partial Public Class frmListView
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Read once by CustomerGrid to show or hide the TemporaryBill column at index 23. A later
    ''' change has no effect until CustomerGrid runs again.
    ''' </summary>
    Private _Use_Temporary_Bill As Boolean
    ''' <summary>
    ''' Compared with "CustomerPromotion" ignoring case to decide whether the PriceListNo column is
    ''' shown. ToUpper is called on it, so it must not be Nothing when CustomerGrid runs.
    ''' </summary>
    Private Use_PriceList_From As String

#Region "C1 Flex grid Layout"
    Friend WithEvents AmphurCode As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BranchName As System.Windows.Forms.DataGridTextBoxColumn

    ''' <summary>
    ''' Builds the 34-column customer layout. Each block claims the next column in turn, so a
    ''' column's position comes from the order of the blocks, not from its Name. That order has to
    ''' match the column order of the customer data placed in the grid.
    ''' </summary>
    Private Sub CustomerGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        ' Running position shared by every block below. Each "Col = .Cols.Item(ColIndex) :
        ' ColIndex += 1" takes the current column and advances, so the blocks run from index 0 up
        ' to 33.
        Dim ColIndex As Integer = 0

        With Me.ViewGrid
            ' 34 is exactly the number of blocks below, with the last (Longitude) reading index
            ' 33. Adding a block without raising this count would ask for index 34. Removing one
            ' would shift every later column one place left.
            .Cols.Count = 34

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "CustNo"
            Col.Caption = "Customer Code"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "CustName"
            Col.Caption = "Customer Name"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 200

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "Addr1"
            Col.Caption = "Address 1"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 50

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "Addr2"
            Col.Caption = "Address 2"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 50


            ' Index 4. From here the code-style columns switch to centred text, while names and
            ' addresses above stay left aligned.
            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "GroupCode"
            Col.Caption = "Trip Group"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 80

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "ShopTypeCode"
            Col.Caption = "Shop Type"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 80

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "Tumbol"
            Col.Caption = "Tumbol"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 80
            Col.Visible = True


            ' Index 7. The Amphur code column is hidden while the description at index 8 is shown
            ' under the same caption. The code value stays in the row even though it is not
            ' displayed.
            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "AmphurCode"
            Col.Caption = "Amphur"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 60
            Col.Visible = False

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "AmphurDesc"
            Col.Caption = "Amphur"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100

            ' Index 9. Same pattern as Amphur: the Province code is hidden and the description at
            ' index 10 carries the visible "Province" caption.
            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "ProvCode"
            Col.Caption = "Province"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 60
            Col.Visible = False


            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "ProvDesc"
            Col.Caption = "Province"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "PriceListNo"
            Col.Caption = "Price List"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 70
            ' Both sides are upper-cased, so "customerpromotion" or "CUSTOMERPROMOTION" shows the
            ' column. Any other value, including an empty string, hides it.
            If Me.Use_PriceList_From.ToUpper = "CustomerPromotion".ToUpper Then
                Col.Visible = True
            Else
                Col.Visible = False
            End If

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "PayType"
            Col.Caption = "Payment Type"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 100

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "Term"
            Col.Caption = "Credit Term"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            Col.Width = 80

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "Limit"
            Col.Caption = "Credit Limit"
            ' Thousands separators and two decimals. For example, 1234567.5 displays as
            ' 1,234,567.50 and 0 as 0.00.
            Col.Format = "###,##0.00"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            ' Width is set to 0 while Visible is left as it was, unlike the unnamed columns below,
            ' which are hidden with Visible = False.
            Col.Width = 0

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "Balance"
            Col.Caption = "Balance Amount"
            Col.Format = "###,##0.00"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            ' Balance at index 15 gets the same number format and zero width as Limit.
            Col.Width = 0

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "OneTime"
            Col.Caption = "Casual Customer"
            ' A Boolean data type makes the FlexGrid draw this column as a check box instead of
            ' text.
            Col.DataType = System.Type.GetType("System.Boolean")
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 100

            ' Index 17 gets no Name or Caption and is only hidden. It exists so that BusinessType
            ' lands at index 18; deleting it would shift every later column.
            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Visible = False

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "BusinessType"
            Col.Caption = "Business Type"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 90

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "StatusConvert"
            Col.Caption = "Status"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 70

            ' Indexes 20, 21 and 22 are three unnamed hidden slots that keep TemporaryBill at
            ' index 23.
            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Visible = False

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Visible = False

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Visible = False

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "TemporaryBill"
            Col.Caption = "Temporary Bill Only"
            Col.DataType = System.Type.GetType("System.Boolean")
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 100
            ' Visibility follows _Use_Temporary_Bill as it stands at this moment. The check-box
            ' column is shown only when that flag is True.
            Col.Visible = _Use_Temporary_Bill

            ' Indexes 24 and 25 are hidden placeholders so that BranchName falls at index 26.
            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Visible = False

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Visible = False

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "BranchName"
            Col.Caption = "Branch"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100
            Col.Visible = True

            ' TaxID and TaxBranchID sit at indexes 27 and 28. Visible is set True explicitly, so
            ' they show even if an earlier layout had hidden those columns.
            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "TaxID"
            Col.Caption = "Tax ID"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100
            Col.Visible = True

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "TaxBranchID"
            Col.Caption = "Tax Branch ID"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100
            Col.Visible = True

            ' Index 29 is hidden and unnamed, so RegionDesc sits at index 30 and areaDesc at 31.
            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Visible = False

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "RegionDesc"
            Col.Caption = "Region"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100
            Col.Visible = True

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "areaDesc"
            Col.Caption = "Area"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100
            Col.Visible = True


            ' Latitude is index 32 and Longitude, below, is index 33, the last column allowed by
            ' the count of 34.
            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "Latitude"
            Col.Caption = "Latitude"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100
            Col.Visible = True

            Col = .Cols.Item(ColIndex) : ColIndex += 1
            Col.Name = "Longitude"
            Col.Caption = "Longitude"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100
            Col.Visible = True
        End With
    End Sub


    ''' <summary>
    ''' Sets up three columns at fixed indexes 0 to 2 without changing Cols.Count, so the grid must
    ''' already have at least three. Any columns beyond index 2, and any property not set here, keep
    ''' whatever an earlier layout left on them.
    ''' </summary>
    Private Sub ReturnTypeGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Code"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 70

            Col = .Cols.Item(1)
            Col.Caption = "Description"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 300

            Col = .Cols.Item(2)
            Col.Caption = "Stock Action"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 80
        End With
    End Sub

    ''' <summary>
    ''' Only indexes 0 and 1 are set. Any further columns keep their previous captions, widths and
    ''' visibility.
    ''' </summary>
    Private Sub ReasonGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Reason Code"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 80

            Col = .Cols.Item(1)
            Col.Caption = "Description"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 300

        End With
    End Sub

    ''' <summary>
    ''' Index 2 is a Boolean check-box column for credit cards. Unlike the check-box columns in
    ''' CustomerGrid, it is left aligned.
    ''' </summary>
    Private Sub BankGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Bank Code"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 80

            Col = .Cols.Item(1)
            Col.Caption = "Bank Name"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 300

            Col = .Cols.Item(2)
            Col.Caption = "Credit Card"
            Col.DataType = System.Type.GetType("System.Boolean")
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 100

        End With
    End Sub

    ''' <summary>
    ''' Index 2 holds the bank code the branch belongs to, shown at a narrower width than the branch
    ''' name.
    ''' </summary>
    Private Sub BankBranchGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Branch Code"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 80

            Col = .Cols.Item(1)
            Col.Caption = "Branch Name"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 300

            Col = .Cols.Item(2)
            Col.Caption = "Bank Code"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 70

        End With
    End Sub

    ''' <summary>
    ''' Sets only captions and widths. Alignment and visibility on these columns stay as any earlier
    ''' layout on ViewGrid set them. For example, a column hidden by PositionGrid stays hidden here.
    ''' </summary>
    Private Sub SupervisorGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Supervisor No."
            Col.Width = 90

            Col = .Cols.Item(1)
            Col.Caption = "Supervisor Name"
            Col.Width = 300

        End With
    End Sub

    ''' <summary>
    ''' Like SupervisorGrid, only captions and widths change. The other column properties are
    ''' inherited from whatever ViewGrid last held.
    ''' </summary>
    Private Sub SalesAreaGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Area Code"
            Col.Width = 70

            Col = .Cols.Item(1)
            Col.Caption = "Description"
            Col.Width = 300
        End With
    End Sub

    ''' <summary>
    ''' Two columns, code and name. Neither alignment nor visibility is reset, so both depend on the
    ''' grid's prior state.
    ''' </summary>
    Private Sub UnitGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Unit Code"
            Col.Width = 100

            Col = .Cols.Item(1)
            Col.Caption = "Unit Name"
            Col.Width = 300
        End With
    End Sub

    ''' <summary>
    ''' Four columns: code, name, then branch code at index 2, which is hidden, and branch name at
    ''' index 3, which is shown. So the branch is visible only by name.
    ''' </summary>
    Private Sub TripGroupGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Trip Group Code"
            Col.Width = 100

            Col = .Cols.Item(1)
            Col.Caption = "Trip Group Name"
            Col.Width = 300

            Col = .Cols.Item(2)
            Col.Caption = "Branch Code"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.Width = 50
            ' Hidden here, but no later layout in this file sets Visible back to True for index 2,
            ' apart from CustomerGrid's own block at that position.
            Col.Visible = False


            Col = .Cols.Item(3)
            Col.Caption = "Branch Name"
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            Col.Width = 300
            Col.Visible = True

        End With
    End Sub

    ''' <summary>
    ''' Two columns. Captions and widths are the only properties set.
    ''' </summary>
    Private Sub RewardGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Reward Code"
            Col.Width = 100

            Col = .Cols.Item(1)
            Col.Caption = "Reward Name"
            Col.Width = 300


        End With
    End Sub

    ''' <summary>
    ''' Five columns: code, description, value and a start and end date.
    ''' </summary>
    Private Sub CouponGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Coupon Code"
            Col.Width = 100

            Col = .Cols.Item(1)
            Col.Caption = "Description"
            Col.Width = 300

            Col = .Cols.Item(2)
            Col.Caption = "Value"
            Col.Width = 100
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            ' The Value cells are right aligned for numbers, while the header (TextAlignFixed)
            ' stays left aligned. The two date columns below follow the same split, with centred
            ' cells under left-aligned headers.
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter


            Col = .Cols.Item(3)
            Col.Caption = "Start Date"
            Col.Width = 100
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            Col = .Cols.Item(4)
            Col.Caption = "End Date"
            Col.Width = 100
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter


        End With
    End Sub

    ''' <summary>
    ''' Hides the position code at index 0, so the first visible column is Description. Level at
    ''' index 2 is centred in its cells only; its header alignment is left as it was.
    ''' </summary>
    Private Sub PositionGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Position Code"
            Col.Width = 100
            Col.Visible = False

            Col = .Cols.Item(1)
            Col.Caption = "Description"
            Col.Width = 300

            Col = .Cols.Item(2)
            Col.Caption = "Level"
            Col.Width = 100
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        End With
    End Sub

    ''' <summary>
    ''' Eight columns at indexes 0 to 7, so the grid must already have at least eight. Two carry the
    ''' caption "Status": index 4 is hidden and gets no width, and index 7 is the visible, centred
    ''' one.
    ''' </summary>
    Private Sub EmployeeGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Code"
            Col.Width = 100

            Col = .Cols.Item(1)
            Col.Caption = "Description"
            Col.Width = 300

            Col = .Cols.Item(2)
            Col.Caption = "Position"
            Col.Width = 100

            Col = .Cols.Item(3)
            Col.Caption = "Manager"
            Col.Width = 100

            Col = .Cols.Item(4)
            Col.Caption = "Status"
            ' The Width of index 4 is not set here, so if this column is later made visible it
            ' shows with whatever width it had before.
            Col.Visible = False

            Col = .Cols.Item(5)
            Col.Caption = "Group Account"
            Col.Width = 150

            Col = .Cols.Item(6)
            Col.Caption = "Branch"
            Col.Width = 200

            Col = .Cols.Item(7)
            Col.Caption = "Status"
            Col.Width = 100
            Col.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Col.TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
        End With
    End Sub

    ''' <summary>
    ''' Two columns, region code and region name. As with the other short layouts, alignment and
    ''' visibility carry over from the grid's previous state.
    ''' </summary>
    Private Sub RegionGrid()
        Dim Col As C1.Win.C1FlexGrid.Column
        With Me.ViewGrid
            Col = .Cols.Item(0)
            Col.Caption = "Region Code"
            Col.Width = 100

            Col = .Cols.Item(1)
            Col.Caption = "Region Name"
            Col.Width = 300
        End With
    End Sub

#End Region

End Class
