''' <summary>
''' Table names used in the SQL text, qualified with the LANRERO schema. Editing one value moves
''' every query that builds on that constant.
''' </summary>
Public Class SQLMapping

#Region "RBSBOM"
    '------------------------------ Master File
    Friend Const Company As String = "LANRERO.IASCMP"
    ''' <summary>
    ''' Branch names the same table as Company, so queries built on either constant read and write
    ''' the same rows; giving Branch its own table means changing only this value.
    ''' </summary>
    Friend Const Branch As String = "LANRERO.IASCMP"
    Friend Const Bank As String = "LANRERO.IASBNK"

    Friend Const Region As String = "LANRERO.IASRGC"
    Friend Const Area As String = "LANRERO.IASARC"
    Friend Const Province As String = "LANRERO.IASSAC"
    Friend Const Amphur As String = "LANRERO.IASCWC"

    Friend Const ShopType As String = "LANRERO.IASCTY"
    Friend Const Customer As String = "LANRERO.IASCM1"
    Friend Const CustomerAddress As String = "LANRERO.IASSTO"

    Friend Const Van As String = "LANRERO.IASWHT"
    Friend Const Sales As String = "LANRERO.IASEMP"

    ''' <summary>
    ''' The square brackets escape the Visual Basic keyword Class, so callers can use it as the
    ''' constant's name.
    ''' </summary>
    Friend Const [Class] As String = "LANRERO.IASITC"
    Friend Const Category As String = "LANRERO.IASIMC"
    Friend Const Item As String = "LANRERO.IASPM1"
    Friend Const Unit As String = "LANRERO.IASUNT"
    Friend Const UnitOfItem As String = "LANRERO.IASUOM"

    Friend Const GroupPrice As String = "LANRERO.IASPT0"
    Friend Const GroupPriceList As String = "LANRERO.IASPT2"

    '------------------------------ AR Temp.
    Friend Const ARHeader As String = "LANRERO.IASAM2"
    ''' <summary>
    ''' The AR constants use the IAS tables, while the van-sales constants below use RBS tables with
    ''' the same suffixes.
    ''' </summary>
    Friend Const ARDetail As String = "LANRERO.IASSM3"

    '------------------------------ To Van
    Friend Const ToVanHeader As String = "LANRERO.IASIM0"
    Friend Const ToVanDetail As String = "LANRERO.IASIM2"

    '------------------------------ Coupon
    Friend Const Coupon As String = "LANRERO.IASCUP"
    Friend Const Au_Sales As String = "LANRERO.IASAUS"

    '------------------------------ Van Sales
    Friend Const TransacHeader As String = "LANRERO.RBSAM2"
    ''' <summary>
    ''' The transaction, refund and request header constants all name one table, and their detail
    ''' constants all name another, so all three kinds of document sit in the same pair of tables.
    ''' </summary>
    Friend Const TransacDetail As String = "LANRERO.RBSSM3"
    Friend Const TransacDetailCoupon As String = "LANRERO.RBSOER"

    Friend Const PaymentHeader As String = "LANRERO.RBSAMR"
    Friend Const PaymentDetail_Pay As String = "LANRERO.RBSAM3"
    Friend Const PaymentDetail_Inv As String = "LANRERO.RBSAM4"

    Friend Const CountHeader As String = "LANRERO.RBSPC1"
    Friend Const CountDetail As String = "LANRERO.RBSPC2"

    Friend Const TransMoneyHeader As String = "LANRERO.JALNOREX75H"
    Friend Const TransMoneyDetail As String = "LANRERO.JALNOREX74D"

    '------------------------------ Refund
    Friend Const RefundHeader As String = "LANRERO.RBSAM2"
    Friend Const RefundDetail As String = "LANRERO.RBSSM3"

    '------------------------------ Request
    Friend Const RequestHeader As String = "LANRERO.RBSAM2"
    Friend Const RequestDetail As String = "LANRERO.RBSSM3"

#End Region

End Class
