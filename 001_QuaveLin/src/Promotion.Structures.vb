' Declares the value structures that carry promotion data inside the Promotion class: headers,
' break steps, discounts, item and group links, budgets, free items and promotion-customer pairs.
' It also holds four readers over the discount-sequence tables. Get_DiscSeqHeader loads an
' approved header, and its BreakBy value then decides how Get_DiscSeqDetail and
' Select_DiscSeqDetail filter DiscSeqDetail by ordered quantity or amount, so the header must be
' read first. Each reader writes its query into the shared sSql text before calling Execute_Reader
' or Fill_DataSet. The single-row readers fill ByRef structures and mark found or not found in
' IsRecord, while their Boolean result only reports whether the query ran without an exception.
Imports System.Data.Odbc
Imports System.Data.SqlClient

Imports QuaveLin.LANRERO
Imports QuaveLin.mFunction

Partial Public Class Promotion
    Inherits Database

#Region " Enumerations "

#End Region

#Region " Variables & Properties "

#End Region

#Region " Constructor & Destructor "

#End Region

#Region " Methods "

    ''' <summary>
    ''' กำหนดคูปอง
    ''' </summary>
    Structure PromotionHeader

        ''' <summary>
        ''' A new PromotionHeader has IsRecord False, as every Boolean field of a fresh structure
        ''' does, so it stays False until some code sets it from a stored row.
        ''' </summary>
        Friend IsRecord As Boolean
        Friend PromType As String                  '001 ประเภทโปรโมชั่น: Qty คือโปรโมชั่นเบรกจำนวนสินค้า, Amt คือโปรโมชั่นเบรกยอดสั่งซื้อ
        Friend PromNo As String                    '002 รหัสโปรโมชั่น
        Friend PromDesc As String                  '003 ชื่อคูปอง
        Friend StartDate As String                 '004 วันที่เริ่มต้น-ใช้งานครั้งแรก [ table PromotionHeader ]
        Friend EndDate As String                   '005 วันที่หมดอายุ-ใช้งานครั้งสุดท้าย [ table PromotionHeader ]
        Friend Alway As Short                     '006 0 = ระบุวันที่ / 1 = ใช้งานตลอดเวลา [ table PromotionHeader ]
        Friend Priority As Short                   '007 ลำดับความสำคัญ
        Friend Note As String                      '008 หมายเหตุ
        Friend Approved As Short                  '009 สถานะการอนุมัติ   [TABLE PromHeader]
        ''' <summary>
        ''' Budget nests a BudgetData value, so assigning or copying a header copies all the budget
        ''' codes with it. PromHeaderType keeps the same four codes flat on the structure instead.
        ''' </summary>
        Friend Budget As BudgetData                '010 ข้อมูลบัญชี
        Friend CreatedDate As String               '011 วันที่บันทึก-แก้ไขข้อมูล
        ''' <summary>
        ''' Targets and actuals come in Integer and Double pairs: quantity figures hold whole units,
        ''' while amount figures keep fractions.
        ''' </summary>
        Friend TargetQty As Integer                '012 เป้าหมายจำนวนอนุมัติ
        Friend TargetAmt As Double                 '013 เป้าหมายยอดอนุมัติ
        Friend ActualQty As Integer                '014 จำนวนใช้จริง
        Friend ActualAmt As Double                 '015 ยอดใช้จริง
        ''' <summary>
        ''' This second Alway/StartDate/EndDate trio is separate from the first, so the header can
        ''' carry two independent validity windows.
        ''' </summary>
        Friend UseAlway As Short                  '016 0 = ระบุวันที่ / 1 = ใช้งานตลอดเวลา [ table PromotionCust ]
        Friend UseStartDate As String              '017 วันที่เริ่มต้น-ใช้งานครั้งแรก [ table PromotionCust ]
        Friend UseEndDate As String                '018 วันที่หมดอายุ-ใช้งานครั้งสุดท้าย [ table PromotionCust ]

    End Structure

    ''' <summary>
    ''' Holds one break step: quantity and amount thresholds, three percentage levels, a baht
    ''' amount, four numbered free-item slots and points. Slot n spans FreeItemCoden, FreeQtyn,
    ''' FreeUnitCoden, FreeUnitFactorn and GLAccountn, so changing one slot means touching all five
    ''' fields with that digit.
    ''' </summary>
    Structure PromotionStep

        Friend IsRecord As Boolean

        Friend PromType As String
        Friend PromNo As String                    '002 รหัสโปรโมชั่น
        Friend PromCode As String                  '002 รหัสคูปอง
        ''' <summary>
        ''' The brackets are required because Step is a Visual Basic keyword; the field is still
        ''' read as .Step.
        ''' </summary>
        Friend [Step] As Short                  '003 ลำดับขั้น
        Friend BreakQty As Integer                 '004 จำนวนเบรก
        Friend BreakUnitCode As String             '005 หน่วยเบรก
        Friend BreakUnitFactor As Double           '006 ค่าแฟคเตอร์
        Friend BreakAmt As Double                  '007 ยอดเบรก
        Friend DiscPerLevel1 As Double             '008 เปอร์เซ็นต์ส่วนลด 1
        Friend DiscPerLevel2 As Double             '009 เปอร์เซ็นต์ส่วนลด 2
        Friend DiscPerLevel3 As Double             '010 เปอร์เซ๊นต์ส่วนลด 3
        Friend DiscBaht As Double                  '011 บาทส่วนลด
        Friend FreeItemCode1 As String             '012 สินค้าของแถม 1
        Friend FreeQty1 As Integer                 '013 จำนวนของแถม 1
        Friend FreeUnitCode1 As String             '014 หน่วย
        ''' <summary>
        ''' FreeUnitFactor1 to 4 are Strings here, while BreakUnitFactor is Double and PromStepType
        ''' uses Integer for both. Copying between the two step structures therefore needs explicit
        ''' conversion.
        ''' </summary>
        Friend FreeUnitFactor1 As String           '015 แฟคเตอร์
        Friend FreeItemCode2 As String             '012 สินค้าของแถม 2
        Friend FreeQty2 As Integer                 '013 จำนวนของแถม 2
        Friend FreeUnitCode2 As String             '014 หน่วย
        Friend FreeUnitFactor2 As String           '015 แฟคเตอร์
        Friend FreeItemCode3 As String             '012 สินค้าของแถม 3
        Friend FreeQty3 As Integer                 '013 จำนวนของแถม 3
        Friend FreeUnitCode3 As String             '014 หน่วย
        Friend FreeUnitFactor3 As String           '015 แฟคเตอร์
        Friend FreeItemCode4 As String             '012 สินค้าของแถม 4
        Friend FreeQty4 As Integer                 '013 จำนวนของแถม 4
        Friend FreeUnitCode4 As String             '014 หน่วย
        Friend FreeUnitFactor4 As String           '015 แฟคเตอร์
        Friend Point As Double                     '016 แต้มสะสม
        Friend GLAccount1 As String
        Friend GLAccount2 As String
        Friend GLAccount3 As String
        Friend GLAccount4 As String

    End Structure

    ''' <summary>
    ''' Holds only amounts and percentages, with no key or IsRecord field, so a value of this type
    ''' cannot tell which promotion or step it came from; the caller has to keep that link.
    ''' </summary>
    Structure PromotionDisc
        Friend AllDisc As Double                   '001 เบรกว่าจะลดเป็น บาท  %
        Friend DiscBaht As Double                  '002 ลดเท่ากับ (บาท)
        Friend DiscPerAmt As Double                '003 ลดเท่ากับ(%)
        Friend DiscLevel1 As Double                '004 ลดเท่ากับ(%)ขั้น 1
        Friend DiscLevel2 As Double                '005 ลดเท่ากับ(%)ขั้น 2
        Friend DiscLevel3 As Double                '005 ลดเท่ากับ(%)ขั้น 3
        Friend Point As Double                     '006 แต้มสะสม
    End Structure

    ''' <summary>
    ''' Keyed by PromType and PromNo like the other promotion structures, plus a TableCode/DataCode
    ''' pair, a CreatedDate kept as text, and its own Priority.
    ''' </summary>
    Structure PromProperty

        Friend IsRecord As Boolean

        Friend PromType As String
        Friend PromNo As String                    '002 รหัสคูปอง
        Friend TableCode As String                 '003 หมวดหมู่รหัสของ
        Friend DataCode As String                  '003 รหัสของ
        Friend CreatedDate As String               '004 วันที่บันทึก-แก้ไขข้อมูล
        Friend Priority As Short                  '005 ลำดับความสำคัญ

    End Structure

    ''' <summary>
    ''' Members declared with Dim inside a Structure are Public, so unlike the Friend members of
    ''' PromotionItem these are visible outside the assembly. BreakBy and DiscFor are single Char
    ''' values here.
    ''' </summary>
    Structure PromItemType
        Dim IsRecord As Boolean
        Dim PromType As String
        Dim PromNo As String                    '02 สินค้า, กลุ่มสินค้า, ส่วนลดที่ได้
        Dim PromCode As String                  '03 รหัสสินค้า, รหัสกลุ่ม
        Dim BreakBy As Char                     '04 เบรก 1= จำนวน, 2=ยอดสั่งซื้อ
        Dim DiscFor As Char                     '05 ส่วนลดเป็น 1= บาท, 2=เปอร์เซ็นต์
        Dim PerPC As Short                     '05 ส่วนลดวันรับ

    End Structure

    ''' <summary>
    ''' Per-customer assignment with twelve promotion slots: three item and three group slots each
    ''' for discount and for free-item promotions. All slots are plain strings, and the structure
    ''' has no IsRecord flag.
    ''' </summary>
    Structure PromoCustType
        Dim CustNo As String                    '01 หมายเลข Customer
        Dim DiscSeq As String                   '02 หมายเลขดีอาร์ซี
        Dim PriceListNo As String               '03 หมายเลขจ่ายเป็น AR
        Dim DiscPromByItem1 As String           '04 โปรโมชั่น-ส่วนลดสิ้นค้าชิ้นที่ 1
        Dim DiscPromByItem2 As String           '05 โปรโมชั่น-ส่วนลดสิ้นค้าชิ้นที่ 2
        Dim DiscPromByItem3 As String           '06 โปรโมชั่น-ส่วนลดสิ้นค้าชิ้นที่ 3
        Dim DiscPromByGroup1 As String          '04 โปรโมชั่น-ส่วนลดกลุ่มสินค้าชิ้นที่ 1
        Dim DiscPromByGroup2 As String          '05 โปรโมชั่น-ส่วนลดกลุ่มสินค้าชิ้นที่ 2
        Dim DiscPromByGroup3 As String          '06 โปรโมชั่น-ส่วนลดกลุ่มสินค้าชิ้นที่ 3
        Dim FreeItemPromByItem1 As String       '04 โปรโมชั่น-สินค้าของแถมสิ้นค้าชิ้นที่ 1
        Dim FreeItemPromByItem2 As String       '04 โปรโมชั่น-สินค้าของแถมสิ้นค้าชิ้นที่ 2
        Dim FreeItemPromByItem3 As String       '04 โปรโมชั่น-สินค้าของแถมสิ้นค้าชิ้นที่ 3
        Dim FreeItemPromByGroup1 As String      '04 โปรโมชั่น-สินค้าของแถมกลุ่มสินค้าชิ้นที่ 1
        Dim FreeItemPromByGroup2 As String      '04 โปรโมชั่น-สินค้าของแถมกลุ่มสินค้าชิ้นที่ 2
        Dim FreeItemPromByGroup3 As String      '04 โปรโมชั่น-สินค้าของแถมกลุ่มสินค้าชิ้นที่ 3
    End Structure

    ''' <summary>
    ''' Nested in PromotionHeader.Budget, yet it carries its own IsRecord, PromType and PromNo in
    ''' addition to the enclosing header's.
    ''' </summary>
    Structure BudgetData
        Friend IsRecord As Boolean
        Friend PromType As String
        Friend PromNo As String
        Friend BudgetCode As String
        Friend AccountCode As String
        Friend SubAccountCode As String
        Friend CostCenterCode As String
    End Structure

    ''' <summary>
    ''' Same codes as BudgetData plus BudgetDesc and Active. Active is a String, not a Boolean, so
    ''' tests on it must compare against its stored text form.
    ''' </summary>
    Structure Budget

        Friend IsRecord As Boolean

        Friend PromType As String
        Friend PromNo As String
        Friend BudgetCode As String
        Friend BudgetDesc As String
        Friend AccountCode As String
        Friend SubAccountCode As String
        Friend CostCenterCode As String
        Friend Active As String

    End Structure

    ''' <summary>
    ''' MinimumSKU is an Integer count, while BigUnit and EqualPackSize are Short values rather than
    ''' Booleans.
    ''' </summary>
    Structure PromGroupType
        Dim GroupCode As String              '01 รหัสกลุ่มสินค้า
        Dim GroupDesc As String              '02 ชื่อกลุ่มสินค้า
        Dim MinimumSKU As Integer                  '03 จำนวนขั้นต่ำ
        Dim BigUnit As Short                  '04 หน่วยใหญ่
        Dim EqualPackSize As Short                  '05 เท่ากันทุกชิ้น
    End Structure

    ''' <summary>
    ''' One item's entry in a group, sharing GroupCode with PromGroupType and carrying its own
    ''' per-item MinimumOrder.
    ''' </summary>
    Structure PromGroupItemType
        Dim GroupCode As String                  '01 รหัสกลุ่มสินค้า
        Dim ItemCode As String              '02 รหัสสินค้า
        Dim MinimumOrder As Integer         '03 จำนวนขั้นต่ำในการสั่งซื้อ
    End Structure

    ''' <summary>
    ''' Holds a single free item in one record, instead of the four numbered slot fields the step
    ''' structures use. Seq orders such records, Qty and QtyCS are separate Int32 counts, and
    ''' UnitFactor is Double.
    ''' </summary>
    Structure FreeItem
        Dim Seq As Int32                    '00 ลำดับ
        Dim ItemCode As String              '01 รหัสสินค้า
        Dim Qty As Int32                    '02 จำนวน
        Dim QtyCS As Int32                  '02 จำนวน
        Dim UnitCode As String              '03 หน่วย
        Dim UnitFactor As Double            '04 แฟคเตอร์
        Dim GLAccount As String             '    GLAccount
    End Structure

    ''' <summary>
    ''' Pairs a promotion (PromType, PromNo) with a CustNo, stamped with CreatedDate and CreatedTime
    ''' held as separate strings.
    ''' </summary>
    Structure PromExclude
        Friend IsRecord As Boolean

        Friend PromType As String
        Friend PromNo As String            '01 รหัสคูปอง
        Friend CustNo As String            '01 รหัสลูกค้า
        Friend CreatedDate As String
        Friend CreatedTime As String

    End Structure

    ''' <summary>
    ''' Second shape of a break step. It has the same thresholds and free-item slots as
    ''' PromotionStep, but with Single percentages and points and Integer factors, its step counter
    ''' is named StepDisc, and it adds FreeGroup, Free4Item and a validity window.
    ''' </summary>
    Structure PromStepType
        Dim PromType As String           '01 ประเภทโปรโมขั่น
        Dim PromNo As String               '02  รหัสโปรโมชั่น
        Dim PromCode As String           '03 รหัสคูปอสง
        Dim StepDisc As Short           '04 ล่ำดับขั้น
        Dim BreakQty As Integer         '05 จำนวนเบรค
        Dim BreakUnitCode As String     '06 หน่วย
        ''' <summary>
        ''' BreakUnitFactor is Integer here but Double in PromotionStep. Converting with CInt rounds
        ''' halves to even, so a factor of 2.5 becomes 2 and 3.5 becomes 4.
        ''' </summary>
        Dim BreakUnitFactor As Integer  '07 แฟกเตอร์
        Dim BreakAmt As Double           '08 ยอดเบรค
        Dim DiscPerLevel1 As Single     '09 เปอร์เซ็นต์ส่วนลด 1
        Dim DiscPerLevel2 As Single     '10 เปอร์เซ็นต์ส่วนลด2
        Dim DiscPerLevel3 As Single     '11 เปอร์เซ็นต์ส่วนลด3
        Dim DiscBaht As Double          '12 บาทส่วนลด
        Dim FreeItemCode1 As String     '13 สินต้าของแถม 1
        Dim FreeQty1 As Integer         '14 จำนวนของแถม 1
        Dim FreeUnitCode1 As String     '15 หน่วย1
        Dim FreeUnitFactor1 As Integer  '17 แฟคเตอร์ 1
        Dim FreeItemCode2 As String     '13 สินต้าของแถม 2
        Dim FreeQty2 As Integer         '14 จำนวนของแถม 2
        Dim FreeUnitCode2 As String     '15 หน่วย 2
        Dim FreeUnitFactor2 As Integer  '17 แฟคเตอร์ 2
        Dim FreeItemCode3 As String     '13 สินต้าของแถม 3
        Dim FreeQty3 As Integer         '14 จำนวนของแถม 3
        Dim FreeUnitCode3 As String     '15 หน่วย 3
        Dim FreeUnitFactor3 As Integer  '17 แฟคเตอร์ 3
        Dim FreeItemCode4 As String     '13 สินต้าของแถม 4
        Dim FreeQty4 As Integer         '14 จำนวนของแถม 4
        Dim FreeUnitCode4 As String     '15 หน่วย 4
        Dim FreeUnitFactor4 As Integer  '17 แฟคเตอร์ 4
        Dim Point As Single             '18 แต้มสะสม
        Dim GLAccount1 As String
        Dim GLAccount2 As String
        Dim GLAccount3 As String
        Dim GLAccount4 As String
        Dim FreeGroup As Short
        Dim Free4Item As Short
        ''' <summary>
        ''' These three members are Friend while the Dim members above are Public, so code outside
        ''' the assembly sees the step but not its validity window.
        ''' </summary>
        Friend Alway As Short
        Friend StartDate As String
        Friend EndDate As String
    End Structure

    ''' <summary>
    ''' Friend counterpart of PromItemType, with BreakBy and DiscFor as String. Assigning from the
    ''' Char fields converts without loss, but going back with CChar keeps only the first character.
    ''' </summary>
    Structure PromotionItem

        Friend IsRecord As Boolean

        Friend PromType As String
        Friend PromNo As String
        Friend PromCode As String
        Friend BreakBy As String
        Friend DiscFor As String
        Friend PerPC As Short

    End Structure

    ''' <summary>
    ''' Flat form of PromotionHeader: the budget codes sit directly on the structure instead of in a
    ''' nested BudgetData, and Ordering has no counterpart there.
    ''' </summary>
    Structure PromHeaderType
        Dim PromType As String
        Dim PromNo As String                    '001 รหัสโปรโมชั่น
        Dim PromDesc As String                  '002 ชื่อโปรโมชั่น
        Dim StartDate As String                 '003 วันที่เริ่มต้น
        Dim EndDate As String                   '004 วันที่สิ้นสุด
        Dim Alway As Short                    '005 เปิดโปรถาวร
        Dim Priority As Short                    '006 ลำดับความสำคัญ
        Dim Note As String                     '007 หมายเหตุ
        Friend Approved As Short

        'Variable
        Friend IsRecord As Boolean
        Friend BudgetCode As String                '010 รหัสงบประมาณ
        Friend AccountCode As String               '011 Account Code
        Friend SubAccountCode As String            '012 Sub Account Code
        Friend CostCenterCode As String            '013 Cost Center Code
        Friend CreatedDate As String               '014 สร้างวันที่
        Friend TargetQty As Integer                '015 เป้าหมายสั่งซื้อจำนวน
        Friend TargetAmt As Double                 '016 เป้าหมายสั่งซื้อยอดเงิน
        Friend ActualQty As Integer                '017 สั่งซื้อจริงจำนวน 
        Friend ActualAmt As Double                 '018 สั่งซื้อจริงยอดเงิน
        Friend UseAlway As Short            '019 เปิดโปรถาวร 
        Friend UseStartDate As String              '020 วันที่เริ่มต้น
        Friend UseEndDate As String                '021 วันที่สิ้นสุด
        Friend Ordering As Integer

    End Structure

