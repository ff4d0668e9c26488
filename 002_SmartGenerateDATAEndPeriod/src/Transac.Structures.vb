Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Threading

Imports SmartGenerateDATA_EndPeriod.LANRERO

Partial Public Class Transac
    Inherits Database

#Region "Structure(s)"
    Structure HeaderCode
        ''' <summary>
        ''' declare the CompanyID of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend CompanyID As String
        ''' <summary>
        ''' declare type of the BranchCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend BranchCode As String
        ''' <summary>
        ''' declare type of the DocCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend DocCode As String
        ''' <summary>
        ''' declare type of the PrefixCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend PrefixCode As String
        ''' <summary>
        ''' declare type of the SalesNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend SalesNo As String
        ''' <summary>
        ''' declare type of the VanNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend VanNo As String
        ''' <summary>
        ''' declare type of the VanPrefixCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend VanPrefixCode As String
        ''' <summary>
        ''' declare type of the PaymentCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend PaymentCode As String
    End Structure
#End Region

    Structure OutStanding
#Region "Declare member"
        ''' <summary>
        ''' declare yes/no flag (True/False) for record exist or not, of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public IsRecord As Boolean
        ''' <summary>
        ''' declare type of the CustNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public CustNo As String
        ''' <summary>
        ''' declare type of the InvNumber of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public InvNumber As String
        ''' <summary>
        ''' declare type of the InvDate of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public InvDate As String
        ''' <summary>
        ''' declare type of the Balance of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Balance As Double
        ''' <summary>
        ''' declare type of the PayTotal of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public PayTotal As Double
        ''' <summary>
        ''' declare type of the Completely of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Completely As Short
        ''' <summary>
        ''' declare type of the TransferAmt of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TransferAmt As Double
        ''' <summary>
        ''' declare type of the CompanyID of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend CompanyID As String
        ''' <summary>
        ''' declare type of the BranchCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend BranchCode As String
