' Reads order, refund, money-transfer and new one-time-customer rows into named DataSet tables,
' marks rows as exported, narrows queries by the logged-in account's branch or sales hierarchy,
' and writes Transac_Header rows. Each method first builds its SQL in the shared cmdText field and
' then calls Fill_DataSet, Execute_NonQuery or Execute_Scalar_String, so a command must be
' complete before that call and is overwritten by the next method. The readers that take
' iModifiedOnly, and Select_NewOneTime, pick rows whose Export is 0 or NULL, and the Update_Export
' methods then set Export so later runs skip those rows. Most failures show a message box and
' return Nothing, False or 0 instead of raising.
Partial Public Class Transac
    Inherits Database

    ''' <summary>
    ''' Fills the OrderHeader table with every order, or with only the unexported ones when
    ''' iModifiedOnly is True, sorted by OrderNo. On failure it shows the error and returns Nothing,
    ''' so callers must check the result before using it.
    ''' </summary>
    Function Select_OrderHeader(ByVal dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            ' PONo is read back as RefNo and an empty RefDate column is added, so each row carries
            ' the reference fields that a header record has.
            cmdText = " SELECT OrderNo, OrderDate, OrderTime, ShipDate, SalesNo, VanNo, CustNo, PONo AS RefNo," & _
                "'' AS RefDate, PriceListNo, VatType, VDate," & _
                " TotalBeforeDisc, CustDisc, ShopTypeDisc, DiscPer, DiscPerAmt, DiscBaht, TotalAfterDisc," & _
                " VatTotal, NetTotal, OrderStatus, Note, OverCredit, CreditLimit, CreditBalance, SumNetTotal, OverCreditAmt," & _
                " Latitude, Longtitude, SatelliteTime, ShipAddr, OrderType, TotalCoupon" & _
                " FROM OrderHeader"

            ' Testing Export = 0 alone would miss rows whose flag was never set, hence the IS NULL
            ' test.
            If iModifiedOnly Then
                cmdText += " WHERE (Export = 0 Or Export IS NULL)"
            End If

            ' ORDER BY is appended last so that it follows the optional WHERE clause in every
            ' case.
            cmdText += " ORDER BY OrderNo"

            Call Fill_DataSet(dsData, "OrderHeader")
            Select_OrderHeader = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read OrderHeader data!" & vbCrLf & ex.Message, "Get_OrderHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_OrderHeader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills OrderDetail with the lines of the order iOrderNo in Seq order, adding each item's
    ''' description and unit name. Returns Nothing after showing the error on failure.
    ''' </summary>
    Function Select_OrderDetail(ByRef dsData As DataSet, ByVal iOrderNo As String) As DataSet
        Try
            ' The inner joins drop any line whose ItemCode has no Item row or whose UnitCode has
            ' no Unit row. Columns such as RefQty, RTypeCode or TotalWeight are fixed literals (0
            ' or ''), so the table has those columns without OrderDetail supplying them.
            cmdText = " SELECT td.OrderNo, td.Seq, td.ItemCode, i.ItemDesc, td.IsFree, td.PackSize, td.OrderQty," & _
                " td.UnitCode, td.UnitFactor, u.UnitName,0 AS RefQty,'' AS RefUnitCode,0 AS RefUnitFactor," & _
                " td.Cost, td.Price, td.Amount, td.ItemDisc," & _
                " td.DiscLevel1, td.DiscLevel2, td.DiscLevel3, td.ItemDiscPerAmt, td.ItemDiscBaht," & _
                " td.GroupDiscLevel1, td.GroupDiscLevel2, td.GroupDiscLevel3, td.GroupDiscPerAmt, td.GroupDiscBaht," & _
                " td.AvgGroupDisc, td.AvgCustDisc, td.AvgShopTypeDisc, td.AvgDiscPer, td.AvgDiscBaht," & _
                " td.NetAmount, td.VatAmount, td.FreeBy,'' AS RTypeCode,'' AS InvNumber,'' AS InvDate," & _
                " td.FlagFree, td.FreeByPromType, td.FreeByPromNo, td.FreeByPromCode, td.GLAccount, td.Selected,'' AS TranNote, td.WhsCode,0 AS KeyInQty,0 AS SuggestQty," & _
                "0 AS RequisVolume,0 AS CurrentStock,0 AS CurrentStockVolume,0 AS TotalVolume,0 AS RequisWeight,0 AS CurrentStockWeight,0 AS TotalWeight" & _
                " FROM OrderDetail td" & _
                " INNER JOIN Item i ON td.ItemCode = i.ItemCode" & _
                " INNER JOIN Unit u ON td.UnitCode = u.UnitCode" & _
                " WHERE td.OrderNo = " & CSQ(iOrderNo) & _
                " ORDER BY td.Seq"

            Call Fill_DataSet(dsData, "OrderDetail")
            Select_OrderDetail = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read OrderDetail data!" & vbCrLf & ex.Message, "Select_OrderDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_OrderDetail = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills OrderDetailCoupon with the coupon lines of order iDocNo, ordered by Seq; returns
    ''' Nothing on failure.
    ''' </summary>
    Function Select_OrderDetailCoupon(ByRef dsData As DataSet, ByVal iDocNo As String) As DataSet
        Try
            cmdText = " SELECT OrderNo,Seq,CouponCode,CouponQty,Value,Amount,OrderType" & _
                    " FROM OrderDetailCoupon" & _
            " WHERE OrderNo = " & CSQ(iDocNo) & _
            " ORDER BY Seq"

            Call Fill_DataSet(dsData, "OrderDetailCoupon")
            Select_OrderDetailCoupon = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read TransacDetail data!" & vbCrLf & ex.Message, "Select_OrderDetailCoupon", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_OrderDetailCoupon = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as Select_OrderHeader, applied to RefundHeader: all refunds, or only unexported
    ''' ones when iModifiedOnly is True, sorted by RefundNo.
    ''' </summary>
    Friend Function Select_RefundHeader(ByVal dsData As DataSet, ByVal iFromDate As String, ByVal iToDate As String, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            cmdText = " SELECT RefundNo,RefundDate,SalesNo,CustNo,VanNo,InvNumber,TotalAmount,VatTotal,NetTotal,RefundStatus,VatType FROM RefundHeader"

            If iModifiedOnly Then
                cmdText += " WHERE (Export = 0 Or Export IS NULL)"
            End If

            cmdText += " ORDER BY RefundNo"

            Call Fill_DataSet(dsData, "RefundHeader")
            Select_RefundHeader = dsData
        Catch ex As Exception
            MessageBox.Show("Could not read RefundHeader data!" & vbCrLf & ex.Message, "Select_RefundHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Select_RefundHeader = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Fills RefundDetail with the lines of one refund in Seq order. There is no join here, so
    ''' ItemCode comes without a description or unit name.
    ''' </summary>
    Friend Function Select_RefundDetail(ByRef dsDetail As DataSet, ByVal iRefundNo As String) As DataSet

        Try
            cmdText = " SELECT RefundNo, Seq, ItemCode, RTypeCode, PackSize, RefundQty, Price, Amount, VatAmount, NetAmount FROM RefundDetail WHERE RefundNo = " & CSQ(iRefundNo) & " ORDER BY Seq"

            Fill_DataSet(dsDetail, "RefundDetail")
            Return dsDetail
        Catch ex As Exception
            MessageBox.Show("Could not read RefundDetail data!" & vbCrLf & ex.Message, "Select_RefundDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills TransMoneyHeader with the documents whose DocStatus equals iDocStatus, optionally only
    ''' unexported ones, sorted by DocNo. Update_ExportFlag later marks exactly the rows loaded
    ''' here.
    ''' </summary>
    Friend Function Select_TransMoneyHeader(ByRef dsData As DataSet, ByVal iDocStatus As String, ByVal iModifiedOnly As Boolean) As DataSet
        Try
            cmdText = " SELECT DocNo,DocDate,DocTime,SalesNo,TransferNo,TransferDate,BankCode,PaymentCode,NetTotal,TransferTotal,DocStatus,Note"
            cmdText += " FROM TransMoneyHeader"
            cmdText += " WHERE DocStatus = " & CSQ(iDocStatus)

            ' AND rather than WHERE, because the DocStatus test has already opened the WHERE
            ' clause.
            If iModifiedOnly Then
                cmdText += " AND (Export = 0 Or Export IS NULL)"
            End If

            cmdText += " ORDER BY DocNo"
            Fill_DataSet(dsData, "TransMoneyHeader")

            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyHeader data!" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Fills TransMoneyDetail with the invoice lines of the money-transfer document iDocNo, in Seq
    ''' order.
    ''' </summary>
    Friend Function Select_TransMoneyDetail(ByRef dsData As DataSet, ByVal iDocNo As String) As DataSet
        Try
            cmdText = " SELECT d.DocNo, d.Seq, d.InvNo, d.InvDate, d.NetAmt, d.TransferAmt"
            cmdText += " FROM TransMoneyDetail d"
            cmdText += " WHERE d.DocNo = " & CSQ(iDocNo)
            cmdText += " ORDER BY d.Seq"

            Fill_DataSet(dsData, "TransMoneyDetail")
            Return dsData
        Catch ex As Exception
            MessageBox.Show("Could not read TransMoneyDetail data!" & vbCrLf & ex.Message, "ASA Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns True once every row has been sent, whatever count each update touched; False after
    ''' showing the error if any execution fails.
    ''' </summary>
    Friend Function Update_ExportFlag(ByVal dsData As DataSet, ByVal iExport As Int16) As Boolean
        Try
            ' Marks only the rows Select_TransMoneyHeader read into dsData, each by its DocNo and
            ' while still unexported. last_modified is set to its own value, so the stored value
            ' does not change.
            cmdText = " UPDATE TransMoneyHeader SET Export = " & iExport & " ,last_modified = last_modified WHERE DocNo = ? AND (Export = 0 OR Export IS NULL)"
            For Each Row As DataRow In dsData.Tables("TransMoneyHeader").Rows
                ODBC_Command.Parameters.AddWithValue("?", Row("DocNo"))
                recordAffect = Execute_NonQuery()
                ' Clearing after each execution keeps exactly one value bound to the single ?
                ' placeholder for the next row.
                ODBC_Command.Parameters.Clear()
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Update_Export_TransMoneyHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sets Export on every TransMoneyHeader row whose DocDate lies between the two dates, both
    ''' ends included, whatever its current flag. Returns the number of rows changed, or 0 after a
    ''' failure.
    ''' </summary>
    Friend Function Update_Export_TransMoneyHeader(ByVal iFromDate As String, ByVal iToDate As String, ByVal iExport As Int16) As Int16
        Try
            ' Unlike Update_ExportFlag, this needs no earlier select, so documents are marked
            ' whether or not they were read.
            cmdText = " UPDATE TransMoneyHeader SET Export = " & iExport & " ,last_modified = last_modified WHERE DocDate Between " & CSQ(iFromDate) & " And " & CSQ(iToDate)
            recordAffect = Execute_NonQuery()
        Catch ex As Exception
            recordAffect = 0
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Update_Export_TransMoneyHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return recordAffect
    End Function

    ''' <summary>
    ''' Fills NewCustOneTime with one-time customers flagged NewOneTime = 1 and not yet exported,
    ''' grouped by SalesNo and then DocNo. Unlike the other readers, it returns dsData rather than
    ''' Nothing after a failure.
    ''' </summary>
    Friend Function Select_NewOneTime(ByRef dsData As DataSet) As DataSet
        Try

            cmdText = " SELECT SalesNo,DocNo,CustName,Addr1,Addr2,Tumbol,AmphurCode,ProvCode,Postcode,Tel,CompanyID,BranchCode" & _
                " ,Latitude,Longitude" & _
                " ,NewOneTime,ShopTypeCode,TripGroupCode" & _
                " FROM CustOneTime" & _
                " WHERE NewOneTime = 1 AND (Export = 0 Or Export IS NULL)" & _
                " ORDER BY SalesNo,DocNo"
            Fill_DataSet(dsData, "NewCustOneTime")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Select_NewOneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' Marks one CustOneTime row, identified by SalesNo and DocNo together, as exported; rows that
    ''' already have Export set are left alone. Returns True whenever the command runs, even when it
    ''' matched no row.
    ''' </summary>
    Friend Function Update_Export_CustOneTime(ByVal iSalesNo As String, ByVal iDocNo As String, ByVal iExport As Int16) As Boolean
        Try
            cmdText = " UPDATE CustOneTime SET Export = " & iExport & _
                        ", last_modified = last_modified WHERE SalesNo = " & CSQ(iSalesNo) & " AND DocNo = " & CSQ(iDocNo) & " AND (Export = 0 OR Export IS NULL)"
            recordAffect = Execute_NonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show("Could not update Export Flag!" & vbCrLf & ex.Message, "Update_Export_CustOneTime", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Looks up the one-time customer for the salesperson's van by matching Customer.Value3 to the
    ''' VanNo stored for iSalesNo in Sales.
    ''' </summary>
    Friend Function Get_Code_CustOneTime(ByVal iSalesNo As String) As String
        Dim CustomerCode As String = ""
        Try
            cmdText = " SELECT CustNo FROM Customer WHERE OneTime = 1 AND Value3 IN (SELECT VanNo FROM Sales WHERE SalesNo = " & CSQ(iSalesNo) & ")"
            CustomerCode = Execute_Scalar_String()
        Catch ex As Exception
            ' Errors are swallowed without a message, so an empty result can mean either no match
            ' or a failure.
            CustomerCode = ""
        End Try
        Return CustomerCode
    End Function

    ''' <summary>
    ''' Appends a branch restriction to icmdtext for users outside the administrator groups and
    ''' returns True when it did so. For those groups it returns False and leaves icmdtext
    ''' unchanged. A WHERE_Condition of True opens a new WHERE clause; False joins an existing one
    ''' with AND.
    ''' </summary>
    Friend Function Filter_Security_Branch1(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            ' Lowercasing and trimming before the match means group names such as Admin or ADMIN
            ' also skip the filter.
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Return False
            End Select

            ' With no EmpCode, the login's UserID is looked up in EmpOfBranch instead, so the
            ' restriction still applies.
            If Login_Account.EmpCode.Trim = "" Then
                If WHERE_Condition Then
                    icmdtext += " WHERE"
                Else
                    icmdtext += " AND"
                End If
                ' iPrefix_Table is placed before BranchCode, separated by a space. Pass an alias
                ' with its dot, for example h., or an empty string when no alias is needed.
                icmdtext += " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.UserID) & ")"

            Else
                If WHERE_Condition Then
                    icmdtext += " WHERE"
                Else
                    icmdtext += " AND"
                End If

                icmdtext += " " & iPrefix_Table & " BranchCode IN (SELECT DISTINCT BranchCode FROM EmpOfBranch WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & ")"
            End If

            Return True

        Catch ex As Exception
            ' An exception also returns False, the same value as the administrator case, so False
            ' alone does not tell the caller whether a clause was added.
            MessageBox.Show(ex.Message, "Filter_Security_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends a SalesNo restriction for non-administrator logins that have an EmpCode, limiting
    ''' rows to that employee and to staff up to four management levels below. Administrators get
    ''' False and no clause. For other logins it returns True even when EmpCode is blank and nothing
    ''' was appended.
    ''' </summary>
    Friend Function Filter_Security_Sales(ByRef icmdtext As String, ByVal WHERE_Condition As Boolean, ByVal iPrefix_Table As String) As Boolean
        Try
            Select Case Login_Account.GroupID.ToLower.Trim
                Case "melvero", "admin", "administrator", "administrators"
                    Return False
            End Select

            If Login_Account.EmpCode.Trim <> "" Then
                If WHERE_Condition Then
                    icmdtext += " WHERE"
                Else
                    icmdtext += " AND"
                End If
                ' The subquery keeps EmpCode X itself, employees whose ManagerNo is X (level 1),
                ' those managed by level 1 (level 2), and likewise levels 3 and 4. For example, if
                ' A manages B and B manages C, rows of A, B and C pass for login A, while staff
                ' five levels below A do not.
                icmdtext += " " & iPrefix_Table & " SalesNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE EmpCode = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo = " & CSQ(Login_Account.EmpCode) & " OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ") OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & ")) OR ManagerNo =ANY(SELECT DISTINCT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo =ANY(SELECT EmpCode FROM Employee WHERE ManagerNo = " & CSQ(Login_Account.EmpCode) & "))) )"
            End If
            Return True

        Catch ex As Exception
            ' On an exception the function returns False after showing the message.
            Filter_Security_Sales = False
            MessageBox.Show(ex.Message, "Filter_Security_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Inserts one Transac_Header row built from iHeaderRecord. Returns True only when the insert
    ''' affected a row, and only then logs the statement through Save_Log under CurrentTask.
    ''' </summary>
    Friend Function Insert_TransacHeader(ByVal iHeaderRecord As TransacHeaderType) As Boolean
        Try
            ' Text fields go through CSQ, while numeric fields are concatenated as they are.
            ' DocTime takes CurrentTime rather than a field of the record, and CreatedDate and
            ' Document_Modified both come from the server's GETDATE(). The column list and the
            ' value list must stay in the same order, so a new column needs its value at the
            ' matching position.
            cmdText = " INSERT INTO Transac_Header(DocNo,TransacType,DocDate,DocTime,ShipDate,SalesNo,VanNo,CustNo,RefNo,RefDate,PriceListNo,VatType,VisitDate" & _
                " ,TotalBeforeDisc,CustDisc,ShopTypeDisc,DiscPer,DiscPerAmt,DiscBaht,TotalAfterDisc,VatTotal,NetTotal,DocStatus" & _
                " ,Note,OverCredit,CreditLimit,CreditBalance,SumNetTotal,OverCreditAmt,Latitude,Longtitude,SatelliteTime,ShipAddr,OrderType" & _
                " ,TotalPoint,UpdateStk,Date1,Date2,OneDay,DirectShip,BranchNo" & _
                " ,TotalRequisVolume,TotalCurrentStockVolume,TotalVolume,Export,EndPeriod,TotalRequisWeight,TotalCurrentStockWeight,GrandTotalWeight" & _
                " ,TotalCoupon,CompanyID,BranchCode" & _
                " ,Approved" & _
                " ,FromVanNo" & _
                " ,CreatedDate,Document_Modified,Flag1" & _
                " ,RefInvNo, RefInvDate" & _
                " ) VALUES( " & _
                CSQ(iHeaderRecord.DocNo) & "," & CSQ(iHeaderRecord.TransacType) & "," & CSQ(iHeaderRecord.DocDate) & "," & CSQ(CurrentTime) & "," & CSQ(iHeaderRecord.ShipDate) & "," & CSQ(iHeaderRecord.SalesNo) & "," & CSQ(iHeaderRecord.VanNo) & "," & CSQ(iHeaderRecord.CustNo) & "," & CSQ(iHeaderRecord.RefNo) & "," & CSQ(iHeaderRecord.RefDate) & "," & CSQ(iHeaderRecord.PriceListNo) & "," & CSQ(iHeaderRecord.VatType) & "," & CSQ(iHeaderRecord.VisitDate) & _
                "," & iHeaderRecord.TotalBeforeDisc & "," & iHeaderRecord.CustDisc & "," & iHeaderRecord.ShopTypeDisc & "," & iHeaderRecord.DiscPer & "," & iHeaderRecord.DiscPerAmt & "," & iHeaderRecord.DiscBaht & "," & iHeaderRecord.TotalAfterDisc & "," & iHeaderRecord.VatTotal & "," & iHeaderRecord.NetTotal & "," & CSQ(iHeaderRecord.DocStatus) & "," & CSQ(iHeaderRecord.Note) & "," & iHeaderRecord.OverCredit & "," & iHeaderRecord.CreditLimit & "," & iHeaderRecord.CreditBalance & "," & iHeaderRecord.SumNetTotal & "," & iHeaderRecord.OverCreditAmt & "," & CSQ(iHeaderRecord.Latitude) & "," & CSQ(iHeaderRecord.Longtitude) & "," & CSQ(iHeaderRecord.SatelliteTime) & "," & CSQ(iHeaderRecord.ShipAddr) & "," & CSQ(iHeaderRecord.OrderType) & _
                "," & iHeaderRecord.TotalPoint & "," & iHeaderRecord.UpdateStk & "," & CSQ(iHeaderRecord.Date1) & "," & CSQ(iHeaderRecord.Date2) & "," & iHeaderRecord.OneDay & "," & iHeaderRecord.DirectShip & "," & CSQ(iHeaderRecord.BranchNo) & _
                "," & iHeaderRecord.TotalRequisVolume & "," & iHeaderRecord.TotalCurrentStockVolume & "," & iHeaderRecord.TotalVolume & "," & iHeaderRecord.Export & "," & iHeaderRecord.EndPeriod & "," & iHeaderRecord.TotalRequisWeight & "," & iHeaderRecord.TotalCurrentStockWeight & "," & iHeaderRecord.GrandTotalWeight & _
                "," & iHeaderRecord.TotalCoupon & "," & CSQ(iHeaderRecord.CompanyID) & "," & CSQ(iHeaderRecord.BranchCode) & _
                "," & iHeaderRecord.Approved & _
                "," & CSQ(iHeaderRecord.FromVanNo) & _
                ",GETDATE(), GETDATE()," & CSQ(iHeaderRecord.Flag1) & _
                "," & CSQ(iHeaderRecord.RefInvNo) & "," & CSQ(iHeaderRecord.RefInvDate) & ")"
            recordAffect = Execute_NonQuery()
            ' cmdText still holds the insert here, so the log records the exact statement that was
            ' run.
            If recordAffect > 0 Then
                Insert_TransacHeader = True
                Save_Log(CurrentTask, "", cmdText, 0, 1, 0, 0, 0)
            Else
                Insert_TransacHeader = False
            End If
        Catch ex As Exception
            Insert_TransacHeader = False
            MessageBox.Show(ex.Message, "Insert_TransacHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
