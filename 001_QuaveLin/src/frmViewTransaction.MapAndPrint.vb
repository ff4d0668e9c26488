' Handles the transaction viewer's map, printing and customer-conversion actions. Clicking a grid
' row stores the chosen customer and coordinates. Create_File_GoogleMaps builds an HTML page with
' embedded JavaScript data arrays and marker logic and writes it to disk. The print button reads
' the current OrderHeaderGrid row, picks a Crystal Reports layout from Use_35Invoice_Print_Format,
' gets the header title from read_header_bill and previews the report. The save-all button turns
' one-time customers into regular customers, moves their documents, then reloads the three grids.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Text
Imports Newtonsoft.Json
Imports System.IO

Partial Public Class frmViewTransaction
    Inherits System.Windows.Forms.Form

#Region "Region 01: Shared Variables"
    ''' <summary>
    ''' Passed to the invoice report as the Pnt_Mid and Pnt_Full parameters in Print_Invoice; the
    ''' next field is Pnt_Full.
    ''' </summary>
    Dim Use_Print_Amphur_Province As String
    Dim Use_PrintPrefixAddress As String

#End Region

    ''' <summary>
    ''' Reads the clicked row through late binding, so sender must expose RowSel and Item(row,
    ''' column name); a missing column or invalid row ends up in the Catch, which shows a message.
    ''' </summary>
    Private Sub WorkingGrid_Click(sender As Object, e As EventArgs) Handles WorkingGrid.Click
        Try
            SelectedCustomer = sender.Item(sender.RowSel, "CustNo")
            SelectedLatitude = sender.Item(sender.RowSel, "ColAuditLatitude")
            SelectedLongitude = sender.Item(sender.RowSel, "ColAuditLongitude")
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Selected Location")
        End Try
    End Sub 'WorkingGrid_Click

    ''' <summary>
    ''' Does the same as WorkingGrid_Click but reads the sales-plan coordinate columns, so the last
    ''' grid clicked decides the selected location.
    ''' </summary>
    Private Sub SalesPlanGrid_Click(sender As Object, e As EventArgs) Handles SalesPlanGrid.Click
        Try
            SelectedCustomer = sender.Item(sender.RowSel, "CustNo")
            SelectedLatitude = sender.Item(sender.RowSel, "ColSalePlanLatitude")
            SelectedLongitude = sender.Item(sender.RowSel, "ColSalePlanLongitude")
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Selected Location")
        End Try
    End Sub 'SalesPlanGrid_Click

    ''' <summary>
    ''' Writes a self-contained map page to GIS\customerlocation.html under the startup folder.
    ''' Errors while building the text or writing the file show a message.
    ''' </summary>
    Private Function Create_File_GoogleMaps() As Boolean
        Dim JsonText As String = ""
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim content As String = ""
            ' A location row is [title, latitude, longitude, zIndex, unused here, name text,
            ' category key]; the page script matches index 6 against categorys[j][3] to place the
            ' marker under a shop type.
            content &= "['CustNo: xname1','8.87116983627955','98.35108215301942',1,1,'CustName: xCustName','xshoptype xregion '],"

            JsonText = ""
            JsonText &= "<html xmlns='http://www.w3.org/1999/xhtml'>" & vbCrLf
            JsonText &= "<head profile='http://gmpg.org/xfn/11'>" & vbCrLf
            JsonText &= "<meta http-equiv='Content-Type' content='text/html; charset=utf-8'>" & vbCrLf
            JsonText &= "<title>Google Maps Multiple Markers</title>" & vbCrLf
            JsonText &= "<script type='text/javascript' src='http://maps.google.com/maps/api/js?sensor=false'></script>" & vbCrLf
            JsonText &= "</head>" & vbCrLf

            JsonText &= "<style type=""text/css"">" & vbCrLf
            JsonText &= "#map_canvas {" & vbCrLf
            JsonText &= "width:1100px;" & vbCrLf
            JsonText &= "height:670px;" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= ".novel{width:220px; height:670px; overflow:auto; border:1px solid silver; font-family: Verdana, Arial, sans serif; font-size: 12px;}" & vbCrLf
            JsonText &= "</style>" & vbCrLf
            JsonText &= "<body>" & vbCrLf
            JsonText &= "<table border=0>" & vbCrLf
            JsonText &= "<tr>" & vbCrLf
            JsonText &= "<td>" & vbCrLf
            JsonText &= "<div id='map' style='width:1100px; height:670px'></div>" & vbCrLf
            JsonText &= "</td>" & vbCrLf
            JsonText &= "<td>" & vbCrLf
            JsonText &= "<div id='side_bar' class='novel'></div>" & vbCrLf
            JsonText &= "</td>" & vbCrLf
            JsonText &= "</tr>" & vbCrLf
            JsonText &= "</table>" & vbCrLf

            JsonText &= "<script type='text/javascript'>" & vbCrLf

            ' Each row ends with a comma, so the last character is removed before the rows go
            ' inside the array brackets; for example "[...]," becomes "[...]". The check keeps an
            ' empty string from taking Substring(0, -1).
            If content.Length > 0 Then
                content = content.Substring(0, content.Length - 1)
            End If

            ' sales rows are [index, region] and categorys rows [index, shop type, region, key]; the
            ' sidebar lists a region's shop types, and a shop type's key is compared with [6].
            JsonText &= " var sales = [[1,'xregion']];" & vbCrLf
            ' The fourth field 'xshoptype xregion ' must match a location's [6] exactly, including
            ' the trailing space, or that location gets no marker or link.
            JsonText &= " var categorys = [[1,'xshoptype','xregion','xshoptype xregion ']];" & vbCrLf
            JsonText &= " var locations = ["
            JsonText &= content
            JsonText &= "];" & vbCrLf

            JsonText &= "var map = new google.maps.Map(document.getElementById('map'), {" & vbCrLf
            JsonText &= "zoom: 6," & vbCrLf
            JsonText &= "center: new google.maps.LatLng(12.725364, 101.1723985)," & vbCrLf
            JsonText &= "mapTypeId: google.maps.MapTypeId.ROADMAP});" & vbCrLf

            JsonText &= "var infowindow = new google.maps.InfoWindow();" & vbCrLf

            JsonText &= "var marker, i,j,z;" & vbCrLf
            JsonText &= "var markers = [];" & vbCrLf
            JsonText &= "var marker = [];" & vbCrLf
            JsonText &= "var category = [];" & vbCrLf
            JsonText &= "var html='<b>Customer Location</b><br/>';" & vbCrLf
            JsonText &= "var detail=[];" & vbCrLf

            ' The sidebar nests three loops: one block per sales region, then one per category in
            ' that region, then one per location whose key matches the category. Each location
            ' gets a hidden marker and a link.
            JsonText &= "for (z = 0; z < sales.length; z++) {  " & vbCrLf
            JsonText &= "html+=""<input type='checkbox' id=""+sales[z][1]+"" onclick='javascript:ExposeList2(this,""+z+"");'>"";" & vbCrLf
            JsonText &= "html+='<b>'+sales[z][1]+'</b><br/>';"
            ' The region's div id is z + "checkdiv" + z, for example "0checkdiv0". ExposeList2
            ' rebuilds the same id from the index it is passed.
            JsonText &= "html+=""<div id=""+z+""checkdiv""+z+"" style='width:200px;height:400px;overflow:auto;border:1px solid blue;display:none'>"";" & vbCrLf
            JsonText &= "for (j = 0; j < categorys.length; j++) {  " & vbCrLf
            JsonText &= "if(sales[z][1]==categorys[j][2]) {  " & vbCrLf
            ' Each category gets one random pin color, shared by all of its markers.
            JsonText &= "var testcolor =randomColor();" & vbCrLf
            JsonText &= "var divname='testdiv'+j;" & vbCrLf

            JsonText &= "html+=""<input type='checkbox' id=""+categorys[j][0]+"" onclick='javascript:ExposeList(this,""+j+"",""+z+"");boxclick(this,""+j+"");'>"";" & vbCrLf
            JsonText &= "html+='<b>'+categorys[j][1]+'</b><br/>';" & vbCrLf
            ' Ids take the form region index + "testdiv" + category index, for example
            ' "0testdiv0". This is the id ExposeList looks up.
            JsonText &= "html+=""<div id=""+z+""testdiv""+j+"" style='width:180px;height:200px;overflow:auto;border:1px solid blue;display:none'>"";" & vbCrLf
            JsonText &= "for (i = 0; i < locations.length; i++) {" & vbCrLf
            JsonText &= "if(categorys[j][3]==locations[i][6]) {  " & vbCrLf

            JsonText &= "marker = new google.maps.Marker({" & vbCrLf
            JsonText &= "position: new google.maps.LatLng(locations[i][1], locations[i][2])," & vbCrLf
            ' The pin icon is a chart-service image URL tinted with the category color. zIndex
            ' comes from locations[i][3], so that number decides which marker is drawn on top.
            JsonText &= "map: map,title:locations[i][0],zIndex:locations[i][3],icon:'http://chart.apis.google.com/chart?chst=d_map_pin_letter&chld=C|'+testcolor+'|000000',details:locations[i][1]" & vbCrLf
            JsonText &= "});" & vbCrLf

            ' Markers start hidden. Only ticking a category checkbox, which calls boxclick and
            ' then show, makes them visible.
            JsonText &= "marker.setVisible(false);" & vbCrLf

            ' markers, detail and the sidebar links all use the location index i, so myclick(i)
            ' reaches the matching marker and text.
            JsonText &= "markers[i] =marker;" & vbCrLf

            JsonText &= "detail[i] = ""<b>"" + locations[i][0] + ""</b> <br/>""+""<b>"" + locations[i][5] + ""</b> <br/>"";" & vbCrLf

            ' The immediately invoked function captures this iteration's marker and i. Without it,
            ' each handler would see the var-scoped values from the end of the loop.
            JsonText &= "google.maps.event.addListener(marker, 'click', (function(marker, i) {" & vbCrLf
            JsonText &= "return function() {" & vbCrLf
            JsonText &= "infowindow.setContent(detail[i]);" & vbCrLf
            JsonText &= "infowindow.open(map, marker);" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= "})(marker, i));" & vbCrLf

            JsonText &= "html += '<a href=""javascript:myclick(' + i + ')"">' + locations[i][0] + '<\/a><br>';" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= "html +='</div>';" & vbCrLf
            JsonText &= "}"
            JsonText &= "}"

            JsonText &= "html +='</div>';" & vbCrLf
            JsonText &= "}"
            JsonText &= "document.getElementById(""side_bar"").innerHTML = html;" & vbCrLf

            ' A sidebar link centres the map on the location and opens the info window on
            ' markers[i] with detail[i].
            JsonText &= "function myclick(i) {" & vbCrLf
            JsonText &= "google.maps.event.trigger(locations[i], 'click');" & vbCrLf
            JsonText &= "map.panTo(new google.maps.LatLng(locations[i][1],locations[i][2]));" & vbCrLf
            JsonText &= "infowindow.setContent(detail[i]);" & vbCrLf
            JsonText &= "infowindow.open(map, markers[i]);" & vbCrLf
            JsonText &= "}" & vbCrLf

            ' category is an index into categorys. show and hide switch visibility on every marker
            ' whose key equals that category's key, and hide also closes any open info window.
            JsonText &= "function show(category) {" & vbCrLf
            JsonText &= "for(var i=0; i<locations.length; i++) {" & vbCrLf
            JsonText &= "if(locations[i][6] == categorys[category][3]) {" & vbCrLf
            JsonText &= "markers[i].setVisible(true);" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= "}" & vbCrLf

            JsonText &= "function hide(category) {" & vbCrLf
            JsonText &= "for(var i=0; i<locations.length; i++) {" & vbCrLf
            JsonText &= "if(locations[i][6] == categorys[category][3]) {" & vbCrLf
            JsonText &= "markers[i].setVisible(false);" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= "infowindow.close();" & vbCrLf
            JsonText &= " }" & vbCrLf

            JsonText &= "function boxclick(box,category) {" & vbCrLf
            JsonText &= "if(box.checked) {" & vbCrLf
            JsonText &= "show(category);" & vbCrLf
            JsonText &= "}else{" & vbCrLf
            JsonText &= "hide(category);" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= "}" & vbCrLf

            ' Unticking a checkbox hides only the list div. It does not hide the category's
            ' markers, which boxclick handles from the same click.
            JsonText &= "function ExposeList(box,category,iZ){ " & vbCrLf
            JsonText &= "if(box.checked){" & vbCrLf
            JsonText &= "document.getElementById(iZ+""testdiv""+category).style.display=""block"";" & vbCrLf
            JsonText &= "}else{" & vbCrLf
            JsonText &= "document.getElementById(iZ+""testdiv""+category).style.display=""none"";" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= "}" & vbCrLf

            JsonText &= "function ExposeList2(box,category){ " & vbCrLf
            JsonText &= "if(box.checked){" & vbCrLf
            JsonText &= "document.getElementById(category+""checkdiv""+category).style.display=""block"";" & vbCrLf
            JsonText &= "}else{" & vbCrLf
            JsonText &= "document.getElementById(category+""checkdiv""+category).style.display=""none"";" & vbCrLf
            JsonText &= "}" & vbCrLf
            JsonText &= "}" & vbCrLf

            ' toString(16) gives text such as "0.a". Padding with six zeros and taking characters
            ' 2 to 7 always yields six hex digits, for example "0.a000000" gives "a00000".
            JsonText &= " function randomColor() { " & vbCrLf & "   var color = (Math.random().toString(16) + ""000000"").substring(2,8)" & vbCrLf & "   return color;" & vbCrLf & " }" & vbCrLf

            JsonText &= "</script>" & vbCrLf
            JsonText &= "</body>" & vbCrLf
            JsonText &= "</html>" & vbCrLf

            Try
                ' FileMode.Create replaces the page on every call. A missing GIS folder or a
                ' locked file reaches the inner Catch, which shows a message.
                Dim FileTarget As String = Application.StartupPath & "\GIS\customerlocation.html"
                ' The file is written as UTF-8 to match the page's meta charset. WriteLine adds
                ' one line break after the closing html tag.
                Using fs As New System.IO.FileStream(FileTarget, FileMode.Create, FileAccess.ReadWrite, FileShare.Write)
                    Using strwrite As New StreamWriter(fs, System.Text.Encoding.UTF8)
                        strwrite.WriteLine(JsonText)
                    End Using
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Create_File_GoogleMaps", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Create_File_GoogleMaps", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs after both success and error, so the wait cursor set at the start never stays
            ' on.
            Cursor.Current = Cursors.Default
        End Try
    End Function 'Create_File_GoogleMaps

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Try
            ' Exceptions thrown by Print_Invoice before its own Try, such as reading a grid with
            ' no current row, are reported here.
            Print_Invoice()
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "Print_Invoice", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Print_Invoice gathers the document's keys from the selected row and picks the layout and
    ''' header text. It then fills report formulas and parameters, sets the database connection and
    ''' opens a preview.
    ''' </summary>
    Private Function Print_Invoice() As Boolean
        Dim rpt As New ReportUtility
        Dim BillCopy As String = ""
        Dim SalesNo As String = ""
        Dim DocNo As String = ""
        Dim InvDate As String = ""
        Dim NetTotal As Double = 0
        Dim VatType As String = ""
        Dim OrderType As String = ""
        Dim DocStatus As String = ""

        With OrderHeaderGrid

            ' All values come from the current row. With no current row this throws before the Try
            ' below, and btnPrint_Click ends it with a message.
            SalesNo = CV.String(.Item("ColSalesNo", .CurrentRow.Index).Value)
            DocNo = CV.String(.Item("ColDocNo", .CurrentRow.Index).Value)
            InvDate = CV.String(.Item("colDocDate", .CurrentRow.Index).Value)
            NetTotal = CV.Double(.Item("ColNetTotal", .CurrentRow.Index).Value)
            VatType = CV.String(.Item("ColVatType", .CurrentRow.Index).Value)
            OrderType = CV.String(.Item("ColOrderType", .CurrentRow.Index).Value)
            DocStatus = CV.String(.Item("ColDocStatus", .CurrentRow.Index).Value)

        End With

        ' Stays False for every format except "yh", so other formats skip the form dialog and the
        ' original/copy question. For those formats BillCopy stays empty.
        Dim chkPrintForm As Boolean = False
        ' For the "yh" format, cancelling the form dialog ends the function without printing.
        ' Choosing the print form skips the original/copy question and leaves BillCopy empty.
        If Use_35Invoice_Print_Format.Equals("yh") Then
            Dim frmprn As New frmSelectPrintForm
            If frmprn.ShowDialog() = Windows.Forms.DialogResult.OK Then
                chkPrintForm = frmprn.Select_PrintForm
                frmprn.Dispose()
                frmprn.Close()
            Else
                frmprn.Dispose()
                frmprn.Close()
                Exit Function
            End If

            If chkPrintForm = False Then
                ' Yes asks read_header_bill for the original-copy title and No for the copy title.
                If MessageBox.Show("Yes = พิมพ์ต้นฉบับ" & vbCrLf & " No = พิมพ์สำเนา", "พิมพ์", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    BillCopy = read_header_bill(True, VatType, OrderType)
                Else
                    BillCopy = read_header_bill(False, VatType, OrderType)
                End If
            End If
        End If

        Try
            ' Closes any report document already held by this ReportUtility before a layout file
            ' is loaded.
            rpt.Report.Close()

            ' Only "yh" has two layouts, chosen by chkPrintForm. Any value other than "yh",
            ' "golden" or "2" falls back to Document_BackOffice.rpt.
            If Use_35Invoice_Print_Format.Equals("yh") Then
                If chkPrintForm Then
                    rpt.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\" & "Document_BackOffice_yh_printform.rpt")
                Else
                    rpt.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\" & "Document_BackOffice_yh.rpt")
                End If
            ElseIf Use_35Invoice_Print_Format.Equals("golden") Then
                rpt.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\" & "Document_BackOffice_golden.rpt")
            ElseIf Use_35Invoice_Print_Format.Equals("2") Then
                rpt.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\" & "Document_BackOffice_2.rpt")
            Else
                rpt.Report.Load(Application.StartupPath & "\Report_New\SummarySalesReport\" & "Document_BackOffice.rpt")
            End If

            rpt.Report.SetParameterValue("Sys_Print_CompanyAddress", Use_Print_CompanyAddress)
            rpt.Report.DataDefinition.FormulaFields.Item("UserID").Text = CSQ(FormMDIMain.UserID)
            rpt.Report.SetParameterValue("Pnt_Mid", Use_Print_Amphur_Province)
            rpt.Report.SetParameterValue("Pnt_Full", Use_PrintPrefixAddress)

            rpt.Report.DataDefinition.FormulaFields("CustomerType").Text = mFunction.CSQ("CA,CQ,CR")
            ' These formula texts are written with quotes already in place, so the report reads
            ' them as string literals.
            rpt.Report.DataDefinition.FormulaFields("StatusC").Text = "'C'"
            rpt.Report.DataDefinition.FormulaFields("StatusP").Text = "'P'"
            rpt.Report.SetParameterValue("Chk_CN", "N")

            rpt.Report.DataDefinition.FormulaFields("GetTitle").Text = CSQ(XpCaption1.Text)
            rpt.Report.DataDefinition.FormulaFields("SalesNo").Text = CSQ(SalesNo)
            rpt.Report.DataDefinition.FormulaFields("FromDate").Text = CSQ(InvDate)
            ' From and To are both set to the same date and document number, so the report's range
            ' covers only the selected document.
            rpt.Report.DataDefinition.FormulaFields("ToDate").Text = CSQ(InvDate)
            rpt.Report.DataDefinition.FormulaFields("FromDocNo").Text = CSQ(DocNo)
            rpt.Report.DataDefinition.FormulaFields("ToDocNo").Text = CSQ(DocNo)
            ' The net total is written out as Thai baht words and wrapped in parentheses for the
            ' amount-in-words line.
            rpt.Report.DataDefinition.FormulaFields("StringMoney").Text = CSQ("(" & DataModule.ThaiBaht(NetTotal) & ")")

            ' A cancelled document (status "C") gets a cancelled marker added to its title. With
            ' an empty BillCopy, the title is just that marker.
            If DocStatus.Equals("C") Then
                BillCopy &= " ( ยกเลิก )"
            End If
            rpt.Report.DataDefinition.FormulaFields("Bill_Header_Title").Text = CSQ(BillCopy)

            ' The connection is applied after all formulas are set and just before the preview,
            ' which runs the report against the configured report server.
            rpt.SetConnection(LANRERO.Use_ReportServerName, LANRERO.Use_ReportDatabaseName, LANRERO.DB_UID, LANRERO.DB_PWD)
            rpt.PreviewReport()
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "View_Report", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function


    ''' <summary>
    ''' Maps the VAT type, order type and copy choice to one of ten system-config keys and returns
    ''' that key's value as the bill title. An exception shows a message and returns whatever was
    ''' read so far, usually an empty string.
    ''' </summary>
    Private Function read_header_bill(ByVal original As Boolean, ByVal vattype As String, ByVal ordertype As String) As String
        Dim rownumber As String = ""
        Try
            ' Non-VAT ("NV") documents ignore the "VS" prefix: any order type ending in "CR" uses
            ' the CR_NONVAT key and all others use CACQ_NONVAT.
            If vattype.ToUpper.Equals("NV") Then
                If ordertype.ToUpper.EndsWith("CR") Then
                    If original Then
                        rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Original_VS_CR_NONVAT")
                    Else
                        rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Copy_VS_CR_NONVAT")
                    End If
                Else
                    If original Then
                        rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Original_VS_CACQ_NONVAT")
                    Else
                        rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Copy_VS_CACQ_NONVAT")
                    End If
                End If
            Else
                ' For VAT documents, order types starting with "VS" are split by suffix, for
                ' example "vscr" upper-cased to "VSCR" selects the VS_CR key. Order types not
                ' starting with "VS" use the OB keys.
                If ordertype.ToUpper.StartsWith("VS") Then
                    If ordertype.ToUpper.EndsWith("CR") Then
                        If original Then
                            rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Original_VS_CR")
                        Else
                            rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Copy_VS_CR")
                        End If
                    ElseIf ordertype.ToUpper.EndsWith("CQ") Then
                        If original Then
                            rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Original_VS_CACQ")
                        Else
                            rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Copy_VS_CACQ")
                        End If
                    Else
                        If original Then
                            rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Original_VS_CACQ")
                        Else
                            rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Copy_VS_CACQ")
                        End If
                    End If
                Else
                    If original Then
                        rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Original_OB")
                    Else
                        rownumber = SysConfObj.Get_SystemConfig_Value1_Encypt_Check("Bill_Order_Copy_OB")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "read_header_bill")
        End Try
        Return rownumber
    End Function

    Private Sub btnSaveAlltoCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAlltoCustomer.Click
        ' Answering No cancels the whole batch before anything is read or the cursor changes.
        If System.Windows.Forms.MessageBox.Show("ต้องการเพิ่ม/ปรับปรุงข้อมูลลูกค้าใหม่ที่หน้าจอทั้งหมดเข้าเป็นลูกค้าปกติหรือไม่?", "Confirm", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Exit Sub
        Dim SaleNo, DocNo As String
        Dim ToCustomer As Boolean

        Cursor.Current = Cursors.WaitCursor

        Try
            ' An exception not caught inside the loop jumps to the outer Catch. Later rows are
            ' then left unprocessed and the grids are not reloaded.
            For Each r As DataGridViewRow In OneTimeGrid.Rows

                SaleNo = CStr(r.Cells("ColSalesNo_OneTime").Value)
                DocNo = CStr(r.Cells("ColInvNo_OneTime").Value)

                ' A flag that cannot be converted counts as not yet converted, so that row is
                ' processed.
                Try : ToCustomer = CV.Boolean(r.Cells("ColOneTimeToCustomer").Value) : Catch ex As Exception : ToCustomer = False : End Try
                If ToCustomer = False Then

                    Dim CheckDoc As Boolean = False
                    Dim DocumentType As String = ""

                    Dim trans As New Transac
                    ' The invoice check (type "3") runs first, so a sale that has both an invoice
                    ' and an order is handled as INVOICE.
                    If trans.Exist_Document_OneTime(SaleNo, DocNo, "3") Then
                        CheckDoc = True
                        DocumentType = "INVOICE"

                    ElseIf trans.Exist_Order_Document_OneTime(SaleNo, DocNo) Then
                        CheckDoc = True
                        DocumentType = "ORDER"

                    Else
                        CheckDoc = False
                    End If

                    Dim OtcNo As String = ""
                    ' Save_All_Customer fills OtcNo and every later update uses it, so nothing is
                    ' updated when the save returns False. Transactions are only updated when a
                    ' matching document was found; the one-time record and photos are updated
                    ' either way, in that case only once the transactions have moved.
                    If Save_All_Customer(SaleNo, DocNo, OtcNo) Then
                        If CheckDoc = True Then
                            If Update_Transaction(DocumentType, SaleNo, DocNo, OtcNo) Then
                                Update_Customer_OneTime(SaleNo, DocNo, OtcNo)
                                Update_Customer_Photo(SaleNo, OtcNo, DocNo)
                            End If
                        Else
                            Update_Customer_OneTime(SaleNo, DocNo, OtcNo)
                            Update_Customer_Photo(SaleNo, OtcNo, DocNo)
                        End If
                    End If
                    ' Lets the form repaint and stay responsive between rows during a long batch.
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next

            ' Reloads the one-time, sales and OB grids with the current filter, so rows converted
            ' in this batch show their new state.
            ShowCustomerOneTime(chkAllSales.Checked, txtSalesNo.Text.Trim)
            ShowSalesHeader(chkAllSales.Checked, txtSalesNo.Text.Trim)
            ShowOBHeader(chkAllSales.Checked, txtSalesNo.Text.Trim)

        Catch ex As Exception
            MessageBox.Show("ERROR : " & ex.Message, "btnSaveAlltoCustomer_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

#Region "Region 01: Windows Form Designer generated code "

#End Region

End Class