#End Region
    End Structure

    Structure TransacDetailCouponType
        ''' <summary>
        ''' declare yes/no flag (True/False) for record exist or not, of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend IsRecord As Boolean
        ''' <summary>
        ''' declare type of the DocNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend DocNo As String
        ''' <summary>
        ''' declare type of the TransacType of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TransacType As String
        ''' <summary>
        ''' declare type of the Seq of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Seq As Integer
        ''' <summary>
        ''' declare type of the CouponCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend CouponCode As String
        ''' <summary>
        ''' declare type of the CouponQty of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend CouponQty As Integer
        ''' <summary>
        ''' declare type of the Value of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Value As Double
        ''' <summary>
        ''' declare type of the Amount of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Amount As Double
        ''' <summary>
        ''' declare type of the OrderType of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend OrderType As String
        ''' <summary>
        ''' declare type of the CompanyID of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend CompanyID As String
        ''' <summary>
        ''' declare type of the BranchCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend BranchCode As String
        ''' <summary>
        ''' declare type of the DocCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend DocCode As String
        ''' <summary>
        ''' declare type of the Status of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Status As String
        ''' <summary>
        ''' declare type of the TimeIn of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TimeIn As String
        ''' <summary>
        ''' declare type of the TimeOut of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TimeOut As String
    End Structure

    Structure TransacDetailType
        ''' <summary>
        ''' declare type of the DocNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DocNo As String
        ''' <summary>
        ''' declare type of the TransacType of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TransacType As String
        ''' <summary>
        ''' declare type of the Seq of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Seq As Short
        ''' <summary>
        ''' declare type of the ItemCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public ItemCode As String
        ''' <summary>
        ''' declare type of the IsFree of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public IsFree As Short
        ''' <summary>
        ''' declare type of the PackSize of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public PackSize As Short
        ''' <summary>
        ''' declare type of the Qty of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Qty As Integer
        ''' <summary>
        ''' declare type of the UnitCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public UnitCode As String
        ''' <summary>
        ''' declare type of the UnitFactor of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public UnitFactor As Single
        ''' <summary>
        ''' declare type of the RefQty of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public RefQty As Integer
        ''' <summary>
        ''' declare type of the RefUnitCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public RefUnitCode As String
        ''' <summary>
        ''' declare type of the RefUnitFactor of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public RefUnitFactor As Single
        ''' <summary>
        ''' declare type of the Cost of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Cost As Double
        ''' <summary>
        ''' declare type of the Price of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Price As Double
        ''' <summary>
        ''' declare type of the Amount of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Amount As Double
        ''' <summary>
        ''' declare type of the ItemDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public ItemDisc As Double
        ''' <summary>
        ''' declare type of the DiscLevel1 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DiscLevel1 As Single
        ''' <summary>
        ''' declare type of the DiscLevel2 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DiscLevel2 As Single
        ''' <summary>
        ''' declare type of the DiscLevel3 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DiscLevel3 As Single
        ''' <summary>
        ''' declare type of the ItemDiscPerAmt of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public ItemDiscPerAmt As Double
        ''' <summary>
        ''' declare type of the ItemDiscBaht of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public ItemDiscBaht As Double
        ''' <summary>
        ''' declare type of the AvgGroupDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public AvgGroupDisc As Double
        ''' <summary>
        ''' declare type of the GroupDiscLevel1 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend GroupDiscLevel1 As Double
        ''' <summary>
        ''' declare type of the GroupDiscLevel2 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend GroupDiscLevel2 As Double
        ''' <summary>
        ''' declare type of the GroupDiscLevel3 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend GroupDiscLevel3 As Double
        ''' <summary>
        ''' declare type of the GroupDiscPerAmt of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend GroupDiscPerAmt As Double
        ''' <summary>
        ''' declare type of the GroupDiscBaht of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend GroupDiscBaht As Double
        ''' <summary>
        ''' declare type of the AvgCustDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public AvgCustDisc As Double
        ''' <summary>
        ''' declare type of the AvgShopTypeDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public AvgShopTypeDisc As Double
        ''' <summary>
        ''' declare type of the AvgDiscPer of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public AvgDiscPer As Double
        ''' <summary>
        ''' declare type of the AvgDiscBaht of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public AvgDiscBaht As Double
        ''' <summary>
        ''' declare type of the NetAmount of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public NetAmount As Double
        ''' <summary>
        ''' declare type of the VatAmount of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public VatAmount As Double
        ''' <summary>
        ''' declare type of the FreeBy of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public FreeBy As String
        ''' <summary>
        ''' declare type of the RTypeCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public RTypeCode As String
        ''' <summary>
        ''' declare type of the InvNumber of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public InvNumber As String
        ''' <summary>
        ''' declare type of the InvDate of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public InvDate As String
        ''' <summary>
        ''' declare type of the FlagFree of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FlagFree As String
        ''' <summary>
        ''' declare type of the FreeByPromType of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeByPromType As String
        ''' <summary>
        ''' declare type of the FreeByPromNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeByPromNo As String
        ''' <summary>
        ''' declare type of the FreeByPromCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeByPromCode As String
        ''' <summary>
        ''' declare type of the GLAccount of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend GLAccount As String
        ''' <summary>
        ''' declare type of the Selected of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Selected As Short
        ''' <summary>
        ''' declare type of the TranNote of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TranNote As String
        ''' <summary>
        ''' declare type of the WhsCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public WhsCode As String
        ''' <summary>
        ''' declare type of the KeyInQty of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public KeyInQty As Integer
        ''' <summary>
        ''' declare type of the SuggestQty of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public SuggestQty As Single
        ''' <summary>
        ''' declare type of the RequisVolume of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public RequisVolume As Double
        ''' <summary>
        ''' declare type of the CurrentStock of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public CurrentStock As String
        ''' <summary>
        ''' declare type of the CurrentStockVolume of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public CurrentStockVolume As Double
        ''' <summary>
        ''' declare type of the TotalVolume of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TotalVolume As Double
        ''' <summary>
        ''' declare type of the RequisWeight of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public RequisWeight As Double
        ''' <summary>
        ''' declare type of the CurrentStockWeight of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public CurrentStockWeight As Double
        ''' <summary>
        ''' declare type of the TotalWeight of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TotalWeight As Double
        ''' <summary>
        ''' declare type of the CompanyID of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend CompanyID As String
        ''' <summary>
        ''' declare type of the BranchCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend BranchCode As String
        ''' <summary>
        ''' declare type of the DocCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend DocCode As String
        ''' <summary>
        ''' declare type of the Status of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Status As String
        ''' <summary>
        ''' declare type of the TimeIn of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TimeIn As String
        ''' <summary>
        ''' declare type of the TimeOut of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TimeOut As String
        ''' <summary>
        ''' declare type of the RefInvNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend RefInvNo As String
        ''' <summary>
        ''' declare type of the RefInvDate of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend RefInvDate As String
        ''' <summary>
        ''' declare type of the AdjIncrease of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend AdjIncrease As Short
        ''' <summary>
        ''' declare type of the ItemPoint of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public ItemPoint As Double
        ''' <summary>
        ''' declare type of the GroupPoint of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public GroupPoint As Double
        ''' <summary>
        ''' declare type of the FreeByStepNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public FreeByStepNo As Short
        ''' <summary>
        ''' declare type of the OrderType of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public OrderType As String
        ''' <summary>
        ''' declare type of the PointByPromType of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public PointByPromType As String
        ''' <summary>
        ''' declare type of the PointByPromNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public PointByPromNo As String
        ''' <summary>
        ''' declare type of the PointByPromCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public PointByPromCode As String
        ''' <summary>
        ''' declare type of the FreeItemDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeItemDisc As Double
        ''' <summary>
        ''' declare type of the FreeDiscLevel1 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeDiscLevel1 As Double
        ''' <summary>
        ''' declare type of the FreeDiscLevel2 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeDiscLevel2 As Double
        ''' <summary>
        ''' declare type of the FreeDiscLevel3 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeDiscLevel3 As Double
        ''' <summary>
        ''' declare type of the FreeItemDiscPerAmt of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeItemDiscPerAmt As Double
        ''' <summary>
        ''' declare type of the FreeItemDiscBaht of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeItemDiscBaht As Double
        ''' <summary>
        ''' declare type of the FreeAvgGroupDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeAvgGroupDisc As Double
        ''' <summary>
        ''' declare type of the FreeGroupDiscLevel1 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeGroupDiscLevel1 As Double
        ''' <summary>
        ''' declare type of the FreeGroupDiscLevel2 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeGroupDiscLevel2 As Double
        ''' <summary>
        ''' declare type of the FreeGroupDiscLevel3 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeGroupDiscLevel3 As Double
        ''' <summary>
        ''' declare type of the FreeGroupDiscPerAmt of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeGroupDiscPerAmt As Double
        ''' <summary>
        ''' declare type of the FreeGroupDiscBaht of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FreeGroupDiscBaht As Double
        ''' <summary>
        ''' declare type of the VatRate of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend VatRate As Double
    End Structure

    Structure TransacHeaderType
