''' <summary>
''' Holds menu codes as string constants, grouped into nested classes by application area. The first
''' character of each code mostly matches its group (1 master data, 2 operation setting, 3 maintain,
''' 4 inventory, 5 handheld transactions, 6 generate, 8 import/export, 9 system setting). A child
''' code is its parent's code plus one more character; for example, Product "17" has children "171"
''' to "176". After 9, letters continue the sequence, so "19" is followed by "1A". The constants are
''' strings, so comparisons against them are exact and case-sensitive.
''' </summary>
Public Class TaskMenu
    ''' <summary>
    ''' Codes beginning with 1. A name ending in _Menu marks a parent whose children extend its
    ''' code.
    ''' </summary>
    Friend Class MasterData
        Friend Const Company As String = "11"
        Friend Const CompanyAccount As String = "12"
        Friend Const Branch As String = "13"
        Friend Const Warehouse As String = "14"
        Friend Const Van As String = "15" 'หน่วยขาย
        Friend Const Supplier As String = "16"
        Friend Const Product As String = "17"
        ''' <summary>
        ''' Brackets are needed because Class is a reserved word in Visual Basic.
        ''' </summary>
        Friend Const [Class] As String = "171"
        Friend Const Category As String = "172"
        Friend Const Unit As String = "173"
        Friend Const Item As String = "174"
        Friend Const SuperSKU As String = "175"
        Friend Const GroupSalesProduct As String = "176"
        Friend Const SalesDepartment As String = "18"
        Friend Const PositionMaster As String = "181"
        Friend Const SalesTeam As String = "182"
        Friend Const Salesman As String = "183"
        Friend Const Attribute As String = "19"
        ''' <summary>
        ''' Customer_Menu takes the letter A once the digits in the second place have run out after
        ''' "19". Its children are "1A1" to "1A7".
        ''' </summary>
        Friend Const Customer_Menu As String = "1A"
        Friend Const ShopType As String = "1A1"
        Friend Const Region As String = "1A2"
        Friend Const Area As String = "1A3"
        Friend Const Province As String = "1A4"
        Friend Const Amphur As String = "1A5"
        Friend Const TripGroup As String = "1A6"
        Friend Const Customer As String = "1A7"
        Friend Const ReturnType As String = "1B"
        Friend Const Reason_Menu As String = "1C"
        Friend Const ReasonNonVisit As String = "1C1"
        Friend Const ReasonMustSell As String = "1C2"
        Friend Const Bank As String = "1D"
        Friend Const Activity As String = "1E"
        Friend Const Coupon As String = "1F"
        Friend Const Expense As String = "1G"
        Friend Const Range As String = "1H"
        Friend Const Survey As String = "1I"
        ''' <summary>
        ''' All three constants hold "1J", so code that compares a value against them cannot tell
        ''' the three apart.
        ''' </summary>
        Friend Const Issue_ChildMenu As String = "1J"
        Friend Const IssueType As String = "1J"
        Friend Const IssueMaster As String = "1J"
        Friend Const Transport As String = "1K"
    End Class
    ''' <summary>
    ''' Codes beginning with 2. Broadcast, promotion and accumulated-purchase entries are parents
    ''' with three-character children.
    ''' </summary>
    Friend Class OperationSetting
        Friend Const TripSchedule As String = "21"
        Friend Const GroupPriceList As String = "22"
        Friend Const SalesTarget As String = "23"
        Friend Const Broadcast_Menu As String = "24"
        Friend Const CreateMessage As String = "241"
        Friend Const ClearMessage As String = "242"
        Friend Const Promotion_Menu As String = "25"

        Friend Const Budget As String = "251"
        Friend Const GroupOfProduct As String = "252"
        Friend Const ItemPromotionSetI As String = "253"
        Friend Const ItemPromotionSetII As String = "254"
        Friend Const ProductGroupPromotionSetI As String = "255"
        Friend Const ProductGroupPromotionSetII As String = "256"
        Friend Const DirectShipByItem As String = "257"
        Friend Const DirectShipByGroup As String = "258"
        Friend Const PriceListPromotion As String = "259"
        ''' <summary>
        ''' After "259", the next child under "25" uses a letter, the same way "1A" follows "19".
        ''' </summary>
        Friend Const ComboSetPromotion As String = "25A"


        Friend Const AccumulatedPurchasePromotion_Menu As String = "26"
        Friend Const AccumulatedPurchaseByItem As String = "261"
        Friend Const AccumulatedPurchaseByProductGroup As String = "262"
        Friend Const AccumulatedPointByItem As String = "263"
        Friend Const AccumulatedPointByProductGroup As String = "264"

        Friend Const BillDiscount As String = "27"
        Friend Const SpecialFreeItem As String = "28"
        Friend Const RewardItem As String = "29"
        Friend Const ViewAccumulate As String = "2A"
    End Class

    ''' <summary>
    ''' Codes beginning with 3, all single-level.
    ''' </summary>
    Friend Class Maintain
        Friend Const MaintainOutstandingInvoice As String = "31"
        Friend Const CreateFromOrderBooking As String = "32"
        Friend Const CreateFromCN As String = "33"
        Friend Const PurchaseOrder As String = "34"
        Friend Const CreateInvoice As String = "35"
        Friend Const CreateTransport As String = "36"
        Friend Const CreatePayment As String = "37"
    End Class

    ''' <summary>
    ''' Codes beginning with 4, all single-level.
    ''' </summary>
    Friend Class Inventory
        Friend Const ReceivedSupplier As String = "41"
        Friend Const ReturnSupplier As String = "42"
        Friend Const TransferToVan As String = "43"
        Friend Const TransferBetweenVan As String = "44"
        Friend Const ReturnFromVan As String = "45"
        Friend Const AdjustStock As String = "46"
        Friend Const AdjustStockWarehouse As String = "47"
        Friend Const StockOnWarehouse As String = "48"
    End Class

    ''' <summary>
    ''' Codes beginning with 5, all single-level.
    ''' </summary>
    Friend Class PDATransaction
        Friend Const ViewGeneralTransaction As String = "51"
        Friend Const ViewPriceListRequest As String = "52"
        Friend Const ViewSalesMessage As String = "53"
        Friend Const ViewUpdateNewCustomerGPSLocation As String = "54"
        Friend Const ViewandUpdateStockCountonVan As String = "55"
        Friend Const SynchronizationInformation As String = "56"
        Friend Const ViewSalesPhoto As String = "57"
        Friend Const GPSApproved As String = "58"
    End Class

    Friend Class GenerateData
        Friend Const Day_end_GenerateData As String = "61"
    End Class

    ''' <summary>
    ''' Codes beginning with 8. No group in this class uses the digit 7 as its prefix.
    ''' </summary>
    Friend Class ImportExport
        Friend Const ImportMasterData_Text As String = "81"
        Friend Const ExportTransactionData_Text As String = "82"
        Friend Const ImportMasterData_SQL As String = "83"
        Friend Const ExportTransactionData_SQL As String = "84"
        Friend Const ImportMasterData_Excel As String = "85"
        Friend Const ReceiveDataFromHeadOffice As String = "86"
        Friend Const SetPath As String = "87"
    End Class

    ''' <summary>
    ''' Codes beginning with 9. Security_Menu "93" is the parent of the group and user account
    ''' entries.
    ''' </summary>
    Friend Class SystemSetting
        Friend Const SystemConfiguration As String = "91"
        Friend Const BackOfficeDocumentFormat As String = "92"

        Friend Const Security_Menu As String = "93"
        Friend Const GroupAccounts As String = "931"
        Friend Const UserAccounts As String = "932"

        ''' <summary>
        ''' Unlike the other codes in this class, this one begins with 7 rather than 9.
        ''' </summary>
        Friend Const ViewUserLOG As String = "7H"

    End Class

End Class
