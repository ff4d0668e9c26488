' Extends frmEntryMaster with shop-type entry state: a Promotion and a ShopType object created
' with each form, NewRow and ShopTypeCode properties that simply read and write their fields, and
' component cleanup on dispose.
Imports C1.Win.C1FlexGrid

Partial Public Class frmEntryShopType
    Inherits frmEntryMaster

    Private PromObj As New Promotion
    Private ShopTypeObj As New ShopType

    Public Property NewRow() As Boolean
        Get
            Return _newrow
        End Get
        Set(ByVal value As Boolean)
            _newrow = value
        End Set
    End Property

    Public Property ShopTypeCode() As String
        Get
            Return _shoptypecode
        End Get
        Set(ByVal value As String)
            _shoptypecode = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True and the container exists; the base
        ' form is disposed in every case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