#Region "Declare member"
        ''' <summary>
        ''' declare type of the DocNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DocNo As String
        ''' <summary>
        ''' declare type of the TransacType of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TransacType As String
        ''' <summary>
        ''' declare type of the DocDate of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DocDate As String
        ''' <summary>
        ''' declare type of the DocTime of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DocTime As String
        ''' <summary>
        ''' declare type of the ShipDate of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public ShipDate As String
        ''' <summary>
        ''' declare type of the SalesNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public SalesNo As String
        ''' <summary>
        ''' declare type of the VanNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public VanNo As String
        ''' <summary>
        ''' declare type of the CustNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public CustNo As String
        ''' <summary>
        ''' declare type of the RefNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public RefNo As String
        ''' <summary>
        ''' declare type of the RefDate of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public RefDate As String
        ''' <summary>
        ''' declare type of the PriceListNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public PriceListNo As String
        ''' <summary>
        ''' declare type of the VatType of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public VatType As String
        ''' <summary>
        ''' declare type of the VisitDate of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public VisitDate As String
        ''' <summary>
        ''' declare type of the TotalBeforeDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TotalBeforeDisc As Double
        ''' <summary>
        ''' declare type of the CustDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public CustDisc As Double
        ''' <summary>
        ''' declare type of the ShopTypeDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public ShopTypeDisc As Double
        ''' <summary>
        ''' declare type of the DiscPer of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DiscPer As Single
        ''' <summary>
        ''' declare type of the DiscPerAmt of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DiscPerAmt As Double
        ''' <summary>
        ''' declare type of the DiscBaht of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DiscBaht As Double
        ''' <summary>
        ''' declare type of the TotalAfterDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TotalAfterDisc As Double
        ''' <summary>
        ''' declare type of the VatTotal of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public VatTotal As Double
        ''' <summary>
        ''' declare type of the NetTotal of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public NetTotal As Double
        ''' <summary>
        ''' declare type of the DocStatus of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public DocStatus As String
        ''' <summary>
        ''' declare type of the Note of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Note As String
        ''' <summary>
        ''' declare type of the OverCredit of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public OverCredit As Short
        ''' <summary>
        ''' declare type of the CreditLimit of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public CreditLimit As Double
        ''' <summary>
        ''' declare type of the CreditBalance of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public CreditBalance As Double
        ''' <summary>
        ''' declare type of the SumNetTotal of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public SumNetTotal As Double
        ''' <summary>
        ''' declare type of the OverCreditAmt of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public OverCreditAmt As Double
        ''' <summary>
        ''' declare type of the Latitude of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Latitude As String
        ''' <summary>
        ''' declare type of the Longtitude of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Longtitude As String
        ''' <summary>
        ''' declare type of the SatelliteTime of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public SatelliteTime As String
        ''' <summary>
        ''' declare type of the ShipAddr of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public ShipAddr As String
        ''' <summary>
        ''' declare type of the UpdateStk of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public UpdateStk As Short
        ''' <summary>
        ''' declare type of the Date1 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Date1 As String
        ''' <summary>
        ''' declare type of the Date2 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public Date2 As String
        ''' <summary>
        ''' declare type of the OneDay of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public OneDay As Short
        ''' <summary>
        ''' declare type of the OrderType of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public OrderType As String
        ''' <summary>
        ''' declare type of the TotalRequisVolume of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TotalRequisVolume As Double
        ''' <summary>
        ''' declare type of the TotalCurrentStockVolume of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TotalCurrentStockVolume As Double
        ''' <summary>
        ''' declare type of the TotalVolume of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TotalVolume As Double
        ''' <summary>
        ''' declare type of the TotalRequisWeight of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TotalRequisWeight As Double
        ''' <summary>
        ''' declare type of the TotalCurrentStockWeight of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public TotalCurrentStockWeight As Double
        ''' <summary>
        ''' declare type of the GrandTotalWeight of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Public GrandTotalWeight As Double
        ''' <summary>
        ''' declare type of the CompanyID of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend CompanyID As String
        ''' <summary>
        ''' declare type of the BranchCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend BranchCode As String
        ''' <summary>
        ''' declare type of the DocCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend DocCode As String
        ''' <summary>
        ''' declare type of the OnetimeName of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend OnetimeName As String
        ''' <summary>
        ''' declare type of the Addr1 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Addr1 As String
        ''' <summary>
        ''' declare type of the Tumbol of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Tumbol As String
        ''' <summary>
        ''' declare type of the AmphurCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend AmphurCode As String
        ''' <summary>
        ''' declare type of the ProvCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend ProvCode As String
        ''' <summary>
        ''' declare type of the PostCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend PostCode As String
        ''' <summary>
        ''' declare type of the Phone of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Phone As String
        ''' <summary>
        ''' declare type of the TotalCoupon of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TotalCoupon As Double
        ''' <summary>
        ''' declare type of the PrefixCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend PrefixCode As String
        ''' <summary>
        ''' declare type of the Status of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Status As String
        ''' <summary>
        ''' declare type of the TimeIn of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TimeIn As String
        ''' <summary>
        ''' declare type of the TimeOut of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TimeOut As String
        ''' <summary>
        ''' declare type of the Approved of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Approved As Short
        ''' <summary>
        ''' declare type of the FromVanNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend FromVanNo As String
        ''' <summary>
        ''' declare type of the TotalPoint of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TotalPoint As Double
        ''' <summary>
        ''' declare type of the DirectShip of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend DirectShip As Short
        ''' <summary>
        ''' declare type of the BranchNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend BranchNo As String
        ''' <summary>
        ''' declare type of the Export of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Export As Short
        ''' <summary>
        ''' declare type of the EndPeriod of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend EndPeriod As Short
        ''' <summary>
        ''' declare type of the CNDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend CNDisc As Double
        ''' <summary>
        ''' declare type of the TripGroupCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TripGroupCode As String
        ''' <summary>
        ''' declare type of the ShopTypeCode of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend ShopTypeCode As String
        ''' <summary>
        ''' declare type of the TotalUseDisc of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend TotalUseDisc As Double
        ''' <summary>
        ''' declare type of the Flag1 of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend Flag1 As String
        ''' <summary>
        ''' declare type of the RefInvNo of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend RefInvNo As String
        ''' <summary>
        ''' declare type of the RefInvDate of this realhost.
        ''' </summary>
        ''' <remarks></remarks>
        Friend RefInvDate As String
