Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

''' <summary>
''' Data access for the order app built on SQLServer: each Select_ method sets cmdText and loads the
''' result into a named DataTable of the caller's DataSet, returning True on success or False after
''' showing an error dialog. Get_ methods return one status string. Save_ methods insert one row
''' from a structure and leave the failure text in ERR.
''' </summary>
Public Class SQLServer_Drarolix
    Inherits SQLServer

#Region "Constructor"

    ''' <summary>
    ''' Runs Initial_Connection on Connection and Command when the object is built, before any query
    ''' method of this instance can use them.
    ''' </summary>
    Public Sub New()
        Initial_Connection(Connection, Command)
    End Sub


#End Region

#Region "Public Value"

    ''' <summary>
    ''' Set only in the Catch blocks of Save_OrderHeader and Save_OrderDetail and never cleared, so
    ''' it holds the last insert failure. It is Nothing until the first failure.
    ''' </summary>
    Private _ERR As String
    ''' <summary>
    ''' Read-only to callers, who should check it after a Save_ method returns False. It can be
    ''' stale if a later call failed by affecting zero rows.
    ''' </summary>
    Friend ReadOnly Property ERR() As String
        Get
            Return _ERR
        End Get
    End Property

#End Region

#Region "Table Mapping"

    ''' <summary>
    ''' Bracketed, schema-qualified table names that are concatenated straight into query text.
    ''' Several queries also qualify columns as [CUSTTABLE], [DeliveryAddress], [PRICEDISCTABLE] or
    ''' [SUPPITEMTABLE], and Select_UnitOfItem and Select_SUPPITEMTABLE_Step spell [dbo].[ITEM] and
    ''' [dbo].[UnitConvert] out in full. Changing a constant alone therefore does not move those
    ''' queries to another table.
    ''' </summary>
    Friend Class MAPPING
        Friend Const SalesPool As String = "[dbo].[SalesPool]"
        Friend Const ItemType As String = "[dbo].[ItemType]"
        Friend Const ITEM As String = "[dbo].[ITEM]"
        Friend Const UNIT As String = "[dbo].[UNIT]"
        Friend Const UNIT_CONVERT As String = "[dbo].[UnitConvert]"
        Friend Const CHANNEL As String = "[dbo].[CHANNEL]"
        Friend Const REGION As String = "[dbo].[REGION]"
        Friend Const CUSTTABLE As String = "[dbo].[CUSTTABLE]"
        Friend Const DeliveryAddress As String = "[dbo].[DeliveryAddress]"
        Friend Const DeliveryMode As String = "[dbo].[DELIVERYMODE]"
        Friend Const PRICEDISCTABLE As String = "[dbo].[PRICEDISCTABLE]"
        Friend Const SUPPITEMTABLE As String = "[dbo].[SUPPITEMTABLE]"
        Friend Const OUTSTANDING As String = "[dbo].[OUTSTANDING]"
        Friend Const SalesOrderStatus As String = "[dbo].[SalesOrderStatus]"

        ''' <summary>
        ''' Target table of Save_OrderHeader.
        ''' </summary>
        Friend Const orders As String = "[dbo].[orders]"

        ''' <summary>
        ''' Target table of Save_OrderDetail, one row per order line.
        ''' </summary>
        Friend Const orderdetails As String = "[dbo].[orderdetails]"

        ''' <summary>
        ''' The constants are read through the class name, so no instance is ever needed.
        ''' </summary>
        Public Sub New()

        End Sub
    End Class

#End Region