#End Region

#Region " Function & Sub "

    ''' <summary>
    ''' Looks up one DiscSeqHeader row by DiscSeq, accepting only rows with Approved = 1, so an
    ''' unapproved sequence reads the same as a missing one. True means the query ran, not that a
    ''' row was found; check rHeader.IsRecord for that. False follows an exception, after a message
    ''' box titled with the method name.
    ''' </summary>
    Friend Function Get_DiscSeqHeader(ByRef rHeader As DiscSeqHeader.HEADER_Row, ByVal iDiscSeq As String) As Boolean

        Try

            sSql = " SELECT DiscSeq,DiscType,BreakBy,DiscFor,FreeItemCode,IsPromotion,PromoStartDate,PromoEndDate,Approved" & _
                   " FROM DiscSeqHeader" & _
                   " WHERE DiscSeq = " & CSQ(iDiscSeq) & _
                   " AND Approved = 1"

            Execute_Reader()

            'Fill data in Dr to datarow

            Select Case LANRERO.Use_Connection_Type.ToUpper
                ' ToUpper makes the match case-insensitive, so odbc or Odbc in the setting also
                ' enter this branch.
                Case "ODBC"
                    ' A single Read takes the first matching row, and any further matches are
                    ' ignored.
                    If Odbc_Dr.Read = True Then
                        rHeader.IsRecord = True
                        rHeader.DiscSeq = iDiscSeq
                        rHeader.DiscType = CV.String(Odbc_Dr.Item("DiscType"))
                        rHeader.Priority = CV.Integer(Odbc_Dr.Item("DiscType"))
                        rHeader.BreakBy = CV.String(Odbc_Dr.Item("BreakBy"))
                        rHeader.DiscFor = CV.String(Odbc_Dr.Item("DiscFor"))
                        rHeader.Description = CV.String(Odbc_Dr.Item("FreeItemCode"))
                        rHeader.IsPromotion = CV.String(Odbc_Dr.Item("IsPromotion"))
                        rHeader.PromoStartDate = CV.String(Odbc_Dr.Item("PromoStartDate"))
                        rHeader.PromoEndDate = CV.String(Odbc_Dr.Item("PromoEndDate"))
                        rHeader.Approved = CV.Bit(Odbc_Dr.Item("Approved"))

                    Else
                        ' Every field is reset here, so an rHeader reused from an earlier lookup
                        ' cannot carry old values into the detail readers. The empty BreakBy
                        ' matches neither Q nor A, which later means no threshold filter is
                        ' applied.
                        rHeader.IsRecord = False
                        rHeader.DiscSeq = iDiscSeq
                        rHeader.DiscType = "0"
                        rHeader.Priority = 0
                        rHeader.BreakBy = ""
                        rHeader.DiscFor = ""
                        rHeader.Description = ""
                        rHeader.IsPromotion = "0"
                        rHeader.PromoStartDate = ""
                        rHeader.PromoEndDate = ""
                        rHeader.Approved = 0

                    End If
                    ' The reader is closed on both the found and not-found paths, so the
                    ' connection can run the next Execute_Reader.
                    Odbc_Dr.Close()

            End Select

            'Return value
            Get_DiscSeqHeader = True

        Catch ex As Exception
            'Write error
            Get_DiscSeqHeader = False
            MessageBox.Show(ex.Message, "Get_DiscSeqHeader", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Finds the highest step of rHeader's sequence whose break threshold the order reaches.
    ''' BreakBy Q compares BreakQty with xQty, A compares BreakAmt with xAmount, and any other value
    ''' adds no threshold test, so the top step is returned whatever the order size.
    ''' </summary>
    Friend Function Get_DiscSeqDetail(ByRef rDetail As DiscSeqHeader.DETAIL_Row, ByVal rHeader As DiscSeqHeader.HEADER_Row, ByVal xQty As Integer, ByVal xAmount As Double) As Boolean

        Try

            '001 Select saleqty
            sSql = " SELECT DiscSeq,Promotion,Step,BreakAmt,BreakQty,DiscAmt,DiscPer" & _
                   " ,FreeQty,FreeItemCode,FreeUnitCode,FreeUnitFactor" & _
                   " FROM DiscSeqDetail" & _
                   " WHERE DiscSeq = " & CSQ(rHeader.DiscSeq)

            ' String Equals is a case-sensitive match, so only upper-case Q and A select a filter.
            If rHeader.BreakBy.Equals("Q") Then
                sSql &= " AND BreakQty <= " & xQty
            ElseIf rHeader.BreakBy.Equals("A") Then
                sSql &= " AND BreakAmt <= " & xAmount
            End If

            'Order by
            sSql &= " ORDER BY Step DESC"

            ' Descending Step order plus a single Read picks the highest qualifying step. Example:
            ' steps 1, 2 and 3 with BreakQty 10, 20 and 50, BreakBy Q and xQty 25 leave steps 1
            ' and 2, and step 2 is read. With xQty 5 no row qualifies and IsRecord becomes False.
            ' The choice follows the step number, so it is the largest threshold only when
            ' thresholds rise with Step.
            Execute_Reader()

            'Fill data in Dr to datarow
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read = True Then
                        rDetail.IsRecord = True
                        rDetail.DiscSeq = rHeader.DiscSeq
                        rDetail.Promotion = CV.Bit(Odbc_Dr.Item("Promotion"))
                        rDetail.Step = CV.Short(Odbc_Dr.Item("Step"))
                        rDetail.BreakAmt = CV.Single(Odbc_Dr.Item("BreakAmt"))
                        rDetail.BreakQty = CV.Integer(Odbc_Dr.Item("BreakQty"))
                        rDetail.DiscAmt = CV.Single(Odbc_Dr.Item("DiscAmt"))
                        rDetail.DiscPer = CV.Single(Odbc_Dr.Item("DiscPer"))
                        rDetail.FreeQty = CV.Integer(Odbc_Dr.Item("FreeQty"))
                        rDetail.FreeItemCode = CV.String(Odbc_Dr.Item("FreeItemCode"))
                        rDetail.FreeUnitCode = CV.String(Odbc_Dr.Item("FreeUnitCode"))
                        rDetail.FreeUnitFactor = CV.Single(Odbc_Dr.Item("FreeUnitFactor"))

                    Else
                        ' On a miss only IsRecord and DiscSeq are written, and the other rDetail
                        ' fields keep earlier values, so callers must test IsRecord before using
                        ' them.
                        rDetail.IsRecord = False
                        rDetail.DiscSeq = rHeader.DiscSeq
                    End If
                    Odbc_Dr.Close()

            End Select

            'Return value
            Get_DiscSeqDetail = True

        Catch ex As Exception

            'Write error
            Get_DiscSeqDetail = False
            MessageBox.Show(ex.Message, "Get_DiscSeqDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Reads one exact step of a sequence with no threshold test and no Approved check on the
    ''' header.
    ''' </summary>
    Friend Function Get_DiscSeqDetail(ByRef rDetail As DiscSeqHeader.DETAIL_Row, ByVal xDiscSeq As String, ByVal xStep As Short) As Boolean

        Try

            '001 Select rDetail
            sSql = " SELECT DiscSeq,Promotion,Step,BreakAmt,BreakQty,DiscAmt,DiscPer" & _
                   " ,FreeQty,FreeItemCode,FreeUnitCode,FreeUnitFactor" & _
                   " FROM DiscSeqDetail" & _
                   " WHERE DiscSeq = " & CSQ(xDiscSeq) & _
                   " AND Step = " & xStep
            Execute_Reader()

            'Fill data in Dr to datarow
            Select Case LANRERO.Use_Connection_Type.ToUpper
                Case "ODBC"
                    If Odbc_Dr.Read = True Then
                        rDetail.IsRecord = True
                        rDetail.DiscSeq = xDiscSeq
                        rDetail.Promotion = CV.Bit(Odbc_Dr.Item("Promotion"))
                        rDetail.Step = CV.Short(Odbc_Dr.Item("Step"))
                        rDetail.BreakAmt = CV.Single(Odbc_Dr.Item("BreakAmt"))
                        rDetail.BreakQty = CV.Integer(Odbc_Dr.Item("BreakQty"))
                        rDetail.DiscAmt = CV.Single(Odbc_Dr.Item("DiscAmt"))
                        rDetail.DiscPer = CV.Single(Odbc_Dr.Item("DiscPer"))
                        rDetail.FreeQty = CV.Integer(Odbc_Dr.Item("FreeQty"))
                        rDetail.FreeItemCode = CV.String(Odbc_Dr.Item("FreeItemCode"))
                        rDetail.FreeUnitCode = CV.String(Odbc_Dr.Item("FreeUnitCode"))
                        rDetail.FreeUnitFactor = CV.Single(Odbc_Dr.Item("FreeUnitFactor"))

                    Else
                        rDetail.IsRecord = False
                        ' On a miss, DiscSeq and Step echo the requested key while the remaining
                        ' fields are left unchanged.
                        rDetail.DiscSeq = xDiscSeq
                        rDetail.Step = xStep
                    End If
                    Odbc_Dr.Close()

            End Select

            'Return value
            Get_DiscSeqDetail = True

        Catch ex As Exception

            'Write error
            Get_DiscSeqDetail = False
            MessageBox.Show(ex.Message, "Get_DiscSeqDetail", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' Applies the same BreakBy filter as Get_DiscSeqDetail but loads every qualifying step into
    ''' dsData as table DiscSeqDetail, highest step first, so its first row is the step
    ''' Get_DiscSeqDetail would pick for the same inputs. DiscSeq itself is not among the selected
    ''' columns.
    ''' </summary>
    Friend Function Select_DiscSeqDetail(ByRef dsData As DataSet, ByVal rHeader As DiscSeqHeader.HEADER_Row, ByVal xQty As Integer, ByVal xAmount As Double) As Boolean

        Try

            '001 Select dsData
            sSql = " SELECT Promotion,Step,BreakAmt,BreakQty,DiscAmt,DiscPer" & _
                   " ,FreeQty,FreeItemCode,FreeUnitCode,FreeUnitFactor" & _
                   " FROM DiscSeqDetail" & _
                   " WHERE DiscSeq = " & CSQ(rHeader.DiscSeq)

            ' With the thresholds from the earlier example and xAmount ignored under Q, an xQty of
            ' 50 returns all three steps, with step 3 first.
            If rHeader.BreakBy.Equals("Q") Then
                sSql &= " AND BreakQty <= " & xQty
            ElseIf rHeader.BreakBy.Equals("A") Then
                sSql &= " AND BreakAmt <= " & xAmount
            End If
            sSql &= " ORDER BY Step DESC"

            Fill_DataSet(dsData, "DiscSeqDetail")

            'Return value
            Select_DiscSeqDetail = True

        Catch ex As Exception
            ' No message box is shown here; the caller learns of the failure only from the False
            ' result.
            Select_DiscSeqDetail = False
        End Try

    End Function

#End Region

End Class