#End Region
    End Structure

    Friend Function Update_PaymentHeader_CustNo_From_OneTime(ByVal xSalesNo As String, ByVal xPaymentNo As String, ByVal xNewCustNo As String) As Boolean
        Try

            cmdText = " UPDATE PaymentHeader SET CustNo = " & CSQ(xNewCustNo) & _
                      " WHERE PaymentNo IN (SELECT PaymentNo FROM PaymentDetail WHERE InvNo = " & CSQ(xPaymentNo) & ")" & _
                      " AND SalesNo = " & CSQ(xSalesNo)
            recordAffect = Execute_NonQuery()
            If recordAffect >= 1 Then
                Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Update_PaymentHeader_CustNo_From_OneTime = False
            MessageBox.Show(ex.Message, "Update_Payment_Header_CustNo_From_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Update_Outstanding_CustNo_From_OneTime(ByVal xCustNo As String, ByVal xInvNumber As String, ByVal xNewCustNo As String) As Boolean
        Try

            cmdText = " UPDATE Outstanding SET CustNo = " & CSQ(xNewCustNo) & _
                      " WHERE CustNo = " & CSQ(xCustNo) & _
                      " AND InvNumber = " & CSQ(xInvNumber)
            recordAffect = Execute_NonQuery()
            If recordAffect >= 1 Then
                Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Update_Outstanding_CustNo_From_OneTime = False
            MessageBox.Show(ex.Message, "Update_Outstanding_CustNo_From_OneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Friend Function Lookup_ViewDocument(ByRef dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String) As DataSet
        Try
            If DB_DRIVER = "MySQL ODBC" Then
                cmdText = " SELECT DATE_FORMAT(CAST(DocDate AS DATETIME), '%d/%m/%Y') As DateDisplay " & _
                          ",DocNo,FromVanNo,VanNo, RefNo ,DocStatus FROM Transac_Header WHERE DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & " AND TransacType = 'A' "
            Else
                cmdText = " SELECT CONVERT(VARCHAR(10), CAST(DocDate AS DATETIME), 103) As DateDisplay " & _
                          ",DocNo,FromVanNo,VanNo, RefNo ,DocStatus FROM Transac_Header WHERE DocDate BETWEEN " & CSQ(iFromDate) & " AND " & CSQ(iToDate) & " AND TransacType = 'A' "
            End If
            cmdText += " ORDER BY DocDate,DocNo"
            Fill_DataSet(dsData, "Transac_Header")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Lookup_ViewDocument", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function

#Region "GetSum"

    Public Function GetSumOrderBySalesByItem(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
        Try
            cmdText = "SELECT h.TransacType,h.SalesNo, Left(h.DocDate,7) AS YearMonth, d.ItemCode, Sum(d.Qty) AS SumQty " &
                    ",Sum(d.Amount-d.ItemDisc-d.AvgGroupDisc-d.FreeItemDisc-d.FreeAvgGroupDisc-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscPer-d.AvgDiscBaht) AS SumNetAmount " &
                "FROM Transac_Header h " &
                "INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType) " &
                "INNER JOIN Item i ON (d.ItemCode = i.ItemCode) " &
                "WHERE h.TransacType = '3' " & _
                "AND h.DocStatus = 'P' " & _
                "AND d.IsFree = 0 " & _
                "AND Left(h.DocDate,7) = " & CSQ(iYearMonth) & " " & _
                "GROUP BY h.TransacType, h.SalesNo, d.ItemCode, Left(h.DocDate,7) " & _
                "HAVING h.SalesNo = " & CSQ(iSalesNo) & " " & _
                "ORDER BY d.ItemCode ASC;"
            Dim dsData As New DataSet
            Fill_DataSet(dsData, "SumOrderByItem")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read sales transaction data!" & vbNewLine &
                            ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetSumOrderBySalesByCategory(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
        Try
            cmdText = "SELECT h.TransacType, h.SalesNo, Left(h.DocDate,7) AS YearMonth, i.CategoryCode"
            cmdText &= ", Sum(d.Qty) AS SumQty, Sum(d.Amount) AS SumAmount"
            cmdText &= ",Sum(d.Amount-d.ItemDisc-d.AvgGroupDisc-d.FreeItemDisc-d.FreeAvgGroupDisc-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscPer-d.AvgDiscBaht) AS SumNetAmount"
            cmdText &= " FROM Transac_Header h "
            cmdText &= " INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType)"
            cmdText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
            cmdText &= " WHERE h.TransacType = '3'"
            cmdText &= " AND h.DocStatus = 'P'"
            cmdText &= " AND d.IsFree = 0"
            cmdText &= " AND Left(h.DocDate,7) = " & CSQ(iYearMonth)
            cmdText &= " GROUP BY h.TransacType, h.SalesNo, Left(h.DocDate,7), i.CategoryCode"
            cmdText &= " HAVING h.SalesNo = " & CSQ(iSalesNo)
            cmdText &= " ORDER BY i.CategoryCode ASC;"
            Dim dsData As New DataSet
            Fill_DataSet(dsData, "SumOrderByCategory")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read sales transaction data!" & vbNewLine &
                        ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetSumOrderBySalesByClass(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
        Try
            cmdText = "SELECT h.TransacType, h.SalesNo, Left(h.DocDate,7) AS YearMonth, i.ClassCode"
            cmdText &= ", Sum(d.Qty) AS SumQty, Sum(d.Amount) AS SumAmount"
            cmdText &= ",Sum(d.Amount-d.ItemDisc-d.AvgGroupDisc-d.FreeItemDisc-d.FreeAvgGroupDisc-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscPer-d.AvgDiscBaht) AS SumNetAmount"
            cmdText &= " FROM Transac_Header h "
            cmdText &= " INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType)"
            cmdText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
            cmdText &= " WHERE h.TransacType = '3'"
            cmdText &= " AND h.DocStatus = 'P'"
            cmdText &= " AND d.IsFree = 0"
            cmdText &= " AND Left(h.DocDate,7) = " & CSQ(iYearMonth)
            cmdText &= " GROUP BY h.TransacType, h.SalesNo, Left(h.DocDate,7), i.ClassCode"
            cmdText &= " HAVING h.SalesNo = " & CSQ(iSalesNo)
            cmdText &= " ORDER BY i.ClassCode ASC;"
            Dim dsData As New DataSet
            Fill_DataSet(dsData, "SumOrderByClass")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read sales transaction data!" & vbNewLine &
                            ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Public Function GetSumOrderBySales(ByVal iSalesNo As String, ByVal iYearMonth As String) As DataSet
        Try
            cmdText = "SELECT h.TransacType, h.SalesNo, Left(h.DocDate,7) AS YearMonth"
            cmdText &= ", Sum(d.Qty) AS SumQty, Sum(d.Amount) AS SumAmount"
            cmdText &= ",Sum(d.Amount-d.ItemDisc-d.AvgGroupDisc-d.FreeItemDisc-d.FreeAvgGroupDisc-d.AvgShopTypeDisc-d.AvgCustDisc-d.AvgDiscPer-d.AvgDiscBaht) AS SumNetAmount"
            cmdText &= " FROM Transac_Header h "
            cmdText &= " INNER JOIN Transac_Detail d ON (h.DocNo = d.DocNo AND h.TransacType = d.TransacType)"
            cmdText &= " INNER JOIN Item i ON (d.ItemCode = i.ItemCode)"
            cmdText &= " WHERE h.TransacType = '3'"
            cmdText &= " AND h.DocStatus = 'P'"
            cmdText &= " AND d.IsFree = 0"
            cmdText &= " AND Left(h.DocDate,7) = " & CSQ(iYearMonth)
            cmdText &= " GROUP BY h.TransacType, h.SalesNo, Left(h.DocDate,7)"
            cmdText &= " HAVING h.SalesNo = " & CSQ(iSalesNo)
            Dim dsData As New DataSet
            Fill_DataSet(dsData, "SumOrderBySales")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read sales transaction data!" & vbNewLine &
                            ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

#End Region

End Class