#Region "Select Data"

    ''' <summary>
    ''' Loads salesmen from SalesPool ordered by SALESPOOLID. The &lt;&gt; '' test also drops rows
    ''' whose USERNAME is NULL, because a comparison with NULL is never true.
    ''' </summary>
    Friend Function Select_Salesman(ByRef dsData As DataSet) As Boolean
        Try
            ' Fill_DataSet takes only the DataSet and a table name, so the SQL reaches it through
            ' cmdText. cmdText must be assigned first, and every method in this class follows that
            ' order.
            cmdText = " SELECT * FROM " & _
                     MAPPING.SalesPool & _
                     " WHERE [USERNAME] <> ''" & _
                     " ORDER BY [SALESPOOLID]"
            ' "SalesPool" is the DataTable name under which callers find these rows in dsData.
            Me.Fill_DataSet(dsData, "SalesPool")

            Return True
        Catch ex As Exception
            ' Assigning to the function name sets the False result. The exception is shown in a
            ' dialog and not rethrown, so callers learn of failure only through the return value.
            Select_Salesman = False
            MessageBox.Show(ex.Message, "Select_Salesman", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads every ItemType row, ordered by ITEM_TYPE, into the "ItemType" table.
    ''' </summary>
    Friend Function Select_Category(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT * FROM " & _
                     MAPPING.ItemType & _
                     " ORDER BY [ITEM_TYPE]"
            Me.Fill_DataSet(dsData, "ItemType")

            Return True
        Catch ex As Exception
            Select_Category = False
            MessageBox.Show(ex.Message, "Select_Category", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads active items (TDI_ACTIVE = 1) with their type columns. The LEFT JOIN keeps an item
    ''' whose TDI_ITEMTYPE matches no TYPENAME, with the type columns NULL. An item whose type name
    ''' matches several ItemType rows appears once per match.
    ''' </summary>
    Friend Function Select_Product(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT * FROM " & _
                      MAPPING.ITEM & _
                      " i " & _
                      " LEFT JOIN " & _
                      MAPPING.ItemType & _
                      " t ON i.[TDI_ITEMTYPE]=t.[TYPENAME]" & _
                      " WHERE i.[TDI_ACTIVE] = 1 ORDER BY i.[ITEMID]"
            Me.Fill_DataSet(dsData, "ITEM")

            Return True
        Catch ex As Exception
            Select_Product = False
            MessageBox.Show(ex.Message, "Select_Product", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads every UNIT row ordered by UNITID into the "UNIT" table.
    ''' </summary>
    Friend Function Select_Unit(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT * FROM " & _
                      MAPPING.UNIT & _
                      " i " & _
                      " ORDER BY [UNITID]"
            Me.Fill_DataSet(dsData, "UNIT")

            Return True
        Catch ex As Exception
            Select_Unit = False
            MessageBox.Show(ex.Message, "Select_Unit", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per UnitConvert entry of an active item, together with that item's Unit,
    ''' UNITPRICE, UnitID and PCSPRICE. The INNER JOIN drops active items that have no conversion
    ''' rows.
    ''' </summary>
    Friend Function Select_UnitOfItem(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT uc.*  ,[Unit],[UNITPRICE],[UnitID],[PCSPRICE] FROM [dbo].[ITEM] INNER JOIN [dbo].[UnitConvert] uc on [ITEM].[ITEMID]=uc.[ITEMID] WHERE [ITEM].[TDI_ACTIVE]=1"
            Me.Fill_DataSet(dsData, "UnitOfItem")

            Return True
        Catch ex As Exception
            Select_UnitOfItem = False
            MessageBox.Show(ex.Message, "Select_Unit", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads REGION rows ordered by CUSTOMERTYPE.
    ''' </summary>
    Friend Function Select_Region(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT * FROM " & _
                      MAPPING.REGION & _
                      " ORDER BY [CUSTOMERTYPE]"
            Me.Fill_DataSet(dsData, "REGION")

            Return True
        Catch ex As Exception
            Select_Region = False
            MessageBox.Show(ex.Message, "Select_Region", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads the CHANNEL table, ordered by CUSTOMERTYPE, under the DataTable name "CHANNEL".
    ''' </summary>
    Friend Function Select_ShopType(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT * FROM " & _
                      MAPPING.CHANNEL & _
                      " ORDER BY [CUSTOMERTYPE]"
            Me.Fill_DataSet(dsData, "CHANNEL")

            Return True
        Catch ex As Exception
            Select_ShopType = False
            MessageBox.Show(ex.Message, "Select_ShopType", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Keeps only unblocked customers whose ACCOUNTNUM is at least five characters long. For
    ''' example, "1234" is dropped and "12345" is kept. SQL Server's LEN ignores trailing spaces, so
    ''' "1234 " is also dropped.
    ''' </summary>
    Friend Function Select_Customer(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT * FROM " & _
                      MAPPING.CUSTTABLE & _
                      " WHERE [BLOCKED]=0 " & _
                            " AND LEN([ACCOUNTNUM]) >= 5 " & _
                      " ORDER BY [ACCOUNTNUM]"
            Me.Fill_DataSet(dsData, "CUSTTABLE")

            Return True
        Catch ex As Exception
            Select_Customer = False
            MessageBox.Show(ex.Message, "Select_Customer", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads delivery addresses of unblocked customers only. DISTINCT collapses identical rows, and
    ''' a customer matched by several CUSTTABLE rows would otherwise repeat each address. Within
    ''' each account, rows with the highest ISPRIMARY value come first.
    ''' </summary>
    Friend Function Select_CustomerAddress(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT " & _
                      "[DeliveryAddress].[ACCOUNTNUM]" & _
                      ",[ISPRIMARY]" & _
                      ",[DeliveryAddress].[NAME]" & _
                      ",[DeliveryAddress].[ADDRESS]" & _
                      ",[DeliveryAddress].[PHONE]" & vbCrLf & _
                      "  ,[TELEFAX]" & _
                      ",[DeliveryAddress].[ZIPCODE]" & _
                      ",[DeliveryAddress].[STATE]" & _
                      ",[DeliveryAddress].[COUNTY]" & _
                      ",[DeliveryAddress].[CITY]" & _
                      ",[DeliveryAddress].[STREET]" & _
                      ",[LATITUDE]" & _
                      ",[LONGITUDE]" & vbCrLf & _
                      "  FROM " & _
                      MAPPING.DeliveryAddress & vbCrLf & _
                      "  INNER JOIN " & MAPPING.CUSTTABLE & " ON " & _
                      "[DeliveryAddress].ACCOUNTNUM=[CUSTTABLE].ACCOUNTNUM AND [CUSTTABLE].BLOCKED = 0" & vbCrLf & _
                      "  ORDER BY [ACCOUNTNUM],[ISPRIMARY] DESC"
            Me.Fill_DataSet(dsData, "DeliveryAddress")

            Return True
        Catch ex As Exception
            Select_CustomerAddress = False
            MessageBox.Show(ex.Message, "Select_CustomerAddress", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads distinct CODE/TXT pairs, so a mode stored twice with the same text yields one row.
    ''' </summary>
    Friend Function Select_DeliveryMode(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT [CODE],[TXT]" & vbCrLf & _
                      "  FROM " & _
                      MAPPING.DeliveryMode & vbCrLf & _
                      "  ORDER BY [CODE]"
            Me.Fill_DataSet(dsData, "DELIVERYMODE")

            Return True
        Catch ex As Exception
            Select_DeliveryMode = False
            MessageBox.Show(ex.Message, "Select_DeliveryMode", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The four PRICEDISCTABLE queries share the same join to unblocked customers and the same
    ''' validity test, and they should be changed together. GETDATE() is the database server's
    ''' clock, and BETWEEN includes both FROMDATE and TODATE. This query keeps one row per
    ''' ACCOUNTRELATION, ACCOUNTCODE and PRIORITY combination.
    ''' </summary>
    Friend Function Select_PRICEDISCTABLE_Header(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT ACCOUNTRELATION, ACCOUNTCODE,PRIORITY" & _
                      " FROM " & _
                      MAPPING.PRICEDISCTABLE & _
                      " INNER JOIN " & MAPPING.CUSTTABLE & " ON [PRICEDISCTABLE].ACCOUNTNUM=[CUSTTABLE].ACCOUNTNUM AND [CUSTTABLE].BLOCKED = 0" & _
                      " WHERE GETDATE() between [PRICEDISCTABLE].FROMDATE and [PRICEDISCTABLE].TODATE" & _
                      " ORDER BY ACCOUNTRELATION"
            Me.Fill_DataSet(dsData, "PRICEDISCTABLE_Header")

            Return True
        Catch ex As Exception
            Select_PRICEDISCTABLE_Header = False
            MessageBox.Show(ex.Message, "Select_PRICEDISCTABLE_Header", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Lists which ITEMRELATION values each ACCOUNTRELATION has currently valid entries for, one
    ''' row per pair.
    ''' </summary>
    Friend Function Select_PRICEDISCTABLE_Item(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT ACCOUNTRELATION, [ITEMRELATION]" & _
             " FROM " & _
             MAPPING.PRICEDISCTABLE & _
                      " INNER JOIN " & MAPPING.CUSTTABLE & " ON [PRICEDISCTABLE].ACCOUNTNUM=[CUSTTABLE].ACCOUNTNUM AND [CUSTTABLE].BLOCKED = 0" & _
                      " WHERE GETDATE() between [PRICEDISCTABLE].FROMDATE and [PRICEDISCTABLE].TODATE" & _
                       " ORDER BY ACCOUNTRELATION,ITEMRELATION"
            Me.Fill_DataSet(dsData, "PRICEDISCTABLE_Item")

            Return True
        Catch ex As Exception
            Select_PRICEDISCTABLE_Item = False
            MessageBox.Show(ex.Message, "Select_PRICEDISCTABLE_Item", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' GROUP BY over every selected column works as DISTINCT. Ordering by QUANTITYAMOUNT ascending
    ''' lists the quantity tiers of each account relation and item from smallest to largest, for
    ''' example 1, 10, 50.
    ''' </summary>
    Friend Function Select_PRICEDISCTABLE_Step(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT [ACCOUNTRELATION],[ITEMRELATION],[SALESPRICE],[PRICEDISCTABLE].[UNITID] " & _
                        ",[Facter],[TODATE],[FROMDATE],[QUANTITYAMOUNT],[Disc],[PERCENT1],[PERCENT2] " & _
                        ",[SEARCHAGAIN],[WITHHOLD],[ACCOUNTCODE],[PRIORITY]" & _
                        " FROM " & _
                        MAPPING.PRICEDISCTABLE & _
                      " INNER JOIN " & MAPPING.CUSTTABLE & " ON [PRICEDISCTABLE].ACCOUNTNUM=[CUSTTABLE].ACCOUNTNUM AND [CUSTTABLE].BLOCKED = 0" & _
                      " WHERE GETDATE() between [PRICEDISCTABLE].FROMDATE and [PRICEDISCTABLE].TODATE" & _
                      " GROUP BY [ACCOUNTRELATION],[ITEMRELATION],[SALESPRICE],[PRICEDISCTABLE].[UNITID] " & _
                        ",[Facter],[TODATE],[FROMDATE],[QUANTITYAMOUNT],[Disc],[PERCENT1],[PERCENT2] " & _
                        ",[SEARCHAGAIN],[WITHHOLD],[ACCOUNTCODE],[PRIORITY]" & _
                      " ORDER BY [ACCOUNTRELATION],[ITEMRELATION],[QUANTITYAMOUNT]"

            Me.Fill_DataSet(dsData, "PRICEDISCTABLE_Step")

            Return True
        Catch ex As Exception
            Select_PRICEDISCTABLE_Step = False
            MessageBox.Show(ex.Message, "Select_PRICEDISCTABLE_Step", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The SUPPITEMTABLE queries mirror the PRICEDISCTABLE ones: the same join to unblocked
    ''' customers and the same GETDATE() window on the table's own FROMDATE and TODATE. This one
    ''' yields one row per ACCOUNTRELATION and PRIORITY.
    ''' </summary>
    Friend Function Select_SUPPITEMTABLE_Header(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT ACCOUNTRELATION, PRIORITY" & _
                      " FROM " & _
                      MAPPING.SUPPITEMTABLE & _
                      " INNER JOIN " & MAPPING.CUSTTABLE & " ON [SUPPITEMTABLE].ACCOUNTNUM=[CUSTTABLE].ACCOUNTNUM AND [CUSTTABLE].BLOCKED = 0" & _
                      " WHERE GETDATE() between [SUPPITEMTABLE].FROMDATE and [SUPPITEMTABLE].TODATE" & _
                      " ORDER BY ACCOUNTRELATION"
            Me.Fill_DataSet(dsData, "SUPPITEMTABLE_Header")

            Return True
        Catch ex As Exception
            Select_SUPPITEMTABLE_Header = False
            MessageBox.Show(ex.Message, "Select_SUPPITEMTABLE_Header", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Lists the distinct Item_A values that each ACCOUNTRELATION has valid entries for.
    ''' </summary>
    Friend Function Select_SUPPITEMTABLE_Item(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT ACCOUNTRELATION, Item_A" & _
                      " FROM " & _
                      MAPPING.SUPPITEMTABLE & _
                      " INNER JOIN " & MAPPING.CUSTTABLE & " ON [SUPPITEMTABLE].ACCOUNTNUM=[CUSTTABLE].ACCOUNTNUM AND [CUSTTABLE].BLOCKED = 0" & _
                      " WHERE GETDATE() between [SUPPITEMTABLE].FROMDATE and [SUPPITEMTABLE].TODATE" & _
                      " ORDER BY ACCOUNTRELATION,Item_A"
            Me.Fill_DataSet(dsData, "SUPPITEMTABLE_Item")

            Return True
        Catch ex As Exception
            Select_SUPPITEMTABLE_Item = False
            MessageBox.Show(ex.Message, "Select_SUPPITEMTABLE_Item", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Each scalar subquery looks up a FACTOR in UnitConvert: Factor_A for Item_A in Unit_A, and
    ''' SUPPITEMFactor for the supplementary item in its unit. A missing row gives NULL. More than
    ''' one matching row makes SQL Server raise an error, which the Catch shows and turns into
    ''' False. Rows are ordered by relation, item, then QtyAQtyB.
    ''' </summary>
    Friend Function Select_SUPPITEMTABLE_Step(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT [ACCOUNTRELATION]" & _
                        " ,[Item_A],[ItemName_A],[Qty_A],[Unit_A]" & _
                        " ,[Item_B],[ItemName_B],[Qty_B],[Unit_B]" & _
                        " ,[QtyAQtyB]" & _
                        " ,[SUPPITEMID],[SUPPITEMNAME],[SUPPITEMQTY],[SUPPITEMUNITID]" & _
                        " ,[FROMDATE],[TODATE],[SUPPITEMONLYONCE]" & _
                        ", (SELECT [FACTOR] FROM [dbo].[UnitConvert] where itemid =[SUPPITEMTABLE].[Item_A] And tounit=[SUPPITEMTABLE].[Unit_A]) as Factor_A" & _
                        ", (SELECT [FACTOR] FROM [dbo].[UnitConvert] where itemid =[SUPPITEMTABLE].[SUPPITEMID] And tounit=[SUPPITEMTABLE].[SUPPITEMUNITID]) as SUPPITEMFactor" & _
                        " FROM " & _
                      MAPPING.SUPPITEMTABLE & _
                      " INNER JOIN " & MAPPING.CUSTTABLE & " ON [SUPPITEMTABLE].ACCOUNTNUM=[CUSTTABLE].ACCOUNTNUM AND [CUSTTABLE].BLOCKED = 0" & _
                       " WHERE GETDATE() between [SUPPITEMTABLE].FROMDATE and [SUPPITEMTABLE].TODATE" & _
                       " ORDER BY [ACCOUNTRELATION],[Item_A],[QtyAQtyB]"
            Me.Fill_DataSet(dsData, "SUPPITEMTABLE_Step")

            Return True
        Catch ex As Exception
            Select_SUPPITEMTABLE_Step = False
            MessageBox.Show(ex.Message, "Select_SUPPITEMTABLE_Step", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Maps each unblocked ACCOUNTNUM to the ACCOUNTRELATION and PRIORITY of its currently valid
    ''' price entries. One account can appear under several relations.
    ''' </summary>
    Friend Function Select_PRICEDISCTABLE_Mapping(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT [PRICEDISCTABLE].ACCOUNTNUM," & " ACCOUNTRELATION, PRIORITY" & _
                      " FROM " & _
                      MAPPING.PRICEDISCTABLE & _
                      " INNER JOIN " & MAPPING.CUSTTABLE & " ON [PRICEDISCTABLE].ACCOUNTNUM=[CUSTTABLE].ACCOUNTNUM AND [CUSTTABLE].BLOCKED = 0" & _
                      " WHERE GETDATE() between [PRICEDISCTABLE].FROMDATE and [PRICEDISCTABLE].TODATE" & _
                      " ORDER BY ACCOUNTRELATION, ACCOUNTNUM"
            Me.Fill_DataSet(dsData, "PRICEDISCTABLE_Mapping")

            Return True
        Catch ex As Exception
            Select_PRICEDISCTABLE_Mapping = False
            MessageBox.Show(ex.Message, "Select_PRICEDISCTABLE_Mapping", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds the same account-to-relation mapping as Select_PRICEDISCTABLE_Mapping, using the
    ''' currently valid SUPPITEMTABLE entries instead.
    ''' </summary>
    Friend Function Select_SUPPITEMTABLE_Mapping(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT [SUPPITEMTABLE].ACCOUNTNUM," & " ACCOUNTRELATION, PRIORITY" & _
                      " FROM " & _
                      MAPPING.SUPPITEMTABLE & _
                      " INNER JOIN " & MAPPING.CUSTTABLE & " ON [SUPPITEMTABLE].ACCOUNTNUM=[CUSTTABLE].ACCOUNTNUM AND [CUSTTABLE].BLOCKED = 0" & _
                      " WHERE GETDATE() between [SUPPITEMTABLE].FROMDATE and [SUPPITEMTABLE].TODATE" & _
                      " ORDER BY ACCOUNTRELATION, ACCOUNTNUM"
            Me.Fill_DataSet(dsData, "SUPPITEMTABLE_Mapping")

            Return True
        Catch ex As Exception
            Select_SUPPITEMTABLE_Mapping = False
            MessageBox.Show(ex.Message, "Select_SUPPITEMTABLE_Mapping", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Loads OUTSTANDING rows of unblocked customers ordered by account, then TRANSDATE. The
    ''' brackets let column names containing # be used as written. DISTINCT removes duplicates that
    ''' the join could produce.
    ''' </summary>
    Friend Function Select_OUTSTANDING(ByRef dsData As DataSet) As Boolean
        Try
            cmdText = " SELECT DISTINCT " & _
                      "[OUTSTANDING].[ACCOUNTNUM]" & _
                      ",[TDI_PROVINCEID]" & _
                        ",[DATAAREAID]" & _
                        ",[RECID]" & _
                        ",[DATAAREAID#2]" & _
                        ",[INVOICE]" & _
                        ",[TRANSDATE]" & _
                        ",[VOUCHER]" & _
                        ",[DATAAREAID#3]" & vbCrLf & _
                        " ,[DATAAREAID#4]" & _
                        ",[PAYMENT]" & _
                        ",[DATAAREAID#5]" & _
                        ",[AMOUNTCUR]" & vbCrLf & _
                      "  FROM " & _
                      MAPPING.OUTSTANDING & vbCrLf & _
                      "  INNER JOIN " & MAPPING.CUSTTABLE & " ON " & _
                      "[OUTSTANDING].ACCOUNTNUM=[CUSTTABLE].ACCOUNTNUM AND [CUSTTABLE].BLOCKED = 0" & vbCrLf & _
                      "  ORDER BY [ACCOUNTNUM],[TRANSDATE] "
            Me.Fill_DataSet(dsData, "OUTSTANDING")

            Return True
        Catch ex As Exception
            Select_OUTSTANDING = False
            MessageBox.Show(ex.Message, "Select_OUTSTANDING", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Starts from "" and returns whatever Execute_Scalar_String yields for the order reference,
    ''' which passes through CSQ before concatenation. Any exception is swallowed: no dialog is
    ''' shown and ERR is not set.
    ''' </summary>
    Friend Function Get_SalesStatus(ByVal xOrderNo As String) As String
        Get_SalesStatus = ""

        Try
            cmdText = " SELECT DISTINCT [SalesStatus]" & vbCrLf & _
                      "  FROM " & _
                      MAPPING.SalesOrderStatus & vbCrLf & _
                      "  WHERE [CUSTOMERREF] = " & CSQ(xOrderNo)

            Get_SalesStatus = Me.Execute_Scalar_String()
        Catch ex As Exception
            Get_SalesStatus = ""

        End Try
    End Function

    ''' <summary>
    ''' A line matches only when order reference, item, quantity and sales unit are all equal. The
    ''' Integer is concatenated as digits, so 12 becomes [Qty] = 12, and a line stored as 12 in
    ''' another unit does not match. Exceptions return "" with no dialog.
    ''' </summary>
    Friend Function Get_LineStatus(ByVal xOrderNo As String, ByVal xItemCode As String, ByVal xQtyCS As Integer, ByVal xUnitCode As String) As String
        Get_LineStatus = ""

        Try
            cmdText = " SELECT DISTINCT [LineStatus]" & vbCrLf & _
                      "  FROM " & _
                      MAPPING.SalesOrderStatus & vbCrLf & _
                      "  WHERE [CUSTOMERREF] = " & CSQ(xOrderNo) & " AND [ITEMID] = " & CSQ(xItemCode) & " AND [Qty] = " & xQtyCS & " AND [SALESUNIT] = " & CSQ(xUnitCode)

            Get_LineStatus = Me.Execute_Scalar_String()
        Catch ex As Exception
            Get_LineStatus = ""

        End Try
    End Function


#End Region

#Region "Insert Data"

    ''' <summary>
    ''' Holds one orders row. Save_OrderHeader writes the fields in the column order of its INSERT.
    ''' </summary>
    Friend Structure OrderHeader
        Friend orderid As String
        Friend username As String
        Friend empid As String
        Friend accountnum As String
        Friend paymentcode As String
        Friend dlvmode As String
        Friend reference As String
        Friend dlvname As String
        Friend dlvaddress As String
        Friend amount As Double
        Friend dlvdate As String
        Friend dlvRemark As String
        Friend orderdate As String
        Friend orderstatusid As Integer
        Friend discount4 As Double
        Friend discount5 As Double
        Friend salesareaid As String
        Friend freeproductremark As String
        Friend salespoolid As String
        Friend supplierid As String
        Friend taxid As String
        Friend vatbranchnumber As String
        Friend deliverypoint As String
    End Structure

    ''' <summary>
    ''' Writes a single orders row. Text fields pass through CSQ, while amount, orderstatusid and
    ''' the two discounts are concatenated as numbers.
    ''' </summary>
    Friend Function Save_OrderHeader(ByVal rHeader As OrderHeader) As Boolean
        Try

            ' The supplierid column is filled from the server's current time, formatted by CONVERT
            ' style 20 as yyyy-mm-dd hh:mi:ss, and not from rHeader.supplierid.
            cmdText = " INSERT INTO " & _
                      MAPPING.orders & _
                      " ([orderid],[username],[empid],[accountnum],[paymentcode],[dlvmode],[reference],[dlvname],[dlvaddress]" & vbCrLf & _
                      "                ,[amount],[dlvdate],[dlvRemark],[orderdate],[orderstatusid]" & vbCrLf & _
                      "                ,[discount4],[discount5],[salesareaid],[freeproductremark]" & vbCrLf & _
                      "                ,[salespoolid],[supplierid],[taxid],[vatbranchnumber],[deliverypoint]) " & _
                      "VALUES( " & _
                      CSQ(rHeader.orderid) & "," & _
                      CSQ(rHeader.username) & "," & _
                      CSQ(rHeader.empid) & "," & _
                      CSQ(rHeader.accountnum) & "," & _
                      CSQ(rHeader.paymentcode) & "," & _
                      CSQ(rHeader.dlvmode) & "," & _
                      CSQ(rHeader.reference) & "," & _
                      CSQ(rHeader.dlvname) & "," & _
                      CSQ(rHeader.dlvaddress) & "," & _
                      rHeader.amount & "," & _
                      CSQ(rHeader.dlvdate) & "," & _
                      CSQ(rHeader.dlvRemark) & "," & _
                      CSQ(rHeader.orderdate) & "," & _
                      rHeader.orderstatusid & "," & _
                      rHeader.discount4 & "," & _
                      rHeader.discount5 & "," & _
                      CSQ(rHeader.salesareaid) & "," & _
                      CSQ(rHeader.freeproductremark) & "," & _
                      CSQ(rHeader.salespoolid) & "," & _
                       " CONVERT(varchar(20), GETDATE(), 20)," & _
                      CSQ(rHeader.taxid) & "," & _
                      CSQ(rHeader.vatbranchnumber) & "," & _
                      CSQ(rHeader.deliverypoint) & ")"

            ' Execute_NonQuery's row count decides the result. Zero rows returns False without
            ' touching _ERR.
            Dim Record As Integer = Me.Execute_NonQuery()
            If Record > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Unlike the Select_ methods, no dialog is shown here. The message is kept for the
            ' caller to read through ERR.
            _ERR = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Holds one orderdetails line, keyed to its header by orderid.
    ''' </summary>
    Friend Structure OrderDetail
        Friend orderid As String
        Friend productid As String
        Friend free As Integer
        Friend quantity As Integer
        Friend price As Double
        Friend unitid As String
        Friend discount1 As Double
        Friend discount2 As Double
        Friend discount3 As Double
        Friend lineamount As Double
    End Structure

    ''' <summary>
    ''' Inserts one order line as its own statement. Nothing here ties it to a successful
    ''' Save_OrderHeader, so a caller saving a header and its lines must check each return value.
    ''' Text values pass through CSQ, and the numeric fields are concatenated directly.
    ''' </summary>
    Friend Function Save_OrderDetail(ByVal rDetail As OrderDetail) As Boolean
        Try
            cmdText = " INSERT INTO " & _
                      MAPPING.orderdetails & _
                      " ([orderid],[productid],[free],[quantity],[price],[unitid],[discount1],[discount2],[discount3],[lineamount]) " & _
                      "VALUES( " & _
                      CSQ(rDetail.orderid) & "," & _
                      CSQ(rDetail.productid) & "," & _
                      rDetail.free & "," & _
                      rDetail.quantity & "," & _
                      rDetail.price & "," & _
                      CSQ(rDetail.unitid) & "," & _
                      rDetail.discount1 & "," & _
                      rDetail.discount2 & "," & _
                      rDetail.discount3 & "," & _
                      rDetail.lineamount & ")"
            ' True only when at least one row was inserted.
            Dim Record As Integer = Me.Execute_NonQuery()
            If Record > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Records the failure text for ERR and reports failure through the return value only.
            _ERR = ex.Message
            Return False
        End Try
    End Function

#End Region


End Class
