' Turns the one-time customer on a sales document into a regular customer record with OneTime set
' to 0, then updates its trip group membership, its trip schedule and its photos.
' Save_All_Customer drives the flow: it either creates a customer with a number from
' Checking_Running_CustNo or edits a matched existing customer, then calls Update_TripGroupMember
' and Update_TripSchedule. Photos pass through three steps in a fixed order: Show_Picture loads
' copies already on the server, Show_Picture_CustomerPhoto overrides them with photos taken on the
' sales document, and Upload_Image sends only images whose Tag is non-empty. The form fields
' PhotoPath_BackOffice and PhotoPath_BackOffice_value3 are loaded here and read by the photo
' methods.
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports System.Net
Imports System.Collections.Specialized
Imports C1.Win.C1FlexGrid

Partial Public Class frmViewTransaction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' OneTimeGrid double-clicks trigger this button through PerformClick, so both paths run the
    ''' same click handler.
    ''' </summary>
    Friend WithEvents btnSavetoCustomer As System.Windows.Forms.Button

#Region "GoogleMap"

    ''' <summary>
    ''' Returns True when a customer record was added or edited, and passes the resulting customer
    ''' number back through _ref_custno. It returns False when the document has no one-time row,
    ''' when no running number can be produced, or when the matched customer cannot be read back. An
    ''' exception shows a message box and also yields False. The trip-group and photo steps run only
    ''' after a successful save, and their return values are not checked.
    ''' </summary>
    Private Function Save_All_Customer(ByVal _salesno As String,
                                       ByVal _docno As String,
                                       ByRef _ref_custno As String) As Boolean
        Dim Result As Boolean = False
        Dim CustObj As New Customer
        Dim CustNoDataSet As New DataSet
        Dim CustomerDataSet As New DataSet
        Dim iIsCreateNew As Boolean = True
        ' Stays "0" unless a new customer is needed; the string from Get_Customer_Auto_Running
        ' chooses the numbering mode in Checking_Running_CustNo.
        Dim Customer_Auto_Run_CustNo_byKey As String = "0" '1:CustNoPrefix
        ' Filled field by field in either branch, then read again for the trip group and schedule
        ' updates.
        Dim iCust As Customer.CustomerType = Nothing
        ' Holds the customer's group code from before this save. It stays empty for a new
        ' customer, and Update_TripGroupMember ignores it when CreateNew is True.
        Dim TripGroupCode As String = ""

        Try

            ' Both settings must be loaded before the photo methods run, because Show_Picture and
            ' Show_Picture_CustomerPhoto test these fields and build their URLs from them.
            SysConfObj.Get_SystemConfig_Value1_String("PhotoPath_BackOffice", PhotoPath_BackOffice)
            SysConfObj.Get_SystemConfig_Value3_String("PhotoPath_BackOffice", PhotoPath_BackOffice_value3)

            'สร้าง  variable มารับ table dataset

            '############ Get OneTimeCustomer 
            CustObj.Select_OneTime(CustNoDataSet, _salesno, _docno)

            ' Only the first one-time row is used; with no rows everything is skipped and the
            ' function returns False.
            If CustNoDataSet.Tables(0).Rows.Count > 0 Then

                Dim rCust As DataRow = CustNoDataSet.Tables(0).Rows(0)

                Dim PayType As String = "CA"
                ' The pay type string is tested by suffix and prefix below. For example, "OBCR"
                ' gives a new customer PayType "CR" and BusinessType "OB", while "CA" gives "CA"
                ' and "VS".
                PayType = CustObj.Get_OneTime_PayType(_salesno, _docno)

                ' Looks for a stored customer matching name, first address line, tumbol and amphur
                ' code, so a repeat one-time buyer is merged into that record instead of being
                ' added twice.
                Dim ExistingCustNo As String = CustObj.get_Exists_Customer(CV.String(rCust("CustName")),
                                                                           CV.String(rCust("Addr1")),
                                                                           CV.String(rCust("Tumbol")), CV.String(rCust("AmphurCode")))
                ' With no match, the number falls back to the RefCustNo on the one-time row, which
                ' may itself be empty.
                If ExistingCustNo.Equals("") Then
                    _ref_custno = CV.String(rCust("RefCustNo"))
                Else
                    _ref_custno = ExistingCustNo
                End If

                ' A number that belongs to a customer still flagged as one-time is discarded, so a
                ' fresh number is issued instead.
                If CustObj.Exist_Customer_OneTime(_ref_custno) = True Then
                    _ref_custno = ""
                End If

                If _ref_custno.Equals("") Then
                    iIsCreateNew = True
                Else
                    iIsCreateNew = False
                End If

                '############ Creating New One Time Customer.

                If iIsCreateNew Then

                    ' The running-number key is looked up for the branch of the one-time row; "0"
                    ' or an empty result aborts the save before anything is written.
                    Customer_Auto_Run_CustNo_byKey = CustObj.Get_Customer_Auto_Running(CV.String(rCust("BranchCode")))

                    If Customer_Auto_Run_CustNo_byKey = "0" Or Customer_Auto_Run_CustNo_byKey = "" Then

                        Result = False
                        Exit Function
                    Else
                        ' An empty string from Checking_Running_CustNo means the last number could
                        ' not be read or formatted, so the function returns False before any
                        ' record is written.
                        _ref_custno = Checking_Running_CustNo(CustObj, Customer_Auto_Run_CustNo_byKey)
                        If _ref_custno = "" Then
                            Result = False
                            Exit Function
                        End If
                    End If
                    ' New customers start with no previous group, so Update_TripGroupMember only
                    ' adds them to the group named on the one-time row.
                    TripGroupCode = ""
                    iCust.CustNo = _ref_custno
                    iCust.CustName = CV.String(rCust("CustName"))
                    iCust.ShopTypeCode = CV.String(rCust("ShopTypeCode"))
                    iCust.GroupCode = CV.String(rCust("TripGroupCode"))
                    iCust.Contact1 = ""
                    iCust.Contact2 = ""
                    iCust.ProvCode = CV.String(rCust("ProvCode"))
                    iCust.AmphurCode = CV.String(rCust("AmphurCode"))
                    iCust.Tumbol = CV.String(rCust("Tumbol"))
                    iCust.Addr1 = CV.String(rCust("Addr1"))
                    iCust.Addr2 = CV.String(rCust("Addr2"))
                    iCust.Postcode = CV.String(rCust("Postcode"))
                    iCust.Phone = CV.String(rCust("Tel"))
                    iCust.Email = ""
                    ' New customers take both coordinates straight from the one-time row, even
                    ' when empty. The edit branch instead keeps the stored values in that case.
                    iCust.Latitude = CV.String(rCust("Latitude"))
                    iCust.Longtitude = CV.String(rCust("Longitude"))

                    If PayType.EndsWith("CQ") Then
                        iCust.PayType = "CQ"
                    ElseIf PayType.EndsWith("CR") Then
                        iCust.PayType = "CR"
                    Else
                        iCust.PayType = "CA"
                    End If

                    ' Account fields start at zero and Status at "1"; OneTime is written as 0 here
                    ' and in the edit branch alike.
                    iCust.Term = 0
                    iCust.Limit = 0
                    iCust.Balance = 0
                    iCust.Status = "1"
                    iCust.OneTime = 0
                    If PayType.StartsWith("OB") Then
                        iCust.BusinessType = "OB"
                    Else
                        iCust.BusinessType = "VS"
                    End If
                    iCust.AreaCode = ""
                    iCust.RegionCode = ""
                    iCust.TemporaryBill = 0
                    iCust.Value2 = "1"
                    iCust.CompanyID = CV.String(rCust("CompanyID"))
                    iCust.BranchCode = CV.String(rCust("BranchCode"))
                    iCust.TaxID = CV.String(rCust("TaxID"))
                    iCust.TaxBranchID = CV.String(rCust("TaxBranchID"))
                    iCust.Value1 = ""
                    ' IsImage is set to 1 before any photo has been found or uploaded.
                    iCust.IsImage = 1
                    CustObj.AddCustomer(iCust)

                    Result = True

                Else
                    ' The edit branch merges two sources. Name, address, phone, trip group,
                    ' company, branch and tax data come from the one-time row. Contacts, email,
                    ' account terms and classification are kept from the stored customer.
                    CustomerDataSet = CustObj.GetCustomerByCustNo(_ref_custno)

                    ' If the matched customer cannot be read back, Result stays False and nothing
                    ' is edited.
                    If CustomerDataSet.Tables(0).Rows.Count > 0 Then

                        Dim rCustomer As DataRow = CustomerDataSet.Tables(0).Rows(0)

                        ' The stored group code is captured before GroupCode is replaced with the
                        ' one-time row's TripGroupCode, so a group change can be detected later.
                        TripGroupCode = CV.String(rCustomer("GroupCode"))
                        iCust.CustNo = _ref_custno
                        iCust.CustName = CV.String(rCust("CustName"))
                        iCust.ShopTypeCode = CV.String(rCust("ShopTypeCode"))
                        iCust.GroupCode = CV.String(rCust("TripGroupCode"))
                        iCust.Contact1 = CV.String(rCustomer("Contact1"))
                        iCust.Contact2 = CV.String(rCustomer("Contact2"))
                        iCust.ProvCode = CV.String(rCust("ProvCode"))
                        iCust.AmphurCode = CV.String(rCust("AmphurCode"))
                        iCust.Tumbol = CV.String(rCust("Tumbol"))
                        iCust.Addr1 = CV.String(rCust("Addr1"))
                        iCust.Addr2 = CV.String(rCust("Addr2"))
                        iCust.Postcode = CV.String(rCust("Postcode"))
                        iCust.Phone = CV.String(rCust("Tel"))
                        iCust.Email = CV.String(rCustomer("Email"))
                        ' Stored coordinates are kept unless the one-time row supplies non-empty
                        ' ones. For example, an empty Latitude on the row keeps the stored value,
                        ' while "13.75" replaces it.
                        iCust.Latitude = CV.String(rCustomer("Latitude"))
                        iCust.Longtitude = CV.String(rCustomer("Longtitude"))

                        If CV.String(rCust("Latitude")).Length > 0 Then
                            iCust.Latitude = CV.String(rCust("Latitude"))
                        End If
                        If CV.String(rCust("Longitude")).Length > 0 Then
                            iCust.Longtitude = CV.String(rCust("Longitude"))
                        End If
                        ' When editing, pay type, business type and the other account settings are
                        ' not taken from the one-time document, unlike in the new-customer branch.
                        iCust.PayType = CV.String(rCustomer("PayType"))

                        iCust.Term = CV.Integer(rCustomer("Term"))
                        iCust.Limit = CV.Double(rCustomer("Limit"))
                        iCust.Balance = CV.Double(rCustomer("Balance"))
                        iCust.Status = CV.String(rCustomer("Status"))
                        iCust.OneTime = 0
                        iCust.BusinessType = CV.String(rCustomer("BusinessType"))
                        iCust.AreaCode = CV.String(rCustomer("AreaCode"))
                        iCust.RegionCode = CV.String(rCustomer("RegionCode"))
                        iCust.TemporaryBill = CV.Integer(rCustomer("TemporaryBill"))
                        iCust.Value2 = CV.String(rCustomer("Value2"))
                        iCust.CompanyID = CV.String(rCust("CompanyID"))
                        iCust.BranchCode = CV.String(rCust("BranchCode"))
                        iCust.TaxID = CV.String(rCust("TaxID"))
                        iCust.TaxBranchID = CV.String(rCust("TaxBranchID"))
                        iCust.Value1 = CV.String(rCustomer("Value1"))
                        iCust.IsImage = 1
                        CustObj.EditCustomer(iCust)
                        Result = True

                    End If

                End If

                ' Only the edit branch reaches this point with False, when the stored customer was
                ' not found; the create branch exits earlier on its failures.
                If Result = False Then
                    Return False
                End If

                ' Runs after the customer record is saved so the membership refers to an existing
                ' customer number. In both branches iCust.GroupCode is the one-time row's
                ' TripGroupCode.
                Update_TripGroupMember(iIsCreateNew, TripGroupCode, iCust.GroupCode, iCust.CustNo)

                ' Marks the schedule of the new group only; the old group's schedule is not
                ' touched here.
                Update_TripSchedule(iCust.GroupCode)

                ' สร้าง Picture 

                Dim _image1 As Image  '=** Customer Photo 1 
                _image1 = Nothing
                Dim _image2 As Image  '=** Customer Photo 2
                _image2 = Nothing

                ' Order matters. Show_Picture loads server copies with empty Tags, then
                ' Show_Picture_CustomerPhoto may overwrite either slot with a sales photo tagged
                ' with its URL. Upload_Image sends only images with non-empty Tags, so server
                ' copies are not sent again.
                Show_Picture(_ref_custno, _image1, _image2)
                ' Photo lookup uses the one-time row's RefCustNo, which can differ from
                ' _ref_custno when an existing customer was matched or a new number was issued.
                Show_Picture_CustomerPhoto(_salesno, _docno, CV.String(rCust("RefCustNo")), _image1, _image2)
                Upload_Image(_ref_custno, _image1, _image2)


            End If
        Catch ex As Exception
            Result = False
            MessageBox.Show("ERROR : " & ex.Message, "Save_All_Customer", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Builds the next customer number from the last one issued. With key "1" the last number is
    ''' numeric only: "0042" becomes 43 and is formatted with mask "0000" to "0043". Any other key
    ''' is a prefix: key "CS-" with last "CS-0009" gives "0009", then 10, then "CS-0010". Returns ""
    ''' when the last number is empty or any step throws. The mask pads but does not cut, so "9999"
    ''' becomes "10000".
    ''' </summary>
    Private Function Checking_Running_CustNo(ByRef CustObj As Customer, ByVal Customer_Auto_Run_CustNo_byKey As String) As String

        Dim RefCustPrefix As String = "" '#CS-,0001
        Dim RefCustNumber As String = ""
        Dim RefCustStartNo As Integer = 0
        Dim RefCustString As String = ""
        Dim RefCustNo As String = ""

        Try

            RefCustString = CustObj.Get_CustNo_AutoRun(Customer_Auto_Run_CustNo_byKey)

            If RefCustString = "" Then
                MessageBox.Show("Error with 'CustNo Running' last number.", "CustNo Auto Running", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return ""
            End If

            Select Case Customer_Auto_Run_CustNo_byKey
                Case "1" 'Custno Prefix

                    RefCustPrefix = ""
                    RefCustStartNo = CV.Integer(RefCustString)
                    RefCustStartNo = RefCustStartNo + 1
                    ' The mask is rebuilt as zeros of the numeric part's length, so the new number
                    ' keeps the same width and leading zeros.
                    RefCustNumber = StrDup(RefCustString.Length, "0")

                Case Else

                    RefCustPrefix = Customer_Auto_Run_CustNo_byKey
                    ' Everything after the prefix's length is parsed, so the last number is
                    ' expected to begin with the key text.
                    RefCustNumber = RefCustString.Substring(RefCustPrefix.Length)
                    RefCustStartNo = CV.Integer(RefCustNumber)
                    RefCustStartNo = RefCustStartNo + 1
                    RefCustNumber = StrDup(RefCustNumber.Length, "0")

            End Select

            ' A zero mask pads on the left; for example, 7 with "000" gives "007".
            RefCustNo = RefCustPrefix & Format(RefCustStartNo, RefCustNumber)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Checking_Running_CustNo")
        End Try

        Return RefCustNo

    End Function

    ''' <summary>
    ''' Loads the customer's existing server photos: &lt;custno&gt;.&lt;ext&gt; into _image1 and
    ''' &lt;custno&gt;-1.&lt;ext&gt; into _image2, trying jpg, jpeg and png in that order. Each hit
    ''' sets Tag to "" so that Upload_Image skips it. Nothing happens unless PhotoPath_BackOffice is
    ''' non-empty and starts with "http".
    ''' </summary>
    Private Sub Show_Picture(ByVal _custno As String, ByRef _image1 As Image, ByRef _image2 As Image)

        If (PhotoPath_BackOffice.Trim.Length <> 0) Then
            If (PhotoPath_BackOffice.StartsWith("http")) Then
                Cursor.Current = Cursors.WaitCursor

                Try

                    ' A later extension that downloads from the main path replaces an earlier hit,
                    ' so png wins over jpg when both exist there.
                    Dim extension() As String = {"jpg", "jpeg", "png"}
                    Dim URL As String = ""
                    Dim webClient As New System.Net.WebClient

                    For Each ext As String In extension

                        Try
                            URL = PhotoPath_BackOffice & "/customer/" & _custno & "." & ext
                            ' A missing file at a URL is expected; the empty Catch lets the
                            ' fallback source and the next extension be tried.
                            Dim bytes As Byte() = webClient.DownloadData(URL)
                            Dim ms As New MemoryStream(bytes)
                            Dim img As Bitmap = System.Drawing.Bitmap.FromStream(ms)
                            _image1 = img
                            _image1.Tag = ""
                        Catch ex As Exception

                        Finally
                            ' The fallback, built from the first LANRERO.ServerURL entry and
                            ' LANRERO.DB_DATABASE, is tried only while the slot is still empty.
                            ' Once any extension has filled the slot, the fallback is skipped for
                            ' the rest of the loop.
                            If (_image1 Is Nothing) = True Then
                                Try
                                    URL = LANRERO.ServerURL(0) & "/smartsales/images/" & LANRERO.DB_DATABASE & "/customer/" & _custno & "." & ext
                                    Dim bytes As Byte() = webClient.DownloadData(URL)
                                    Dim ms As New MemoryStream(bytes)
                                    Dim img As Bitmap = System.Drawing.Bitmap.FromStream(ms)
                                    _image1 = img
                                    _image1.Tag = ""
                                Catch ex As Exception

                                End Try
                            End If
                        End Try

                        Try
                            URL = PhotoPath_BackOffice & "/customer/" & _custno & "-1." & ext
                            Dim bytes As Byte() = webClient.DownloadData(URL)
                            Dim ms As New MemoryStream(bytes)
                            Dim img As Bitmap = System.Drawing.Bitmap.FromStream(ms)
                            _image2 = img
                            _image2.Tag = ""
                        Catch ex As Exception

                        Finally
                            If (_image2 Is Nothing) = True Then
                                Try
                                    URL = LANRERO.ServerURL(0) & "/smartsales/images/" & LANRERO.DB_DATABASE & "/customer/" & _custno & "-1." & ext
                                    Dim bytes As Byte() = webClient.DownloadData(URL)
                                    Dim ms As New MemoryStream(bytes)
                                    Dim img As Bitmap = System.Drawing.Bitmap.FromStream(ms)
                                    _image2 = img
                                    _image2.Tag = ""
                                Catch ex As Exception

                                End Try
                            End If
                        End Try

                        ' Keeps the form responsive between the blocking downloads made for each
                        ' extension.
                        Application.DoEvents()

                    Next

                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message, "Show_Picture", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Finally
                    Cursor.Current = Cursors.Default
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the photo slots from pictures recorded for this sales document and customer: rows with
    ''' Seq 1 go to _image1, rows with Seq 2 go to _image2, and other Seq values are ignored. Each
    ''' photo is tried first under PhotoPath_BackOffice/sales/&lt;salesno&gt;/&lt;PhotoName&gt;,
    ''' then under PhotoPath_BackOffice_value3 followed by the name. A found photo passes through
    ''' CV.ResizeImage with a 400 by 400 size and gets its URL as Tag. A slot with no found photo
    ''' keeps what Show_Picture put there.
    ''' </summary>
    Private Sub Show_Picture_CustomerPhoto(ByVal _salesno As String,
                                           ByVal _docno As String,
                                           ByVal _custno As String,
                                           ByRef _image1 As Image,
                                           ByRef _image2 As Image)

        If (PhotoPath_BackOffice.Trim.Length <> 0) Then

            If (PhotoPath_BackOffice.StartsWith("http")) Then

                Dim CusPhoto As New CustomerPhoto
                Dim CusPhotoDataSet As New DataSet
                ' Rows are read from a table named "CustomerPhoto". Errors inside the row loop are
                ' swallowed, but a failure in this call itself is not caught in this method.
                CusPhoto.select_CustomerPhoto(CusPhotoDataSet, _salesno, _custno, _docno)

                Dim webClient As New System.Net.WebClient
                Dim img As Bitmap
                Dim URL As String
                Try
                    For Each r As DataRow In CusPhotoDataSet.Tables("CustomerPhoto").Rows

                        Dim Seq = CV.Integer(r("Seq"))
                        Dim PhotoName = CV.String(r("PhotoName"))

                        If (Seq.Equals(1)) Then

                            If (PhotoPath_BackOffice.StartsWith("http")) OrElse (PhotoPath_BackOffice.StartsWith("www")) Then

                                Try
                                    URL = PhotoPath_BackOffice & "/sales/" & _salesno & "/" & PhotoName
                                    ' A failed download or unreadable image leaves img as Nothing,
                                    ' which makes the Finally block try the second location.
                                    img = System.Drawing.Bitmap.FromStream(New IO.MemoryStream(webClient.DownloadData(URL)))

                                Catch ex As Exception
                                    img = Nothing
                                Finally

                                    If (img Is Nothing) Then
                                        Try
                                            ' The second URL joins PhotoPath_BackOffice_value3
                                            ' directly to the photo name, so any separator must
                                            ' come from the setting's value.
                                            URL = PhotoPath_BackOffice_value3 & PhotoName
                                            img = System.Drawing.Bitmap.FromStream(New IO.MemoryStream(webClient.DownloadData(URL)))

                                        Catch ex As Exception
                                            img = Nothing
                                        Finally
                                            If (img IsNot Nothing) Then
                                                Dim ReImage As System.Drawing.Image = CV.ResizeImage(img, New Size(400, 400), True)
                                                _image1 = ReImage
                                                ' Tag records the URL that worked; a non-empty Tag
                                                ' is what makes Upload_Image send this image.
                                                _image1.Tag = URL
                                            End If
                                        End Try

                                    Else
                                        Dim ReImage As System.Drawing.Image = CV.ResizeImage(img, New Size(400, 400), True)
                                        _image1 = ReImage
                                        _image1.Tag = URL
                                    End If

                                End Try

                            Else

                                If (img IsNot Nothing) Then
                                    _image1 = Image.FromFile(PhotoPath_BackOffice & "/sales/" & _salesno & "/" & PhotoName)
                                    _image1.Tag = PhotoPath_BackOffice & PhotoName
                                End If

                            End If

                        ElseIf (Seq.Equals(2)) Then

                            ' Same two-location lookup as Seq 1, writing to _image2 instead.
                            If (PhotoPath_BackOffice.StartsWith("http")) OrElse (PhotoPath_BackOffice.StartsWith("www")) Then

                                Try
                                    URL = PhotoPath_BackOffice & "/sales/" & _salesno & "/" & PhotoName
                                    img = System.Drawing.Bitmap.FromStream(New IO.MemoryStream(webClient.DownloadData(URL)))

                                Catch ex As Exception
                                    img = Nothing
                                Finally

                                    If (img Is Nothing) Then
                                        Try
                                            URL = PhotoPath_BackOffice_value3 & PhotoName
                                            img = System.Drawing.Bitmap.FromStream(New IO.MemoryStream(webClient.DownloadData(URL)))

                                        Catch ex As Exception
                                            img = Nothing
                                        Finally
                                            If (img IsNot Nothing) Then
                                                Dim ReImage As System.Drawing.Image = CV.ResizeImage(img, New Size(400, 400), True)
                                                _image2 = ReImage
                                                _image2.Tag = URL
                                            End If
                                        End Try

                                    Else
                                        Dim ReImage As System.Drawing.Image = CV.ResizeImage(img, New Size(400, 400), True)
                                        _image2 = ReImage
                                        _image2.Tag = URL
                                    End If


                                End Try

                            Else

                                If (img IsNot Nothing) Then
                                    _image2 = Image.FromFile(PhotoPath_BackOffice & "/sales/" & _salesno & "/" & PhotoName)
                                    _image2.Tag = PhotoPath_BackOffice & PhotoName
                                End If

                            End If

                        End If

                        ' Lets the UI process messages between rows.
                        Application.DoEvents()
                    Next
                Catch ex As Exception

                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' For each slot with a non-empty Tag, posts form fields Company, Type, FName and Image to the
    ''' LANRERO.ServerURL servers in order, stopping at the first reply that starts with "true". The
    ''' names &lt;custno&gt;.png and &lt;custno&gt;-1.png match the files Show_Picture looks for.
    ''' The Image field is the string from CV.ImageToBase64 with Jpeg format. Returns True when
    ''' nothing needs uploading; otherwise the result is the outcome of the second image when it was
    ''' attempted, else of the first.
    ''' </summary>
    Private Function Upload_Image(ByVal _custno As String,
                                  ByVal _image1 As Image,
                                  ByVal _image2 As Image) As Boolean

        Dim Result As Boolean = False

        Try

            ' Starts as True so the method reports success when neither slot needs uploading.
            Result = True

            Try
                ' A slot that is Nothing throws here. The empty Catch absorbs this, so the second
                ' slot is still handled.
                If Not (_image1.Tag.ToString.Equals("")) Then
                    Using client = New WebClient()

                        Dim skuString As String = ""
                        skuString = CV.ImageToBase64(_image1, System.Drawing.Imaging.ImageFormat.Jpeg)

                        Dim reqparm As New System.Collections.Specialized.NameValueCollection From {
                            {"Company", LANRERO.DB_DATABASE},
                            {"Type", "customer"},
                            {"FName", _custno & ".png"},
                            {"Image", skuString}}

                        ' A reply that does not start with "true" moves on to the next server; if
                        ' every server fails, Result ends as False.
                        For Each serverurl As String In LANRERO.ServerURL
                            Dim responsebytes As Byte() = client.UploadValues(serverurl & "/smartsales/uploadimage.php", "POST", reqparm)
                            Dim responsebody As String = Encoding.UTF8.GetString(responsebytes)
                            If responsebody.StartsWith("true") Then
                                Result = True
                                Exit For
                            Else
                                Result = False
                                Application.DoEvents()
                            End If
                        Next

                    End Using
                End If

            Catch ex As Exception

            End Try

            Try
                ' Mirrors the first block for the second photo, and its outcome overwrites Result
                ' from the first block.
                If Not (_image2.Tag.ToString.Equals("")) Then
                    Using client = New WebClient()

                        Dim skuString As String = ""
                        skuString = CV.ImageToBase64(_image2, System.Drawing.Imaging.ImageFormat.Jpeg)

                        Dim reqparm As New System.Collections.Specialized.NameValueCollection From {
                            {"Company", LANRERO.DB_DATABASE},
                            {"Type", "customer"},
                            {"FName", _custno & "-1.png"},
                            {"Image", skuString}}

                        For Each serverurl As String In LANRERO.ServerURL
                            Dim responsebytes As Byte() = client.UploadValues(serverurl & "/smartsales/uploadimage.php", "POST", reqparm)
                            Dim responsebody As String = Encoding.UTF8.GetString(responsebytes)
                            If responsebody.StartsWith("true") Then
                                Result = True
                                Exit For
                            Else
                                Result = False
                                Application.DoEvents()
                            End If
                        Next

                    End Using
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception
            Result = False
            Exit Function
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Places a customer in the group NEW_TripGroupCode. For an existing customer whose group
    ''' changed, the old membership row is deleted first; the delete is skipped for a new customer.
    ''' An existing membership in the new group keeps its SeqNo, and otherwise SeqNo comes from
    ''' Get_Max_Member for that group. Returns the save result, or False with a message box on an
    ''' exception.
    ''' </summary>
    Private Function Update_TripGroupMember(ByVal CreateNew As Boolean,
                                            ByVal OLD_TripGroupCode As String,
                                            ByVal NEW_TripGroupCode As String,
                                            ByVal iCustNo As String) As Boolean

        Dim Result As Boolean
        Dim TripGroupMemberObj As New TripGroupMember
        Dim xTripGroupMember As TripGroupMember.TripGroupMemberType

        Try

            '-------------  Clear Old Member
            If CreateNew = False Then
                If OLD_TripGroupCode.Equals(NEW_TripGroupCode) = False Then
                    TripGroupMemberObj.Delete_TripGroupMember(OLD_TripGroupCode, iCustNo)
                End If
            End If


            ' xTripGroupMember is filled by reference; IsRecord tells whether this customer
            ' already has a row in the new group.
            TripGroupMemberObj.Get_TripGroupMember(xTripGroupMember, NEW_TripGroupCode, iCustNo)
            If xTripGroupMember.IsRecord = False Then
                xTripGroupMember.SeqNo = TripGroupMemberObj.Get_Max_Member(NEW_TripGroupCode)
            End If
            xTripGroupMember.GroupCode = NEW_TripGroupCode
            xTripGroupMember.CustNo = iCustNo
            Result = TripGroupMemberObj.Save_TripGroupMember(xTripGroupMember)

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Update_TripGroupMember", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Save_All_Customer calls this with the customer's new group code after the membership update.
    ''' It returns the result of Update_TripSchedule_last_modified, or False with a message box on
    ''' an exception.
    ''' </summary>
    Private Function Update_TripSchedule(ByVal xTripGroupCode As String) As Boolean

        Dim Result As Boolean

        Dim TripScheduleObj As New TripSchedule


        Try

            Result = TripScheduleObj.Update_TripSchedule_last_modified(xTripGroupCode)

        Catch ex As Exception
            Result = False
            MessageBox.Show(ex.Message, "Update_TripSchedule", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return Result

    End Function
#End Region


    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Create_File_GoogleMaps()
    End Sub

    ''' <summary>
    ''' Double-clicking the grid runs the save button's click handler, and any exception raised by
    ''' it is discarded here.
    ''' </summary>
    Private Sub OneTimeGrid_DoubleClick(sender As Object, e As EventArgs) Handles OneTimeGrid.DoubleClick
        Try
            btnSavetoCustomer.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

End Class
