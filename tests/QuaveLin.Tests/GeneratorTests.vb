Imports System.Data.Odbc
Imports System.Reflection
Imports Gen = SmartGenerateDATA_EndPeriod

''' <summary>
''' The day-end generator's jobs (002) as frmSmartGenerate runs them, on the test database: its
''' own login, then end of period, call card, special free item and target, each through the form's
''' own step, and the amount in words and transfer export flag of its classes. Each test starts from
''' empty generator tables.
''' </summary>
<Collection("Database")>
Public Class GeneratorTests
    Private ReadOnly Form As Gen.frmSmartGenerate

    Public Sub New(ByVal db As DatabaseFixture)
        Exec("DELETE FROM Transac_Header; DELETE FROM Transac_Detail; DELETE FROM MonthlyStkBal; DELETE FROM OrderHistory;" &
             " DELETE FROM CustStockHeader; DELETE FROM Customer WHERE CustNo IN ('C1', 'C2'); DELETE FROM RefundType;" &
             " DELETE FROM PromTargetHeader; DELETE FROM PromTargetDetail; DELETE FROM PromTargetSales;" &
             " DELETE FROM SystemConf WHERE PropertyName = 'LastEndPeriod'; DELETE FROM Target WHERE SalesNo = 'S1'; DELETE FROM Sales WHERE SalesNo = 'S1'; DELETE FROM TransMoneyHeader")
        ' As Read_DBConnection leaves them after decrypting DBConnect.ini.
        Gen.LANRERO.ConnectionString = DatabaseFixture.ConnectionString
        Gen.LANRERO.DB_DRIVER = "MySQL ODBC"
        Form = New Gen.frmSmartGenerate
        Assert.True(CBool(Run("Login_Database")))
    End Sub

    <Fact>
    Public Sub CallCard_AveragesEachCustomersLatestFourOrderDates()
        ' C1: five dates; the latest four hold 5 item lines and 1400. C2's newest date equals C1's
        ' last counted one and still starts its own count: four of five dates, 4 lines, 200.
        AddInvoice("I1", "C1", "2020/11/01", 100, "A", 1, 100)
        AddInvoice("I2", "C1", "2020/11/02", 200, "A", 1, 120, "B", 2, 80)
        AddInvoice("I3", "C1", "2020/11/03", 300, "A", 3, 300)
        AddInvoice("I4", "C1", "2020/11/04", 400, "B", 4, 400)
        AddInvoice("I5", "C1", "2020/11/05", 500, "A", 5, 510)
        Exec("UPDATE Transac_Detail SET AvgDiscPer = 10 WHERE DocNo = 'I5'")
        AddInvoice("J1", "C2", "2020/11/02", 90, "A", 1, 90)
        AddInvoice("J2", "C2", "2020/11/01", 30, "B", 1, 30)
        AddInvoice("J3", "C2", "2020/10/31", 60, "A", 1, 60)
        AddInvoice("J4", "C2", "2020/10/30", 20, "A", 1, 20)
        AddInvoice("J5", "C2", "2020/10/29", 1000, "A", 1, 1000)
        Exec("INSERT INTO Customer (CustNo) VALUES ('C1'), ('C2')")

        Using boxes As New MessageBoxes
            Run("CallCard", "", CShort(4), New ProgressBar)
            Assert.Empty(boxes.Texts)
        End Using

        Assert.Equal("1 350.0000", Scalar("SELECT CONCAT(AvgItem, ' ', AvgSale) FROM Customer WHERE CustNo = 'C1'"))
        Assert.Equal("1 50.0000", Scalar("SELECT CONCAT(AvgItem, ' ', AvgSale) FROM Customer WHERE CustNo = 'C2'"))
        Assert.Equal("9", Scalar("SELECT COUNT(*) FROM OrderHistory"))
        ' Net amount less the averaged discounts.
        Assert.Equal("5 500.0000", Scalar("SELECT CONCAT(InvQty, ' ', InvNetAmount) FROM OrderHistory WHERE InvDate = '2020/11/05'"))
    End Sub

    <Fact>
    Public Sub CallCard_DoesNotCountAStockCountDayAsAnOrder()
        AddInvoice("I1", "C1", "2020/11/05", 100, "A", 1, 100)
        Exec("INSERT INTO CustStockHeader (CountNo, CountDate, SalesNo, CustNo) VALUES ('K1', '2020/11/04', 'S1', 'C1'); INSERT INTO Customer (CustNo) VALUES ('C1')")

        Using boxes As New MessageBoxes
            Run("CallCard", "", CShort(4), New ProgressBar)
            Assert.Empty(boxes.Texts)
        End Using

        Assert.Equal("1 100.0000", Scalar("SELECT CONCAT(AvgItem, ' ', AvgSale) FROM Customer WHERE CustNo = 'C1'"))
    End Sub

    <Fact>
    Public Sub EndPeriod_CarriesBalanceForwardAndReplaysOpenDocuments()
        Exec("INSERT INTO SystemConf (PropertyName, Value1) VALUES ('LastEndPeriod', '2020/11/01');" &
             " INSERT INTO RefundType (RTypeCode, IsIncrement) VALUES ('R1', 1);" &
             " INSERT INTO MonthlyStkBal (VanNo, ItemCode, Period, BalanceQty) VALUES ('V1', 'A', '2020/10', 100)")
        AddDocument("S1", "A", "V1", "2020-11-02", "B", 40)
        AddDocument("INV1", "3", "V1", "2020-11-05", "A", 10)
        AddDocument("RET1", "4", "V1", "2020-11-06", "A", 3)
        AddDocument("INV2", "3", "V1", "2020-11-07", "A", 99)
        Exec("UPDATE Transac_Detail SET RTypeCode = 'R1' WHERE DocNo = 'RET1'; UPDATE Transac_Header SET DocStatus = 'C' WHERE DocNo = 'INV2'")

        Using boxes As New MessageBoxes
            Assert.True(CBool(Run("EndPeriod")))
            Assert.Empty(boxes.Texts)
        End Using

        ' BF from October's balance, the refund received, the invoice issued; cancelled INV2 left out.
        Assert.Equal("100 3 10 93", Scalar("SELECT CONCAT_WS(' ', BFQty, ReceivedQty, IssuedQty, BalanceQty) FROM MonthlyStkBal WHERE ItemCode = 'A' AND Period = '2020/11'"))
        Assert.Equal("0 40 0 40", Scalar("SELECT CONCAT_WS(' ', BFQty, ReceivedQty, IssuedQty, BalanceQty) FROM MonthlyStkBal WHERE ItemCode = 'B' AND Period = '2020/11'"))
        Assert.Equal("INV2", Scalar("SELECT GROUP_CONCAT(DocNo) FROM Transac_Header WHERE EndPeriod = 0"))
        Assert.Equal(CV_Today(), Scalar("SELECT DATE_FORMAT(Value1, '%Y/%m/%d') FROM SystemConf WHERE PropertyName = 'LastEndPeriod'"))

        ' Nothing left to close: the run reports False and the period stays where it is.
        Exec("UPDATE SystemConf SET Value1 = '2020/11/01' WHERE PropertyName = 'LastEndPeriod'")
        Assert.False(CBool(Run("EndPeriod")))
        Assert.Equal("2020/11/01", Scalar("SELECT Value1 FROM SystemConf WHERE PropertyName = 'LastEndPeriod'"))
    End Sub

    <Fact>
    Public Sub SpecialFreeItem_SumsFreeLinesOfTheTargetIntoSalesDetailAndHeader()
        AddInvoice("I1", "C1", "2020/11/05", 100, "A", 1, 100)
        Exec("INSERT INTO Transac_Detail (DocNo, TransacType, Seq, ItemCode, Qty, UnitFactor, Price, IsFree, FlagFree, FreeBy) VALUES" &
             " ('I1', '3', 2, 'F', 6, 2, 20, 1, 'SP', 'T1'), ('I1', '3', 3, 'F', 5, 1, 20, 1, 'SP', 'OTHER');" &
             " INSERT INTO PromTargetHeader (TargetCode, StartDate, EndDate, Alway) VALUES ('T1', '2020/11/01', '2020/11/01', 1);" &
             " INSERT INTO PromTargetDetail (TargetCode, ItemCode) VALUES ('T1', 'F');" &
             " INSERT INTO PromTargetSales (TargetCode, SalesNo, ItemCode) VALUES ('T1', 'S1', 'F')")

        Using boxes As New MessageBoxes
            Run("SpecialFreeeItem", New ProgressBar)
            Assert.Empty(boxes.Texts)
        End Using

        ' 6 free units at price 20 per pack of 2 = 60; the other target's line is not counted.
        For Each t As String In {"PromTargetSales", "PromTargetDetail", "PromTargetHeader"}
            Assert.Equal("60.0000 6", Scalar("SELECT CONCAT(ActualAmt, ' ', ActualQty) FROM " & t & " WHERE TargetCode = 'T1'"))
        Next
        Assert.Equal("1", Scalar("SELECT EndDaily FROM Transac_Header WHERE DocNo = 'I1'"))
    End Sub

    <Fact>
    Public Sub Target_ZeroesLastRunsActualsOfATargetThatHasNoOrdersNow()
        ' Class CL1's target, stored under the level's name, still holds the actuals of an earlier
        ' run whose orders have since been cancelled: the month has no orders for it now.
        Exec("INSERT INTO Sales (SalesNo) VALUES ('S1');" &
             " INSERT INTO Target (SalesNo, YearMonth, TargetType, TargetCode, TargetQty, ActualQty, ActualAmt, ActualPoint) VALUES ('S1', '2020/11', 'Class', 'CL1', 10, 2, 100, 3)")

        Using boxes As New MessageBoxes
            Assert.True(New Gen.JALNOREX.Generate.TargetBO("2020/11").Generate(New ProgressBar))
            Assert.Empty(boxes.Texts)
        End Using

        Assert.Equal("0 0 0", Scalar("SELECT CONCAT_WS(' ', ActualQty, ActualAmt, ActualPoint) FROM Target WHERE TargetCode = 'CL1'"))
        ' The salesman's own row is rebuilt from the class row.
        Assert.Equal("10 0 0", Scalar("SELECT CONCAT_WS(' ', TargetQty, ActualQty, ActualAmt) FROM Target WHERE TargetType = '00' AND TargetCode = 'S1'"))
    End Sub

    <Fact>
    Public Sub Target_StepOfTheRunGeneratesThisMonthsTargets()
        Exec("INSERT INTO Sales (SalesNo) VALUES ('S1');" &
             " INSERT INTO Target (SalesNo, YearMonth, TargetType, TargetCode, TargetQty) VALUES ('S1', '" & Now.ToString("yyyy\/MM") & "', 'Class', 'CL1', 10)")

        Using boxes As New MessageBoxes
            Run("GenTarget")
            Assert.Empty(boxes.Texts)
        End Using

        ' The salesman's own row is built from this month's class row.
        Assert.Equal("10 0", Scalar("SELECT CONCAT_WS(' ', TargetQty, ActualQty) FROM Target WHERE TargetType = '00' AND TargetCode = 'S1'"))
    End Sub

    <Fact>
    Public Sub StringMoney_SpellsTheSatangOfSeveralHundredThousandBaht()
        Assert.Equal("สามแสนบาทหนึ่งสตางค์", Gen.CV.StringMoney_(300000.01))
    End Sub

    <Fact>
    Public Sub TransferExportFlag_MarksOnlyTheTransfersRead()
        ' TM2 has another status; TM3 comes in after the read.
        Exec("INSERT INTO TransMoneyHeader (DocNo, DocStatus, Export) VALUES ('TM1', 'N', 0), ('TM2', 'P', 0)")
        Dim trans As New Gen.Transac
        Dim ds As New DataSet
        Invoke(trans, "Select_TransMoneyHeader", ds, "N", True)
        Exec("INSERT INTO TransMoneyHeader (DocNo, DocStatus, Export) VALUES ('TM3', 'N', 0)")

        Assert.True(CBool(Invoke(trans, "Update_ExportFlag", ds, CShort(1))))

        Assert.Equal("TM1", Scalar("SELECT GROUP_CONCAT(DocNo) FROM TransMoneyHeader WHERE Export = 1"))
    End Sub

    Private Shared Function Invoke(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().InvokeMember(name, BindingFlags.InvokeMethod Or BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, target, args)
    End Function

    Private Function Run(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(Gen.frmSmartGenerate).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Form, args)
    End Function

    Private Shared Function CV_Today() As String
        Return Now.ToString("yyyy\/MM\/dd")
    End Function

    ''' <summary>A posted invoice of salesman S1 with (item, qty, net amount) lines.</summary>
    Private Shared Sub AddInvoice(ByVal docNo As String, ByVal custNo As String, ByVal docDate As String, ByVal netTotal As Double, ByVal ParamArray lines() As Object)
        Exec("INSERT INTO Transac_Header (DocNo, TransacType, DocDate, DocStatus, SalesNo, CustNo, NetTotal) VALUES ('" &
             docNo & "', '3', '" & docDate & "', 'P', 'S1', '" & custNo & "', " & netTotal & ")")
        For i As Integer = 0 To lines.Length - 1 Step 3
            Exec("INSERT INTO Transac_Detail (DocNo, TransacType, Seq, ItemCode, Qty, NetAmount) VALUES ('" &
                 docNo & "', '3', " & i & ", '" & lines(i) & "', " & lines(i + 1) & ", " & lines(i + 2) & ")")
        Next
    End Sub

    ''' <summary>An open stock-moving document of one line into or out of a van.</summary>
    Private Shared Sub AddDocument(ByVal docNo As String, ByVal transacType As String, ByVal vanNo As String, ByVal modified As String, ByVal itemCode As String, ByVal qty As Integer)
        Exec("INSERT INTO Transac_Header (DocNo, TransacType, DocDate, DocStatus, VanNo, FromVanNo, UpdateStk, EndPeriod, Document_Modified) VALUES ('" &
             docNo & "', '" & transacType & "', '" & modified.Replace("-", "/") & "', 'P', '" & vanNo & "', '', 1, 0, '" & modified & "');" &
             " INSERT INTO Transac_Detail (DocNo, TransacType, ItemCode, Qty) VALUES ('" & docNo & "', '" & transacType & "', '" & itemCode & "', " & qty & ")")
    End Sub
End Class
