Imports System.ComponentModel

Partial Public Class frmEntryCustomer
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Dim at class level declares a Private field. Single keeps about seven significant digits.
	''' Whole values above 16,777,216 are not all exact: 16,777,217 is held as 16,777,216. Decimal
	''' fractions such as 0.1 are held only approximately.
	''' </summary>
	Dim tmpLimit As Single
	Dim tmpBalance As Single

	''' <summary>
	''' These references are Nothing until assigned. Any member call on one before it is created
	''' throws NullReferenceException.
	''' </summary>
	Private CustObj As Customer
    Private CustAddrObj As CustomerAddress
    Private ProvObj As Province
	Private AmphurObj As Amphur
    Private CreditObj As Credit
    Private ShopTypeObj As ShopType
	Private PromObj As Promotion
    Private PriceListObj As PriceList
    Private TripGroupObj As TripGroup
    Private AreaObj As Area
    Private RegionObj As Region
    Private ds As DataSet
    ''' <summary>
    ''' Boolean fields start as False. That covers FirstLoad, Result, Loaded, IsModified,
    ''' _LoadedAmphur, Found_Image, _newrow and _createfromonetime.
    ''' </summary>
    Private FirstLoad As Boolean
    Private Result As Boolean
    Private dsAddress As DataSet
    Private _LoadedAmphur As Boolean
    Private dsCustPromotion As DataSet
    Private Loaded As Boolean

    Private IsModified As Boolean
    ''' <summary>
    ''' String fields start as Nothing. With the VB = operator, Nothing compares equal to "".
    ''' Calling a member such as Trim or Length on Nothing throws.
    ''' </summary>
    Private Customer_Auto_Run_CustNo_byKey As String

    Private Use_PriceList_From As String

    Private TripGroup_OLD As String
    Private VATTYPE As String
    Private Found_Image As Boolean
    Private PhotoPath_BackOffice As String
    Private PhotoPath_BackOffice_value3 As String

    Private components As System.ComponentModel.IContainer

    Private _newrow As Boolean
    Private _custno As String
	Private _branchno As String
    Private _createfromonetime As Boolean

    Private _salesno As String
    Private _docno As String
    Private _new_custno As String
    Private _ref_custno As String

#Region "Non-UI Code"

#End Region

#Region "Windows UI"

#End Region

#Region "Event Handle"

#End Region

End Class
