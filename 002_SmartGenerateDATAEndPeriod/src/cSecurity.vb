''' <summary>
''' Data-access helpers for the security tables, plus a catalog of task codes. GroupAccount and
''' GroupPermission both inherit Database and follow one pattern: build a SQL string in the
''' inherited cmdText, then call an inherited helper (Execute_NonQuery, Execute_Reader,
''' Execute_Scalar_Integer or Fill_DataSet). None of these helpers takes the SQL as an argument, so
''' the assignment must come first. Writes that change at least one row are passed to Save_Log with
''' that same cmdText. Every exception is shown in a message box and becomes a False, empty or
''' default result rather than being rethrown, and the IsRecord flag set by a Get_ method decides
''' whether the matching Save_ method issues an UPDATE or an INSERT.
''' </summary>
Public Class GroupAccount
	Inherits Database

	Private _ERR As String
	Private _GroupID As String

	''' <summary>
	''' One group row. IsRecord is True only when Get_GroupAccount found the row, and
	''' Save_GroupAccount reads it to choose UPDATE over INSERT. Active holds the value read through
	''' CV.Bit, or 0 for a missing row.
	''' </summary>
	Public Structure GroupAccountRecord
		Friend IsRecord As Boolean
		Friend GroupID As String
		Friend GroupName As String
		Friend Active As Short
	End Structure

	Friend ReadOnly Property ERR() As String
		Get
			Return _ERR
		End Get
	End Property

	Friend Property GroupID() As String
		Get
			Return _GroupID
		End Get
		Set(ByVal Value As String)
			_GroupID = Value
		End Set
	End Property

	''' <summary>
	''' An IsRecord record is updated by its trimmed GroupID; otherwise it is inserted with GroupID
	''' trimmed and GroupName stored as given. An UPDATE that matches no row returns False and does
	''' not fall back to an INSERT. The log call marks the kind of write by position: the fifth
	''' argument is 1 for an insert, the sixth for an update, and the Delete_ methods set the
	''' seventh.
	''' </summary>
	Friend Function Save_GroupAccount(ByVal rGroupAccount As GroupAccountRecord) As Boolean
		Try
			If rGroupAccount.IsRecord Then
				' RTRIM on the column and Trim on the value let stored IDs with trailing spaces
				' match. For example, a stored '0003  ' matches a passed ' 0003', because both
				' sides become '0003'.
				cmdText = " UPDATE GroupAccount SET GroupName = " & CSQ(rGroupAccount.GroupName) & _
						  ",Active = " & rGroupAccount.Active & _
						  " WHERE RTRIM(GroupID) = " & CSQ(rGroupAccount.GroupID.Trim)
			Else
				cmdText = " INSERT INTO GroupAccount(GroupID,GroupName,Active) VALUES( " & _
						  CSQ(rGroupAccount.GroupID.Trim) & "," & _
						  CSQ(rGroupAccount.GroupName) & "," & _
						  rGroupAccount.Active & ")"
			End If

			' recordAffect is the inherited row count. A count of 0 means nothing changed, and
			' this is reported as False with no message shown.
			recordAffect = Execute_NonQuery()
			If recordAffect > 0 Then
				Save_GroupAccount = True
				If rGroupAccount.IsRecord Then
					Call Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
				Else
					Call Save_Log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
				End If
			Else
				Save_GroupAccount = False
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Save_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Save_GroupAccount = False
		End Try
	End Function

	''' <summary>
	''' Deletes only the group row; its GroupPermission rows are removed separately through
	''' Delete_GroupPermission. An ID with no row returns False without any message, while a caught
	''' error returns False after showing one.
	''' </summary>
	Friend Function Delete_GroupAccount(ByVal iGroupID As String) As Boolean
		Try
			cmdText = "DELETE FROM GroupAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
			recordAffect = Execute_NonQuery()
			If recordAffect > 0 Then
				Delete_GroupAccount = True
				Call Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
			Else
				Delete_GroupAccount = False
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Delete_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Delete_GroupAccount = False
		End Try
	End Function

	''' <summary>
	''' Returns False when the group simply has no permission rows, so False here does not by itself
	''' mean the delete failed.
	''' </summary>
	Friend Function Delete_GroupPermission(ByVal iGroupID As String) As Boolean
		Try
			cmdText = "DELETE FROM GroupPermission WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
			recordAffect = Execute_NonQuery()
			If recordAffect > 0 Then
				Delete_GroupPermission = True
				Call Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
			Else
				Delete_GroupPermission = False
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Delete_GroupPermission", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Delete_GroupPermission = False
		End Try
	End Function

	''' <summary>
	''' The not-found branch still fills GroupID with the caller's value and sets IsRecord to False,
	''' so the result can be edited and handed to Save_GroupAccount for an insert. GroupID is echoed
	''' from the argument rather than read from the row, so it keeps any spaces the caller passed.
	''' If an exception is caught, the structure's default is returned: IsRecord False and the
	''' strings Nothing.
	''' </summary>
	Friend Function Get_GroupAccount(ByVal iGroupID As String) As GroupAccountRecord
		Try
			cmdText = " SELECT GroupID,GroupName,Active FROM GroupAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
			Call Execute_Reader()
			' Only the first matching row is used.
			If Odbc_Dr.Read() Then
				Get_GroupAccount.IsRecord = True
				Get_GroupAccount.GroupID = iGroupID
				Get_GroupAccount.GroupName = CV.String(Odbc_Dr("GroupName"))
				Get_GroupAccount.Active = CV.Bit(Odbc_Dr("Active"))
			Else
				Get_GroupAccount.IsRecord = False
				Get_GroupAccount.GroupID = iGroupID
				Get_GroupAccount.GroupName = ""
				Get_GroupAccount.Active = 0
			End If
			Odbc_Dr.Close()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Get_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function

	''' <summary>
	''' Fills the 'GroupAccount' table of the caller's DataSet and also returns that same DataSet,
	''' so callers can use either one.
	''' </summary>
	Friend Function Select_GroupAccount(ByRef dsData As DataSet) As DataSet
		Try
			cmdText = " SELECT GroupID,GroupName,Active FROM GroupAccount ORDER BY GroupName"
			Call Fill_DataSet(dsData, "GroupAccount")
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Select_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return dsData
	End Function

	''' <summary>
	''' Prepends a placeholder row for a selection list. Its GroupID starts with a space, so
	''' ordering by GroupID normally places it ahead of numeric IDs such as '0001'. UNION, unlike
	''' UNION ALL, also removes duplicate rows from the result.
	''' </summary>
	Friend Function Select_GroupAccount_Show(ByRef dsData As DataSet) As DataSet
		Try
			cmdText = " SELECT ' #0Select' AS GroupID, '== Select Group-==' AS GroupName,0 AS Active UNION"
			cmdText = cmdText & " SELECT GroupID,GroupName,Active FROM GroupAccount ORDER BY GroupID,GroupName"

			Call Fill_DataSet(dsData, "GroupAccount")
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Select_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return dsData
	End Function
	''' <summary>
	''' Same list, filtered by Active. For example, iActive 1 keeps only rows whose Active is 1. The
	''' WHERE applies only to the second SELECT, so the placeholder row with Active 0 is included
	''' for every iActive value.
	''' </summary>
	Friend Function Select_GroupAccount_Show(ByRef dsData As DataSet, ByVal iActive As Int16) As DataSet
		Try
			cmdText = " SELECT ' #0Select' AS GroupID, '== Select Group-==' AS GroupName,0 AS Active UNION"
			cmdText = cmdText & " SELECT GroupID,GroupName,Active FROM GroupAccount WHERE Active = " & iActive & " ORDER BY GroupID,GroupName"

			Call Fill_DataSet(dsData, "GroupAccount")
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Select_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return dsData
	End Function

	''' <summary>
	''' Counts matches on the trimmed ID instead of reading a row, and any count above zero means
	''' the ID is taken. A caught error also returns False, the same result as "not found".
	''' </summary>
	Friend Function Exist_GroupAccount(ByVal iGroupID As String) As Boolean
		Try
			cmdText = " SELECT COUNT(GroupID) FROM GroupAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
			recordAffect = Execute_Scalar_Integer()
			If recordAffect > 0 Then
				Exist_GroupAccount = True
			Else
				Exist_GroupAccount = False
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Exist_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exist_GroupAccount = False
		End Try
	End Function

	''' <summary>
	''' Checks UserAccount, not GroupAccount, and returns True when any user is assigned to the
	''' group. For example, two users in group '0003' give a count of 2 and True.
	''' </summary>
	Friend Function Exist_UserAccount(ByVal iGroupID As String) As Boolean
		Try
			cmdText = " SELECT COUNT(UserID) FROM UserAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
			recordAffect = Execute_Scalar_Integer()
			If recordAffect > 0 Then
				Exist_UserAccount = True
			Else
				Exist_UserAccount = False
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Exist_UserAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exist_UserAccount = False
		End Try
	End Function


	''' <summary>
	''' Counts rows that match the ID and are not 'Admin', and returns True when that count is zero.
	''' So 'Admin' gives 0 and True, an existing '0003' gives 1 and False, and an ID with no row at
	''' all also gives 0 and True. A caught error returns False.
	''' </summary>
	Friend Function Current_Administrator(ByVal iGroupID As String) As Boolean
		Try
			cmdText = " SELECT COUNT(GroupID) FROM GroupAccount WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim) & " AND RTRIM(GroupID) <> 'Admin'"
			recordAffect = Execute_Scalar_Integer()
			If recordAffect = 0 Then
				Current_Administrator = True
			Else
				Current_Administrator = False
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Current_Administrator", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Current_Administrator = False
		End Try
	End Function

	''' <summary>
	''' Builds the next numeric group ID from the highest numeric GroupID other than 'Admin', plus
	''' one, padded to four digits. For example, a maximum of 12 gives 13 and '0013'. IDs past 9999
	''' grow to five digits, because the format sets only a minimum width.
	''' </summary>
	Friend Function Get_NewGroupAccount() As String
		Dim lLastGroupID As Integer
		Get_NewGroupAccount = ""
		Try
			' 'Admin' is excluded because it cannot be converted to an integer. Any other
			' non-numeric ID makes the conversion fail in the database, and the catch then leaves
			' the empty string assigned above.
			cmdText = " SELECT Max(Convert(Integer, GroupID)) as LastGroupID FROM GroupAccount WHERE RTRIM(GroupID) <> 'Admin'"
			lLastGroupID = Execute_Scalar_Integer() + 1
			Get_NewGroupAccount = Format(lLastGroupID, "0000")
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Get_NewGroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
End Class
''' <summary>
''' Per-group permission flags for each menu entry, keyed by the pair of GroupID and MenuID.
''' </summary>
Public Class GroupPermission
	Inherits Database

	Private _ERR As String
	Private _GroupID As String
	Private _TaskID As String

	''' <summary>
	''' One permission row. Each of the five flags is a Short holding the column value read through
	''' CV.Bit, or 0 when Get_GroupPermission finds no row.
	''' </summary>
	Public Structure GroupPermissionRecord
		Friend IsRecord As Boolean
		Friend GroupID As String
		Friend MenuID As String
		Friend Viewed As Short
		Friend Created As Short
		Friend Modified As Short
		Friend Deleted As Short
		Friend Approved As Short
	End Structure

	Friend ReadOnly Property ERR() As String
		Get
			Return _ERR
		End Get
	End Property

	Friend Property GroupID() As String
		Get
			Return _GroupID
		End Get
		Set(ByVal Value As String)
			_GroupID = Value
		End Set
	End Property

	Friend Property TaskID() As String
		Get
			Return _TaskID
		End Get
		Set(ByVal Value As String)
			_TaskID = Value
		End Set
	End Property

	''' <summary>
	''' Makes the same UPDATE-or-INSERT choice as Save_GroupAccount, keyed on both the trimmed
	''' GroupID and the trimmed MenuID. An UPDATE for a pair with no row returns False rather than
	''' inserting it, so callers must carry over the IsRecord value from Get_GroupPermission.
	''' </summary>
	Friend Function Save_GroupPermission(ByVal rGroupPermission As GroupPermissionRecord) As Boolean
		Try
			If rGroupPermission.IsRecord Then
				cmdText = " UPDATE GroupPermission SET Viewed = " & rGroupPermission.Viewed & _
						  ",Created = " & rGroupPermission.Created & _
						  ",Modified = " & rGroupPermission.Modified & _
						  ",Deleted = " & rGroupPermission.Deleted & _
						  ",Approved = " & rGroupPermission.Approved & _
						  " WHERE RTRIM(GroupID) = " & CSQ(rGroupPermission.GroupID.Trim) & _
						  " AND RTRIM(MenuID) = " & CSQ(rGroupPermission.MenuID.Trim)
			Else
				cmdText = " INSERT INTO GroupPermission(GroupID,MenuID,Viewed,Created,Modified,Deleted,Approved) VALUES( " & _
						  CSQ(rGroupPermission.GroupID.Trim) & "," & _
						  CSQ(rGroupPermission.MenuID.Trim) & "," & _
						  rGroupPermission.Viewed & "," & _
						  rGroupPermission.Created & "," & _
						  rGroupPermission.Modified & "," & _
						  rGroupPermission.Deleted & "," & _
						  rGroupPermission.Approved & ")"
			End If

			recordAffect = Execute_NonQuery()
			If recordAffect > 0 Then
				Save_GroupPermission = True
				If rGroupPermission.IsRecord Then
					Call Save_Log(CurrentTask, "", cmdText, 0, 0, 1, 0, 0)
				Else
					Call Save_Log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
				End If
			Else
				Save_GroupPermission = False
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Save_GroupAccount", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Save_GroupPermission = False
		End Try
	End Function

	''' <summary>
	''' Removes every menu permission of one group, and returns False when the group had none.
	''' </summary>
	Friend Function Delete_GroupPermission(ByVal iGroupID As String) As Boolean
		Try
			cmdText = "DELETE FROM GroupPermission WHERE RTRIM(GroupID) = " & CSQ(iGroupID.Trim)
			recordAffect = Execute_NonQuery()
			If recordAffect > 0 Then
				Delete_GroupPermission = True
				Call Save_Log(CurrentTask, "", cmdText, 0, 0, 0, 1, 0)
			Else
				Delete_GroupPermission = False
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Delete_GroupPermission", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Delete_GroupPermission = False
		End Try
	End Function

	''' <summary>
	''' Unlike the other lookups, the WHERE compares the arguments as given, with no RTRIM or Trim.
	''' A missing pair yields all five flags at 0 and IsRecord False, ready for an INSERT through
	''' Save_GroupPermission.
	''' </summary>
	Friend Function Get_GroupPermission(ByVal iGroupID As String, ByVal iMenuID As String) As GroupPermissionRecord
		Try
			cmdText = " SELECT GroupID,MenuID,Viewed,Created,Modified,Deleted,Approved FROM GroupPermission WHERE GroupID = " & CSQ(iGroupID) & " AND MenuID = " & CSQ(iMenuID)
			Call Execute_Reader()
			If Odbc_Dr.Read() Then
				Get_GroupPermission.IsRecord = True
				Get_GroupPermission.GroupID = iGroupID
				Get_GroupPermission.MenuID = iMenuID
				Get_GroupPermission.Viewed = CV.Bit(Odbc_Dr("Viewed"))
				Get_GroupPermission.Created = CV.Bit(Odbc_Dr("Created"))
				Get_GroupPermission.Modified = CV.Bit(Odbc_Dr("Modified"))
				Get_GroupPermission.Deleted = CV.Bit(Odbc_Dr("Deleted"))
				Get_GroupPermission.Approved = CV.Bit(Odbc_Dr("Approved"))
			Else
				Get_GroupPermission.IsRecord = False
				Get_GroupPermission.GroupID = iGroupID
				Get_GroupPermission.MenuID = iMenuID
				Get_GroupPermission.Viewed = 0
				Get_GroupPermission.Created = 0
				Get_GroupPermission.Modified = 0
				Get_GroupPermission.Deleted = 0
				Get_GroupPermission.Approved = 0
			End If
			Odbc_Dr.Close()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Get_GroupPermission", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function

	Friend Function Select_GroupPermission(ByRef dsData As DataSet) As DataSet
		Try
			cmdText = " SELECT GroupID,TaskID,Viewed,Created,Modified,Deleted,Approved FROM GroupPermission ORDER BY GroupID,TaskID"
			Call Fill_DataSet(dsData, "GroupPermission")
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Select_GroupPermission", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return dsData
	End Function

	''' <summary>
	''' Lists every Menu row with this group's flags beside it. The group test sits in the ON
	''' clause, so menus without a permission row still appear, with null GroupID and flags; the
	''' same test in a WHERE clause would drop those menus. Visible comes from Menu, not from the
	''' permission row.
	''' </summary>
	Friend Function Select_GroupPermission(ByRef dsData As DataSet, ByVal iGroupID As String) As DataSet
		Try
			cmdText = " SELECT M.MenuID,G.GroupID,G.Viewed,G.Created,G.Modified,G.Deleted,G.Approved,M.Visible FROM Menu M LEFT OUTER JOIN GroupPermission G ON M.MenuID = G.MenuID AND G.GroupID = " & CSQ(iGroupID) & " ORDER BY M.MenuID"
			Call Fill_DataSet(dsData, "GroupPermission")
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Select_GroupPermission", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Return dsData
	End Function


End Class
''' <summary>
''' Task codes stored as strings. The first digit is the menu area (1 Interface, 2 MasterData, 3
''' Setting, 4 Inventory, 5 Transaction, 6 Database, 8 System) and the last two digits number the
''' task within it. Report holds no codes, and the numbering has gaps such as 204 to 206.
''' </summary>
Public Class TaskMenu
	Friend Class [Interface]
		Friend Const SetPath As String = "101"
		Friend Const Import_SQL As String = "102"
		Friend Const Export_SQL As String = "103"
		Friend Const Import_Text As String = "104"
		Friend Const Export_Text As String = "105"
		Friend Const ReceiveData_HeadOffice As String = "106"

		Friend ReadOnly Property c() As String
			Get
				Return "01"
			End Get
		End Property
	End Class
	''' <summary>
	''' Codes run from 201 to 231. The comment lines inside only group them and do not restart the
	''' numbering.
	''' </summary>
	Friend Class MasterData
		Friend Const Company As String = "201"
		Friend Const Branch As String = "202"
		Friend Const Van As String = "203"
		Friend Const RefundType As String = "207"
		Friend Const ReasonVisit As String = "208"
		Friend Const Bank As String = "209"
		Friend Const Survey As String = "210"
		Friend Const Expense As String = "211"
		Friend Const Activity As String = "212"
		Friend Const Coupon As String = "213"
		Friend Const Position As String = "214"
		Friend Const Employee As String = "215"
		Friend Const Sales As String = "216"
		Friend Const ShopType As String = "217"
		'Customer
		Friend Const Region As String = "218"
		Friend Const Area As String = "219"
		Friend Const Province As String = "220"
		Friend Const Amphur As String = "221"
		Friend Const Customer As String = "222"
		Friend Const TripGroup As String = "223"

		'Item
		Friend Const [Class] As String = "224"
		Friend Const Category As String = "225"
		Friend Const Item As String = "226"
		Friend Const Unit As String = "227"
		'Vender/Supplier
		Friend Const Supplier As String = "228"
		'Warehouse
		Friend Const Warehouse As String = "229"
		Friend Const Range As String = "230"
		Friend Const Attribute As String = "231"
	End Class
	''' <summary>
	''' Codes run without gaps from 301 to 325.
	''' </summary>
	Friend Class Setting
		Friend Const TripSchedule As String = "301"
		Friend Const SalesTarget As String = "302"
		Friend Const GenerateCallCard As String = "303"
		Friend Const Broadcast As String = "304"
		'Call Generate Account Again
		Friend Const PromotionSetting As String = "305"
		Friend Const AccumulatePromotionSetting As String = "306"
		Friend Const GenerateAccumulatePurchase As String = "307"
		Friend Const DiscountSetting As String = "308"
		Friend Const GroupPriceList As String = "309"
		Friend Const CreateMessage As String = "310"
		Friend Const ClearMessage As String = "311" 'Send To Head Office
		Friend Const GroupOfPromotion As String = "312"
		Friend Const DiscountByItem As String = "313"
		Friend Const DiscountByGroup As String = "314"
		Friend Const FreeItemByItem As String = "315"
		Friend Const FreeItemByGroup As String = "316"
		Friend Const DirectShipByItem As String = "317"
		Friend Const DirectShipByGroup As String = "318"
		Friend Const PromotionEffective As String = "319"
		'Accumulate Sales Promotion
		Friend Const PointByItem As String = "320"
		Friend Const PointByGroup As String = "321"
		Friend Const PurchaseByItem As String = "322"
		Friend Const PurchaseByGroup As String = "323"
		Friend Const PromotionTarget As String = "324"
		Friend Const Budget As String = "325"

	End Class
	''' <summary>
	''' Van operations use 401 to 404, and warehouse operations continue from 405 to 412.
	''' </summary>
	Friend Class Inventory
		Friend Const ToVan As String = "401"
		Friend Const ReturnVan As String = "402"
		Friend Const ProductTransfer As String = "403"
		Friend Const AdjustVan As String = "404"
		'Warehouse
		Friend Const StockOnVan As String = "405"
		Friend Const ReceivedSupplier As String = "406"
		Friend Const ReturnSupplier As String = "407"
		Friend Const TransferToVan As String = "408"
		Friend Const ReturnFromVan As String = "409"
		Friend Const TransferBetweenVan As String = "410"
		Friend Const AdjustStock As String = "411"
		Friend Const StockOnWarehouse As String = "412"
	End Class
	Friend Class Transaction
		Friend Const SyncInfo As String = "501"
		Friend Const ViewPDATransaction As String = "502"
		Friend Const MaintainOutStandingInvoice As String = "503"
		Friend Const MaintainSalesOrder As String = "504"
		Friend Const UpdateCountStockOnVan As String = "505"
		Friend Const EndPeriod As String = "506"
		Friend Const ClearTransaction As String = "507"
		Friend Const ClearTemp As String = "508"
		Friend Const ViewUserLOG As String = "509"

		''' <summary>
		''' EndDaily takes the next code after ViewUserLOG, so the numbering stays continuous from
		''' 501 to 510.
		''' </summary>
		Friend Const EndDaily As String = "510"
	End Class
	Friend Class Report
	End Class
	Friend Class Database
		Friend Const BackupDatabase As String = "601"
	End Class
	''' <summary>
	''' System codes start at 801, and no class in the file defines a 7xx code.
	''' </summary>
	Friend Class System
		Friend Const SystemConfiguration As String = "801"
		Friend Const DocumentNumber As String = "802"
		Friend Const Security As String = "803"
		Friend Const GroupAccounts As String = "804"
		Friend Const UserAccounts As String = "805"
	End Class

End Class
