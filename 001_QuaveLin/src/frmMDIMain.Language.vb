Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Drawing.SystemColors


Imports Newtonsoft.Json

Imports System.ComponentModel
Imports System.Text

Imports System.Management
Imports System.Configuration

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports GemBox.Spreadsheet
Imports System.Drawing.Printing

Imports itextsharp
Imports itextsharp.text.pdf
Imports itextsharp.text

Imports System.Security.Cryptography

Partial Public Class frmMDIMain
    Inherits System.Windows.Forms.Form

#Region "Language"

    ''' <summary>
    ''' Translates one caption of the form "prefix. Name [suffix]". The resource key is the text
    ''' after the first dot, cut before any "[" and trimmed. For example, "3. Van [F3]" looks up
    ''' "Van". If the caption has no dot, indexing the split throws, the empty Catch absorbs it and
    ''' the caption stays as it was.
    ''' </summary>
    Private Sub Set_MenuText(ByRef menuItem As System.Windows.Forms.ToolStripMenuItem)

        Try

            Dim MenuItemName As String
            Dim MenuHeadText As String

            MenuHeadText = menuItem.Text.Trim()
            MenuHeadText = MenuHeadText.Split("."c)(1).Trim()
            MenuHeadText = MenuHeadText.Split("["c)(0).Trim()

            ' Get Name of Menu
            Dim OldMenuItemName As String

            ' This keeps the text after the first dot, cut before any bracket part. After
            ' trimming, that text is what gets replaced.
            OldMenuItemName = menuItem.Text.Split("."c)(1).Split("["c)(0)

            ' Set Name of Menu
            MenuItemName = RM.GetString(MenuHeadText.Trim())


            ' The caption changes only when the lookup result, passed through CV.String, is not an
            ' empty string. A missing resource therefore leaves the original wording.
            If CV.String(MenuItemName) <> "" Then

                ' Replace swaps every occurrence of the old text in the caption, not just the
                ' first.
                menuItem.Text = menuItem.Text.Replace(OldMenuItemName.Trim(), MenuItemName.Trim())

            End If


        Catch ex As Exception


        End Try


    End Sub
    ''' <summary>
    ''' Runs the menu groups in sequence. Set_MenuText swallows its own errors, so one bad caption
    ''' does not stop the rest. The Boolean results of the group functions are not checked.
    ''' </summary>
    Private Function Set_Language() As Boolean

        Dim blnResult As Boolean = False

        Try

            ' Master Menu
            Set_Language_MenuMasterData()
            ' Operation Setting Menu
            Set_Language_MenuOperationSetting()
            ' Maintain Menu
            Set_Language_MenuMaintain()
            ' Inventory Menu
            Set_Language_MenuInventory()
            ' Transaction Menu
            Set_Language_MenuTransaction()
            ' Generate Data Menu
            Set_Language_MenuGenerateData()
            ' Report Menu
            Set_Language_MenuReport()
            ' Import Export Menu
            Set_Language_MenuImportExport()
            ' System Setting Menu
            Set_Language_MenuSystemSetting()
            ' Exit Menu
            Set_Language_MenuExit()
            ' Outlook Bar
            Set_Language_MenuOutBar()

        Catch ex As Exception

            ' Only exceptions raised outside Set_MenuText reach this handler. Caption parsing
            ' failures never show a message.
            blnResult = False

            MessageBox.Show(ex.Message, "Set_Language")

        End Try

        Return blnResult

    End Function
    ''' <summary>
    ''' Each parent menu is translated before its own submenu items, following the menu tree. The
    ''' childmenu entries are submenu headers that also hold a numbered caption.
    ''' </summary>
    Private Function Set_Language_MenuMasterData() As Boolean

        Dim blnResult As Boolean = False

        Try

            ' Master Menu
            Set_MenuText(MainMenuMasterData)

            ' Company
            Set_MenuText(menuCompany)
            ' Company Account
            Set_MenuText(menuCompanyAccount)

            ' Branch
            Set_MenuText(menuBranch)
            ' Warehouse
            Set_MenuText(menuWarehouse)
            ' Van
            Set_MenuText(menuVan)

            ' Supplier
            Set_MenuText(menuSupplier)
            ' SuperSKU
            Set_MenuText(menuSuperSKU)
            ' Product Group
            Set_MenuText(menuProductGroup)

            ' ComboSet Promotion
            Set_MenuText(menuComboSetPromotion)

            ' Product
            Set_MenuText(childmenuProduct)
            ' Class
            Set_MenuText(menuClass)
            ' Category
            Set_MenuText(menuCategory)

            ' Unit
            Set_MenuText(menuUnit)
            ' Item
            Set_MenuText(menuItem)

            ' Employee
            Set_MenuText(childmenuEmployee)
            ' Position
            Set_MenuText(menuPosition)
            ' Employee
            Set_MenuText(menuEmployee)

            ' Sales
            Set_MenuText(menuSales)
            ' Attribute
            Set_MenuText(menuAttribute)

            ' Customer
            Set_MenuText(childmenuCustomer)
            ' ShopType
            Set_MenuText(menuShopType)
            ' Region
            Set_MenuText(menuRegion)
            ' Area
            Set_MenuText(menuArea)
            ' Province
            Set_MenuText(menuProvince)
            ' Amphur
            Set_MenuText(menuAmphur)
            ' TripGroup
            Set_MenuText(menuTripGroup)
            ' Customer
            Set_MenuText(menuCustomer)
            ' Refund Type
            Set_MenuText(menuRefundType)

            ' Reason
            Set_MenuText(childmenuReason)
            ' To Non-Visit
            Set_MenuText(menuToNonVisit)
            ' Must Sell Product
            Set_MenuText(menuMustSellProduct)

            ' Bank
            Set_MenuText(menuBank)
            ' Activity
            Set_MenuText(menuActivity)
            ' Coupon
            Set_MenuText(menuCoupon)
            ' Expense
            Set_MenuText(menuExpense)
            ' Range
            Set_MenuText(menuRange)
            ' Survey
            Set_MenuText(menuSurvey)
            ' Issue
            Set_MenuText(menuIssue)


        Catch ex As Exception

            ' Reached only by failures outside Set_MenuText. A failure here stops the remaining
            ' master data items but not the other groups.
            blnResult = False

            MessageBox.Show(ex.Message, "Set_Language_MasterData")

        End Try

        Return blnResult

    End Function
    ''' <summary>
    ''' Same pattern as the master data group. The top-level setting menu comes first, then
    ''' schedule, pricing, broadcast, promotion and accumulate promotion items.
    ''' </summary>
    Private Function Set_Language_MenuOperationSetting() As Boolean

        Dim blnResult As Boolean = False

        Try

            ' Master Menu
            Set_MenuText(MainMenuSetting)

            ' Trip Schedule
            Set_MenuText(menuTripSchedule)

            ' Price GroupPrice Level
            Set_MenuText(menuGroupPriceList)

            ' Sale Target
            Set_MenuText(menuSalesTarget)

            ' BroadCast
            Set_MenuText(childmenuBroadCast)
            ' Create Broadcast Message
            Set_MenuText(menuCreateMessage)
            ' Clear Broadcast Message
            Set_MenuText(menuClearMessage)

            ' Promotion
            Set_MenuText(childmenuPromotion)
            ' Budget
            Set_MenuText(menuBudget)
            ' GroupOfPromotion
            Set_MenuText(menuGroupOfPromotion)

            ' Discount By Item
            Set_MenuText(menuDiscountByItem)
            ' Free By Item
            Set_MenuText(menuFreeByItem)
            ' Discount By Group
            Set_MenuText(menuDiscountByGroup)
            ' Free By Group
            Set_MenuText(menuFreeByGroup)
            ' DirectShip By Item
            Set_MenuText(menuDirectShipByItem)
            ' DirectShip By Group
            Set_MenuText(menuDirectShipByGroup)
            ' PromotionPriceList
            Set_MenuText(menuPromotionPriceList)

            ' AccumulatePromotion
            Set_MenuText(childmenuAccumulatePromotion)
            ' Purchase By Item
            Set_MenuText(menuPurchaseByItem)
            ' Purchase By Group
            Set_MenuText(menuPurchaseByGroup)
            ' Point By Item
            Set_MenuText(menuPointByItem)
            ' Point By Group
            Set_MenuText(menuPointByGroup)
            ' Discount Setting
            Set_MenuText(menuDiscountSetting)
            ' Free and Special Target
            Set_MenuText(menuFreeSpecialTarget)
            ' Reward
            Set_MenuText(menuRewardProm)
            ' View Accumulate
            Set_MenuText(menuViewAccumulate)

        Catch ex As Exception

            blnResult = False

            MessageBox.Show(ex.Message, "Set_Language_MenuOperationSetting")

        End Try

        Return blnResult

    End Function
    Private Function Set_Language_MenuMaintain() As Boolean

        Dim blnResult As Boolean = False

        Try

            ' Master Menu
            Set_MenuText(MainMaintain)

            ' These items follow the same "prefix. Name" caption format, so the text after the dot
            ' is their resource key.
            Set_MenuText(menuMaintainOutstandingInvoice)
            Set_MenuText(menuCreateFromOrderBooking)
            Set_MenuText(menuCreateCN)
            Set_MenuText(menuCreatePurchaseOrder)
            Set_MenuText(menuCreateIR)

        Catch ex As Exception

            blnResult = False

            MessageBox.Show(ex.Message, "Set_Language_MenuMaintain")

        End Try

        Return blnResult

    End Function


#End Region

End Class
