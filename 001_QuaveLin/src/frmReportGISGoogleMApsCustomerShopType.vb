' Lets the user pick regions, shop types, a province, an amphur and a trip group, then builds a
' self-contained Google Maps HTML page of customer locations and shows it in frmGoogleMaps. Load
' fills the two checkable list views and the combo boxes. The "all" check boxes and the list views
' keep each other in step through the ActiveAll and ActiveItemChecked flags. OK_Button_Click calls
' Create_File_GoogleMaps, which joins the checked codes and runs one customer query per region and
' shop type pair. It turns the rows into JavaScript arrays and stores the page in the strscript
' field, which the click handler then hands to the viewer; the page is also written to
' customerlocation.html in the GIS folder under the startup path.
Option Explicit On

Imports System.IO

Public Class frmReportGISGoogleMApsCustomerShopType
    Dim GISObj As New GIS
    Dim BranchObj As New Branch
    ''' <summary>
    ''' Filled by Show_Area; the report builder declares its own local dsRegion, so report queries
    ''' never overwrite the data behind the list views.
    ''' </summary>
    Dim dsArea As New DataSet
    Dim dsRegion As New DataSet
    Dim dsShopType As New DataSet
    ''' <summary>
    ''' Stays False until Load has filled every list and set the "all" boxes, so the check-sync
    ''' handlers ignore the ItemChecked and CheckedChanged events raised while the form is being
    ''' populated.
    ''' </summary>
    Dim FirstLoaded As Boolean
    ''' <summary>
    ''' Raised while an item handler writes to an "all" check box, so that box's CheckedChanged
    ''' handler does not push the new value back onto every item.
    ''' </summary>
    Dim ActiveItemChecked As Boolean = False
    ''' <summary>
    ''' Raised while an "all" handler sets every item, so the per-item ItemChecked handlers do not
    ''' recompute the "all" box on each change.
    ''' </summary>
    Dim ActiveAll As Boolean = False
    Dim FirstLoaded2 As Boolean
    Dim ActiveItemChecked2 As Boolean = False
    Dim ActiveAll2 As Boolean = False
    ''' <summary>
    ''' Both buttons are disabled for the whole build because Create_File_GoogleMaps calls
    ''' Application.DoEvents, which would otherwise let a second click start a nested build. The
    ''' Finally block re-enables them even when building or showing the map throws.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        OK_Button.Enabled = False
        Cancel_Button.Enabled = False
        Try

            ' Create_File_GoogleMaps must run first: it fills the strscript field that is handed
            ' to the viewer. When it returns False (empty selection or a caught error), no dialog
            ' is shown.
            If Me.Create_File_GoogleMaps Then
                Dim frmGoogleMaps As New frmGoogleMaps
                frmGoogleMaps.Text = Me.XpCaption1.Text.Trim
                ' The page is passed as a string, so the viewer does not depend on the HTML file
                ' written to disk.
                frmGoogleMaps.HTML_Script = strscript
                frmGoogleMaps.ShowDialog()
                frmGoogleMaps.Dispose()
                frmGoogleMaps.Close()
                frmGoogleMaps = Nothing
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "OK_Button")
        Finally
            OK_Button.Enabled = True
            Cancel_Button.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Closing with DialogResult.Cancel tells a caller that showed this form modally that no report
    ''' was confirmed.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters: the lists are filled while FirstLoaded is still False, so neither the fill
    ''' nor the two Checked = True assignments below trigger the sync handlers. Every list item is
    ''' already created checked, so the "all" boxes match the lists when FirstLoaded turns True.
    ''' </summary>
    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        ' Call Language  ****
        Call LanguageRM.Set_Language(Me)

        Call Show_Region()
        Show_ShopType()
        Call Show_Province()
        ' Binding cmbProvince in Show_Province can raise cmbProvince_SelectedIndexChanged, which
        ' loads the amphur list for the chosen province; this call then reloads it with an empty
        ' province code.
        Call Show_Amphur("")
        Call LoadBranchShow()


        ' Create_File_GoogleMaps treats this label text as the trip group filter and maps the
        ' "ALL" wording back to the literal "ALL".
        lblTripGroup.Text = LanguageRM.Get_Language("ALL")

        Me.chbAllArea.Checked = True
        Me.chbAllReqion.Checked = True
        FirstLoaded = True
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Binds cmbProvince to the DefaultView of the "Province" table that ProvObj fills, showing
    ''' ProvDesc and storing ProvCode as the value. It then selects the first row, which the report
    ''' builder treats as "no province filter". Errors are shown in a message box and the combo is
    ''' left as it was.
    ''' </summary>
    Private Sub Show_Province()
        Dim ds As New DataSet

        Try

            ProvObj.Select_Province_Combobox_Select(ds, True)

            With cmbProvince
                .DisplayMember = "ProvDesc"
                .ValueMember = "ProvCode"
                .DataSource = ds.Tables("Province").DefaultView
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Province", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private ProvObj As New Province
    Private AmphurObj As New Amphur
    ''' <summary>
    ''' False while the amphur list is being rebuilt and True only after binding finished without an
    ''' exception.
    ''' </summary>
    Private _LoadedAmphur As Boolean
    ''' <summary>
    ''' Rebuilds cmbAmphur from the "Amphur" table for the given province code (Load passes an empty
    ''' string). It shows AmphurDesc, uses AmphurCode as the value and selects index 0, which the
    ''' report builder reads as "no amphur filter".
    ''' </summary>
    Private Sub Show_Amphur(ByVal iProvCode As String)
        Dim ds As New DataSet

        _LoadedAmphur = False

        Try


            AmphurObj.Select_Amphur_Combobox_Select(ds, iProvCode, True)

            With cmbAmphur
                .DisplayMember = "AmphurDesc"
                .ValueMember = "AmphurCode"
                .DataSource = ds.Tables("Amphur").DefaultView
                .SelectedIndex = 0
            End With

            _LoadedAmphur = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Amphur", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the ListView1 items with one checked item per row of the "Area" table: the code is
    ''' the item text and the description is the first subitem.
    ''' </summary>
    Private Sub Show_Area()

        GISObj.Select_Area(dsArea)
        Me.ListView1.Items.Clear()
        For Each row As DataRow In dsArea.Tables("Area").Rows
            Dim item As New ListViewItem
            item.Checked = True
            item.Text = CV.String(row("AreaCode"))
            item.SubItems.Add(CV.String(row("AreaDesc")))
            Me.ListView1.Items.Add(item)
        Next

    End Sub
    ''' <summary>
    ''' Fills ListView2 with one checked row per region. The item text (RegionCode) is what
    ''' Create_File_GoogleMaps collects, so the code column must stay in Text rather than in a
    ''' subitem.
    ''' </summary>
    Private Sub Show_Region()

        GISObj.Select_Region(dsRegion)
        Me.ListView2.Items.Clear()
        For Each row As DataRow In dsRegion.Tables("Region").Rows
            Dim item As New ListViewItem
            item.Checked = True
            item.Text = CV.String(row("RegionCode"))
            item.SubItems.Add(CV.String(row("RegionDesc")))
            Me.ListView2.Items.Add(item)
        Next

    End Sub
    ''' <summary>
    ''' Replaces the contents of ListView1 with shop types, code in Text and name in the first
    ''' subitem, all checked. Load calls this, so ListView1 holds shop types and chbAllArea toggles
    ''' them.
    ''' </summary>
    Private Sub Show_ShopType()

        GISObj.Select_ShopType(dsShopType)
        Me.ListView1.Items.Clear()
        For Each row As DataRow In dsShopType.Tables("ShopType").Rows
            Dim item As New ListViewItem
            item.Checked = True
            item.Text = CV.String(row("ShopTypeCode"))
            item.SubItems.Add(CV.String(row("ShopTypeName")))
            Me.ListView1.Items.Add(item)
        Next

    End Sub
    ''' <summary>
    ''' Builds Lp_BranchCode as every branch code from BranchObj.Select_BranchLookup, each passed
    ''' through CSQ and joined by commas. For rows B1 and B2 the loop gives CSQ("B1") &amp; ","
    ''' &amp; CSQ("B2") &amp; ",", and the trailing comma is then cut. With no rows the value stays
    ''' "".
    ''' </summary>
    Private Sub LoadBranchShow()
        Dim i As Integer
        Dim dt As New DataTable
        Dim BranchCode As String

        Lp_BranchCode = ""
        dt = BranchObj.Select_BranchLookup
        For i = 0 To dt.Rows.Count - 1
            BranchCode = dt.Rows(i).Item("BranchCode")

            Lp_BranchCode = Lp_BranchCode & CSQ(BranchCode) & ","
        Next
        If Not Lp_BranchCode = "" Then
            Lp_BranchCode = Lp_BranchCode.Substring(0, Lp_BranchCode.Length - 1)
        End If
    End Sub
    ''' <summary>
    ''' Makes database text fit inside a single-quoted JavaScript string that is later written into
    ''' HTML through innerHTML. HtmlEncode runs first, so the apostrophe, &lt;, &gt; and &amp;
    ''' become entities and cannot close the literal or open a tag. Backslashes, CR, LF and the two
    ''' Unicode line separators are then escaped so the literal stays on one logical line. Example:
    ''' "O'Neil &amp; Co" becomes "O&amp;#39;Neil &amp;amp; Co". Nothing gives "".
    ''' </summary>
    Private Function JsHtmlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return System.Net.WebUtility.HtmlEncode(value).Replace("\", "\\").Replace(vbCr, "\r").Replace(vbLf, "\n").Replace(ChrW(&H2028), "\u2028").Replace(ChrW(&H2029), "\u2029")
    End Function
    ''' <summary>
    ''' Form-level flag that Create_File_GoogleMaps returns at its normal end; the early Exit
    ''' Function paths return the function's own default, False, instead.
    ''' </summary>
    Dim result As Boolean = False
    ''' <summary>
    ''' Holds the last generated HTML page; OK_Button_Click reads it right after
    ''' Create_File_GoogleMaps fills it.
    ''' </summary>
    Dim strscript As String = ""

    ''' <summary>
    ''' Collects filters from the controls, fetches regions, shop types and the customers for each
    ''' region and shop type pair, and serialises them into three JavaScript arrays (sales,
    ''' categorys, locations). It then assembles an HTML page with a map and a sidebar, writes it to
    ''' disk and leaves it in strscript. It returns False when no region or no shop type is checked,
    ''' or when building fails.
    ''' </summary>
    Private Function Create_File_GoogleMaps() As Boolean
        Dim sAreaCode As String = ""
        Dim sRegionCode As String = ""
        Dim sProvCode As String = ""
        Dim sAmphurCode As String = ""
        Dim sTripGroup As String = ""
        Dim dsMarkers, dsMarkers2, dsRegion As DataSet
        Dim descript As String = ""

        Dim filePath As String

        Cursor.Current = Cursors.WaitCursor
        Try

            ' Positions 0 and 1 and no selection (-1) all leave the province code empty, so only
            ' index 2 onward narrows the query. The amphur check below uses the same rule.
            If Me.cmbProvince.SelectedIndex <> 0 And Me.cmbProvince.SelectedIndex <> 1 And Me.cmbProvince.SelectedIndex <> -1 Then
                sProvCode = CV.String(Me.cmbProvince.SelectedValue)
            End If
            If Me.cmbAmphur.SelectedIndex <> 0 And Me.cmbAmphur.SelectedIndex <> 1 And Me.cmbAmphur.SelectedIndex <> -1 Then
                sAmphurCode = CV.String(Me.cmbAmphur.SelectedValue)
            End If

            ' Joins every checked ListView1 (shop type) code, each passed through CSQ and followed
            ' by a comma. For checked A and B this gives CSQ("A"),CSQ("B"), and the trailing comma
            ' is cut further down once the list is known to be non-empty.
            For Each lnx As ListViewItem In Me.ListView1.Items
                If lnx.Checked Then
                    sAreaCode = sAreaCode & CSQ(lnx.Text)
                    sAreaCode = sAreaCode & ","
                End If
            Next
            For Each lnx As ListViewItem In Me.ListView2.Items
                If lnx.Checked Then
                    sRegionCode = sRegionCode & CSQ(lnx.Text)
                    sRegionCode = sRegionCode & ","
                End If
                ' DoEvents keeps the form repainting during the long loops below. That is also why
                ' OK_Button_Click disables the buttons first.
                Application.DoEvents()
            Next

            ' The label holds either the language text set at Load or a code from the trip group
            ' lookup. Both "ALL" wordings become the literal "ALL" so the queries get a single
            ' keyword for no trip group filter.
            If Me.lblTripGroup.Text.Trim = "ALL" OrElse Me.lblTripGroup.Text = "ทั้งหมด" Then
                sTripGroup = "ALL"
            Else
                sTripGroup = Me.lblTripGroup.Text
            End If

            ' Regions are checked before shop types, so with both lists empty only the region
            ' message appears. Exit Function returns False, and the Finally block still restores
            ' the cursor.
            If sRegionCode.Trim.Length = 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid Region Data."), "Region Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Function
            End If
            If sAreaCode.Trim.Length = 0 Then
                MessageAlert.Show_NoHeader(LanguageRM.Get_Language("Invalid Area Data."), "Area Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Function
            End If


            ' Safe only because the guards above ensure at least one code and its trailing comma
            ' are present.
            sAreaCode = sAreaCode.Substring(0, sAreaCode.Length - 1)
            sRegionCode = sRegionCode.Substring(0, sRegionCode.Length - 1)

            dsMarkers = New DataSet
            dsMarkers2 = New DataSet
            dsRegion = New DataSet
            dsRegion = New DataSet
            ' The region query takes every filter. It yields the "RegionDesc" table that drives
            ' the outer loop, so regions with no rows there produce no map entries.
            GISObj.Select_Region(dsRegion, sRegionCode, sProvCode, sAmphurCode, sTripGroup)

            dsMarkers2 = New DataSet
            GISObj.Select_ShopType(dsMarkers2, sAreaCode)

            Dim markers As String = ""
            Dim j As Long = 0
            Dim markers2 As String = ""
            Dim markers3 As String = ""
            Dim descript2 As String = ""

            ' For each region × shop type pair one customer query runs. For example, 3 regions and
            ' 4 shop types give 12 queries and 12 categorys entries. j numbers the regions from 1,
            ' and i restarts at 1 for every region.
            For Each row As DataRow In dsRegion.Tables("RegionDesc").Rows
                Dim RegionCode As String = CV.String(row("RegionCode"))
                j += 1
                ' Each sales entry is [index, region description]. The page later matches
                ' categories to regions by comparing this encoded description with
                ' categorys[j][2].
                markers = markers & "[" & j & ",'" & JsHtmlText(CV.String(row("RegionDesc"))) & "']" & ","
                Dim i As Long = 0
                For Each row3 As DataRow In dsMarkers2.Tables("ShopTypeName").Rows
                    Dim ShopTypeCode As String = CV.String(row3("ShopTypeCode"))
                    i += 1
                    ' Each categorys entry is [i, shop type name, region description, key], where
                    ' key is ShopTypeCode & RegionCode. For example, shop type A in region 10
                    ' gives key "A10", which locations[..][6] must equal for its customers to
                    ' appear under that category.
                    markers2 = markers2 & "[" & i & ",'" & JsHtmlText(CV.String(row3("ShopTypeName"))) & "','" & JsHtmlText(CV.String(row("RegionDesc"))) & "','" & JsHtmlText(ShopTypeCode & RegionCode) & "']" & ","

                    dsMarkers = New DataSet
                    ' Fetches the customers of this one shop type and region, narrowed by the same
                    ' province, amphur and trip group filters as the region query.
                    GISObj.Select_ViewShopType(dsMarkers, ShopTypeCode, RegionCode, sProvCode, sAmphurCode, sTripGroup)

                    Dim v As Long = 0
                    For Each row2 As DataRow In dsMarkers.Tables("vGISCustomer").Rows
                        ''กรองเฉพาะลูกค้าที่มีพิกัด
                        If CV.String(row2("Longtitude")) <> "" AndAlso CV.String(row2("Latitude")) <> "" Then
                            ' v counts only the customers kept for this pair. It becomes both the
                            ' zIndex and the duplicate fourth element, so numbering restarts for
                            ' each category.
                            v += 1
                            ' An ampersand in the name becomes the word AND before encoding: "A&B"
                            ' is shown as "A AND B".
                            descript = CV.String(row2("CustName")).Replace("&", " AND ")
                            ' Layout of each locations entry, which the page reads by index: [0]
                            ' "CustNo: ..." title, [1] latitude, [2] longitude, [3] and [4] v, [5]
                            ' "CustName: ..." text, [6] the category key.
                            markers3 = markers3 & "['CustNo: " & _
                                JsHtmlText(CV.String(row2("CustNo"))) & "','" & _
                                JsHtmlText(CV.String(row2("Latitude"))) & "','" & _
                                JsHtmlText(CV.String(row2("Longtitude"))) & "'," & _
                                v & "," & v & ",'CustName: " & JsHtmlText(descript) & "','" & _
                                JsHtmlText(ShopTypeCode & RegionCode) & "']" & ","

                        End If
                        Application.DoEvents()
                    Next
                    Application.DoEvents()
                Next
                Application.DoEvents()
            Next


            ' From here the page is built as one string: a fixed-size map div and a scrolling
            ' side_bar div side by side, followed by an inline script that builds markers and
            ' sidebar controls from the three arrays.
            strscript = "<!DOCTYPE html>" & vbNewLine
            strscript &= "<html>" & vbNewLine
            strscript &= "<head>" & vbNewLine
            strscript &= "<meta name='viewport' content='initial-scale=1.0, user-scalable=no'>" & vbNewLine
            strscript &= "<meta charset='utf-8'>" & vbNewLine
            strscript &= "<meta http-equiv='X-UA-Compatible' content='IE=edge'/>" & vbNewLine
            strscript &= "<title>Google Maps Multiple Markers</title>" & vbNewLine
            strscript &= "<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=YOUR_GOOGLE_MAPS_API_KEY'></script>" & vbNewLine
            strscript &= "</head>" & vbNewLine
            strscript &= "<style type=""text/css"">" & vbNewLine
            strscript &= "#map_canvas {" & vbNewLine
            strscript &= "width:1100px;" & vbNewLine
            strscript &= "height:670px;" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= ".novel{width:220px; height:670px; overflow:auto; border:1px solid silver; font-family: Verdana, Arial, sans serif; font-size: 12px;}" & vbNewLine
            strscript &= "</style>" & vbNewLine
            strscript &= "<body>" & vbNewLine
            strscript &= "<table border=0>" & vbNewLine
            strscript &= "<tr>" & vbNewLine
            strscript &= "<td>" & vbNewLine
            strscript &= "<div id='map' style='width:1100px; height:670px'></div>" & vbNewLine
            strscript &= "</td>" & vbNewLine
            strscript &= "<td>" & vbNewLine
            strscript &= "<div id='side_bar' class='novel'></div>" & vbNewLine
            strscript &= "</td>" & vbNewLine
            strscript &= "</tr>" & vbNewLine
            strscript &= "</table>" & vbNewLine
            strscript &= "<script type='text/javascript'>" & vbNewLine
            ' Each array string ends in a comma that is cut here. An empty string stays empty and
            ' yields an empty JavaScript array, so the page still loads with no markers.
            If markers.Length > 0 Then markers = markers.Substring(0, markers.Length - 1)
            strscript &= " var sales = [" & markers & "];" & vbNewLine
            If markers2.Length > 0 Then markers2 = markers2.Substring(0, markers2.Length - 1)
            strscript &= " var categorys = [" & markers2 & "];" & vbNewLine
            If markers3.Length > 0 Then markers3 = markers3.Substring(0, markers3.Length - 1)
            strscript &= " var locations = [" & markers3 & "];" & vbNewLine
            ' The zoom and centre are fixed and do not depend on where the returned customers are.
            strscript &= "var map = new google.maps.Map(document.getElementById('map'), {" & vbNewLine
            strscript &= "zoom: 6," & vbNewLine
            strscript &= "center: new google.maps.LatLng(12.725364, 101.1723985)," & vbNewLine
            strscript &= "mapTypeId: google.maps.MapTypeId.ROADMAP});" & vbNewLine
            strscript &= "var infowindow = new google.maps.InfoWindow();" & vbNewLine
            strscript &= "var marker, i,j,z;" & vbNewLine
            strscript &= "var markers = [];" & vbNewLine
            strscript &= "var marker = [];" & vbNewLine
            strscript &= "var category = [];" & vbNewLine
            strscript &= "var html='<b>Customer Location</b><br/>';" & vbNewLine
            ' The heading shows "All" when the "all" box is checked. Otherwise it lists the joined
            ' region codes with apostrophes removed, then encoded.
            If Me.chbAllReqion.Checked Then
                strscript &= "html+='<b>Region : All</b><br/>';" & vbNewLine
            Else
                strscript &= "html+='<b>Region : " & JsHtmlText(sRegionCode.Replace("'", "")) & "</b><br/>';" & vbNewLine
            End If
            If Me.chbAllArea.Checked Then
                strscript &= "html+='<b>ShopType : All</b><br/>';" & vbNewLine
            Else
                strscript &= "html+='<b>Shoptype : " & JsHtmlText(sAreaCode.Replace("'", "")) & "</b><br/>';" & vbNewLine
            End If

            strscript &= "var detail=[];" & vbNewLine
            ' Three nested loops build the sidebar: regions (z), then each category whose region
            ' description equals sales[z][1] (j), then each location whose key equals that
            ' category's key (i). Each level gets a checkbox and a hidden div that the next level
            ' writes into.
            strscript &= "for (z = 0; z < sales.length; z++) {  " & vbNewLine
            strscript &= "html+=""<input type='checkbox' id='""+sales[z][1]+""' onclick='javascript:ExposeList2(this,""+z+"");'>"";" & vbNewLine
            strscript &= "html+='<b>'+sales[z][1]+'</b><br/>';"
            ' The div id repeats z on both sides: region 2 gives "2checkdiv2", which is the id
            ' ExposeList2 rebuilds from the single index it receives.
            strscript &= "html+=""<div id=""+z+""checkdiv""+z+"" style='width:200px;height:400px;overflow:auto;border:1px solid blue;display:none'>"";" & vbNewLine


            strscript &= "for (j = 0; j < categorys.length; j++) {  " & vbNewLine
            strscript &= "if(sales[z][1]==categorys[j][2]) {  " & vbNewLine
            ' One random colour per category, so every pin of a shop type within a region shares a
            ' colour in the chart-icon URL.
            strscript &= "var testcolor =randomColor();" & vbNewLine

            strscript &= "var divname='testdiv'+j;" & vbNewLine
            ' This checkbox both shows or hides the category's customer list (ExposeList) and
            ' shows or hides its markers (boxclick).
            strscript &= "html+=""<input type='checkbox' id=""+categorys[j][0]+"" onclick='javascript:ExposeList(this,""+j+"",""+z+"");boxclick(this,""+j+"");'>"";" & vbNewLine
            strscript &= "html+='<b>'+categorys[j][1]+'</b><br/>';" & vbNewLine

            ' The id combines region and category index, so z=1, j=3 gives "1testdiv3", matching
            ' what ExposeList builds from (category, iZ).
            strscript &= "html+=""<div id=""+z+""testdiv""+j+"" style='width:180px;height:200px;overflow:auto;border:1px solid blue;display:none'>"";" & vbNewLine
            strscript &= "for (i = 0; i < locations.length; i++) {" & vbNewLine

            strscript &= "if(categorys[j][3]==locations[i][6]) {  " & vbNewLine
            ' Markers are created hidden and stored at markers[i], where i is the location's
            ' index. show and hide later find them by that same index.
            strscript &= "marker = new google.maps.Marker({" & vbNewLine
            strscript &= "position: new google.maps.LatLng(locations[i][1], locations[i][2])," & vbNewLine
            strscript &= "map: map,title:locations[i][0],zIndex:locations[i][3],icon:'http://chart.apis.google.com/chart?chst=d_map_pin_letter&chld=C|'+testcolor+'|000000',details:locations[i][1]" & vbNewLine
            strscript &= "});" & vbNewLine
            strscript &= "marker.setVisible(false);" & vbNewLine
            strscript &= "markers[i] =marker;" & vbNewLine
            strscript &= "detail[i] = ""<b>"" + locations[i][0] + ""</b> <br/>""+""<b>"" + locations[i][5] + ""</b> <br/>"";" & vbNewLine
            ' The wrapper function captures the current marker and i. The loop's var i is shared
            ' by the whole script, so a plain closure would read its final value when clicked.
            strscript &= "google.maps.event.addListener(marker, 'click', (function(marker, i) {" & vbNewLine
            strscript &= "return function() {" & vbNewLine
            strscript &= "infowindow.setContent(detail[i]);" & vbNewLine
            strscript &= "infowindow.open(map, marker);" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "})(marker, i));" & vbNewLine
            ' Each customer link calls myclick with its locations index, tying the sidebar entry
            ' to markers[i] and detail[i].
            strscript &= "html += '<a href=""javascript:myclick(' + i + ')"">' + locations[i][0] + '<\/a><br>';" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "html +='</div>';" & vbNewLine
            strscript &= "}"
            strscript &= "}"
            strscript &= "html +='</div>';" & vbNewLine
            strscript &= "}"
            ' The sidebar is written in one innerHTML assignment after all loops, so its HTML must
            ' already be encoded, which JsHtmlText ensures.
            strscript &= "document.getElementById(""side_bar"").innerHTML = html;" & vbNewLine


            ' Pans the map to the customer's coordinates and opens the shared info window on
            ' markers[i] with the text prepared for that index.
            strscript &= "function myclick(i) {" & vbNewLine
            strscript &= "google.maps.event.trigger(locations[i], 'click');" & vbNewLine
            strscript &= "map.panTo(new google.maps.LatLng(locations[i][1],locations[i][2]));" & vbNewLine
            strscript &= "infowindow.setContent(detail[i]);" & vbNewLine
            strscript &= "infowindow.open(map, markers[i]);" & vbNewLine
            strscript &= "}" & vbNewLine

            ' show and hide scan every location and toggle the markers whose key equals category
            ' j's key. hide also closes the shared info window so it does not stay pointing at a
            ' hidden marker.
            strscript &= "function show(category) {" & vbNewLine
            strscript &= "for(var i=0; i<locations.length; i++) {" & vbNewLine
            strscript &= "if(locations[i][6] == categorys[category][3]) {" & vbNewLine
            strscript &= "markers[i].setVisible(true);" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine

            strscript &= "function hide(category) {" & vbNewLine
            strscript &= "for(var i=0; i<locations.length; i++) {" & vbNewLine
            strscript &= "if(locations[i][6] == categorys[category][3]) {" & vbNewLine
            strscript &= "markers[i].setVisible(false);" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "infowindow.close();" & vbNewLine
            strscript &= " }" & vbNewLine

            ' Connects a category checkbox to its markers: checked shows them, unchecked hides
            ' them.
            strscript &= "function boxclick(box,category) {" & vbNewLine
            strscript &= "if(box.checked) {" & vbNewLine
            strscript &= "show(category);" & vbNewLine
            strscript &= "}else{" & vbNewLine
            strscript &= "hide(category);" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine

            ' Toggles a category's customer list by rebuilding the div id from region index iZ and
            ' category index.
            strscript &= "function ExposeList(box,category,iZ){ " & vbNewLine
            strscript &= "if(box.checked){" & vbNewLine
            strscript &= "document.getElementById(iZ+""testdiv""+category).style.display=""block"";" & vbNewLine
            strscript &= "}else{" & vbNewLine
            strscript &= "document.getElementById(iZ+""testdiv""+category).style.display=""none"";" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine


            ' Toggles a region's block of categories. The id uses the region index twice, as built
            ' in the sidebar loop.
            strscript &= "function ExposeList2(box,category){ " & vbNewLine
            strscript &= "if(box.checked){" & vbNewLine
            strscript &= "document.getElementById(category+""checkdiv""+category).style.display=""block"";" & vbNewLine
            strscript &= "}else{" & vbNewLine
            strscript &= "document.getElementById(category+""checkdiv""+category).style.display=""none"";" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine


            ' Math.random().toString(16) gives "0." followed by hex digits. Padding with zeros and
            ' taking characters 2 to 7 gives six digits even for short values, e.g. "0.a3f"
            ' becomes "0.a3f000000", then "a3f000".
            strscript &= " function randomColor() { " & vbNewLine & "   var color = (Math.random().toString(16) + ""000000"").substring(2,8)" & vbNewLine & _
                                    "   return color;" & vbNewLine & " }" & vbNewLine
            strscript &= "</script>" & vbNewLine
            strscript &= "</body>" & vbNewLine
            strscript &= "</html>" & vbNewLine



            ' FileMode.Create replaces any previous page. The Using blocks dispose the writer and
            ' then the stream so the text is flushed. Any error here, such as a missing GIS
            ' folder, is swallowed, and the viewer still gets the page through strscript.
            Try
                filePath = Application.StartupPath & "\GIS\customerlocation.html"
                Using myFile As New FileStream(filePath, FileMode.Create, FileAccess.ReadWrite, FileShare.Write)
                    Using myWriter As New StreamWriter(myFile, System.Text.Encoding.UTF8)
                        myWriter.WriteLine(strscript)
                    End Using
                End Using


            Catch ex As Exception

            End Try


            ' Reached even when the file write failed, because that failure is caught above.
            result = True

        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Create_File_GoogleMaps", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same build as Create_File_GoogleMaps, but the queries always get an empty province and
    ''' amphur and trip group "ALL", the page head differs, and there is no empty-selection guard.
    ''' </summary>
    Private Function Create_File_GoogleMaps_2017_06_12() As Boolean
        Dim sAreaCode As String
        Dim sRegionCode As String
        Dim sProvCode As String = ""
        Dim sAmphurCode As String = ""
        Dim sTripGroup As String = ""
        Dim dsMarkers, dsMarkers2, dsRegion As DataSet
        Dim descript As String = ""

        Dim filePath As String

        Cursor.Current = Cursors.WaitCursor
        Try

            If Me.cmbProvince.SelectedIndex <> 0 And Me.cmbProvince.SelectedIndex <> 1 And Me.cmbProvince.SelectedIndex <> -1 Then
                sProvCode = CV.String(Me.cmbProvince.SelectedValue)
            End If
            If Me.cmbAmphur.SelectedIndex <> 0 And Me.cmbAmphur.SelectedIndex <> 1 And Me.cmbAmphur.SelectedIndex <> -1 Then
                sAmphurCode = CV.String(Me.cmbAmphur.SelectedValue)
            End If

            ' sAreaCode and sRegionCode start as Nothing. If nothing is checked, the Substring
            ' calls below throw and the outer Catch shows the message and returns False.
            For Each lnx As ListViewItem In Me.ListView1.Items
                If lnx.Checked Then
                    sAreaCode = sAreaCode & CSQ(lnx.Text)
                    sAreaCode = sAreaCode & ","
                End If
            Next
            For Each lnx As ListViewItem In Me.ListView2.Items
                If lnx.Checked Then
                    sRegionCode = sRegionCode & CSQ(lnx.Text)
                    sRegionCode = sRegionCode & ","
                End If
                Application.DoEvents()
            Next


            sAreaCode = sAreaCode.Substring(0, sAreaCode.Length - 1)
            sRegionCode = sRegionCode.Substring(0, sRegionCode.Length - 1)

            dsMarkers = New DataSet
            dsMarkers2 = New DataSet
            dsRegion = New DataSet
            dsRegion = New DataSet
            ' Only the checked region codes filter this query; the combo boxes and trip group
            ' label are ignored.
            GISObj.Select_Region(dsRegion, sRegionCode, "", "", "ALL")

            dsMarkers2 = New DataSet
            GISObj.Select_ShopType(dsMarkers2, sAreaCode)

            Dim markers As String = ""
            Dim j As Long = 0
            Dim markers2 As String = ""
            Dim markers3 As String = ""
            Dim descript2 As String = ""

            For Each row As DataRow In dsRegion.Tables("RegionDesc").Rows
                Dim RegionCode As String = CV.String(row("RegionCode"))
                j += 1
                markers = markers & "[" & j & ",'" & JsHtmlText(CV.String(row("RegionDesc"))) & "']" & ","
                Dim i As Long = 0
                For Each row3 As DataRow In dsMarkers2.Tables("ShopTypeName").Rows
                    Dim ShopTypeCode As String = CV.String(row3("ShopTypeCode"))
                    i += 1
                    markers2 = markers2 & "[" & i & ",'" & JsHtmlText(CV.String(row3("ShopTypeName"))) & "','" & JsHtmlText(CV.String(row("RegionDesc"))) & "','" & JsHtmlText(ShopTypeCode & RegionCode) & "']" & ","

                    dsMarkers = New DataSet
                    GISObj.Select_ViewShopType(dsMarkers, ShopTypeCode, RegionCode, "", "", "ALL")

                    Dim v As Long = 0
                    For Each row2 As DataRow In dsMarkers.Tables("vGISCustomer").Rows
                        ''กรองเฉพาะลูกค้าที่มีพิกัด
                        If CV.String(row2("Longtitude")) <> "" AndAlso CV.String(row2("Latitude")) <> "" Then
                            v += 1
                            descript = CV.String(row2("CustName")).Replace("&", " AND ")
                            markers3 = markers3 & "['CustNo: " & _
                                JsHtmlText(CV.String(row2("CustNo"))) & "','" & _
                                JsHtmlText(CV.String(row2("Latitude"))) & "','" & _
                                JsHtmlText(CV.String(row2("Longtitude"))) & "'," & _
                                v & "," & v & ",'CustName: " & JsHtmlText(descript) & "','" & _
                                JsHtmlText(ShopTypeCode & RegionCode) & "']" & ","

                        End If
                        Application.DoEvents()
                    Next
                    Application.DoEvents()
                Next
                Application.DoEvents()
            Next


            strscript = ""
            ' The head uses an XHTML namespace and a content-type meta tag instead of a doctype,
            ' and loads the Maps script with only a sensor parameter.
            strscript &= "<html xmlns='http://www.w3.org/1999/xhtml'>" & vbNewLine
            strscript &= "<head profile='http://gmpg.org/xfn/11'>" & vbNewLine
            strscript &= "<meta http-equiv='Content-Type' content='text/html; charset=utf-8'>" & vbNewLine
            strscript &= "<title>Google Maps Multiple Markers</title>" & vbNewLine
            strscript &= "<script type='text/javascript' src='http://maps.google.com/maps/api/js?sensor=false'></script>" & vbNewLine
            strscript &= "</head>" & vbNewLine
            strscript &= "<style type=""text/css"">" & vbNewLine
            strscript &= "#map_canvas {" & vbNewLine
            strscript &= "width:1100px;" & vbNewLine
            strscript &= "height:670px;" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= ".novel{width:220px; height:670px; overflow:auto; border:1px solid silver; font-family: Verdana, Arial, sans serif; font-size: 12px;}" & vbNewLine
            strscript &= "</style>" & vbNewLine
            strscript &= "<body>" & vbNewLine
            strscript &= "<table border=0>" & vbNewLine
            strscript &= "<tr>" & vbNewLine
            strscript &= "<td>" & vbNewLine
            strscript &= "<div id='map' style='width:1100px; height:670px'></div>" & vbNewLine
            strscript &= "</td>" & vbNewLine
            strscript &= "<td>" & vbNewLine
            strscript &= "<div id='side_bar' class='novel'></div>" & vbNewLine
            strscript &= "</td>" & vbNewLine
            strscript &= "</tr>" & vbNewLine
            strscript &= "</table>" & vbNewLine
            strscript &= "<script type='text/javascript'>" & vbNewLine
            If markers.Length > 0 Then markers = markers.Substring(0, markers.Length - 1)
            strscript &= " var sales = [" & markers & "];" & vbNewLine
            If markers2.Length > 0 Then markers2 = markers2.Substring(0, markers2.Length - 1)
            strscript &= " var categorys = [" & markers2 & "];" & vbNewLine
            If markers3.Length > 0 Then markers3 = markers3.Substring(0, markers3.Length - 1)
            strscript &= " var locations = [" & markers3 & "];" & vbNewLine
            strscript &= "var map = new google.maps.Map(document.getElementById('map'), {" & vbNewLine
            strscript &= "zoom: 6," & vbNewLine
            strscript &= "center: new google.maps.LatLng(12.725364, 101.1723985)," & vbNewLine
            strscript &= "mapTypeId: google.maps.MapTypeId.ROADMAP});" & vbNewLine
            strscript &= "var infowindow = new google.maps.InfoWindow();" & vbNewLine
            strscript &= "var marker, i,j,z;" & vbNewLine
            strscript &= "var markers = [];" & vbNewLine
            strscript &= "var marker = [];" & vbNewLine
            strscript &= "var category = [];" & vbNewLine
            strscript &= "var html='<b>Customer Location</b><br/>';" & vbNewLine
            If Me.chbAllReqion.Checked Then
                strscript &= "html+='<b>Region : All</b><br/>';" & vbNewLine
            Else
                strscript &= "html+='<b>Region : " & JsHtmlText(sRegionCode.Replace("'", "")) & "</b><br/>';" & vbNewLine
            End If
            If Me.chbAllArea.Checked Then
                strscript &= "html+='<b>ShopType : All</b><br/>';" & vbNewLine
            Else
                strscript &= "html+='<b>Shoptype : " & JsHtmlText(sAreaCode.Replace("'", "")) & "</b><br/>';" & vbNewLine
            End If

            strscript &= "var detail=[];" & vbNewLine
            strscript &= "for (z = 0; z < sales.length; z++) {  " & vbNewLine
            strscript &= "html+=""<input type='checkbox' id='""+sales[z][1]+""' onclick='javascript:ExposeList2(this,""+z+"");'>"";" & vbNewLine
            strscript &= "html+='<b>'+sales[z][1]+'</b><br/>';"
            strscript &= "html+=""<div id=""+z+""checkdiv""+z+"" style='width:200px;height:400px;overflow:auto;border:1px solid blue;display:none'>"";" & vbNewLine


            strscript &= "for (j = 0; j < categorys.length; j++) {  " & vbNewLine
            strscript &= "if(sales[z][1]==categorys[j][2]) {  " & vbNewLine
            strscript &= "var testcolor =randomColor();" & vbNewLine

            strscript &= "var divname='testdiv'+j;" & vbNewLine
            strscript &= "html+=""<input type='checkbox' id=""+categorys[j][0]+"" onclick='javascript:ExposeList(this,""+j+"",""+z+"");boxclick(this,""+j+"");'>"";" & vbNewLine
            strscript &= "html+='<b>'+categorys[j][1]+'</b><br/>';" & vbNewLine

            strscript &= "html+=""<div id=""+z+""testdiv""+j+"" style='width:180px;height:200px;overflow:auto;border:1px solid blue;display:none'>"";" & vbNewLine
            strscript &= "for (i = 0; i < locations.length; i++) {" & vbNewLine

            strscript &= "if(categorys[j][3]==locations[i][6]) {  " & vbNewLine
            strscript &= "marker = new google.maps.Marker({" & vbNewLine
            strscript &= "position: new google.maps.LatLng(locations[i][1], locations[i][2])," & vbNewLine
            strscript &= "map: map,title:locations[i][0],zindex:locations[i][3],icon:'http://chart.apis.google.com/chart?chst=d_map_pin_letter&chld=C|'+testcolor+'|000000',details:locations[i][1]" & vbNewLine
            strscript &= "});" & vbNewLine
            strscript &= "marker.setVisible(false);" & vbNewLine
            strscript &= "markers[i] =marker;" & vbNewLine
            strscript &= "detail[i] = ""<b>"" + locations[i][0] + ""</b> <br/>""+""<b>"" + locations[i][5] + ""</b> <br/>"";" & vbNewLine
            strscript &= "google.maps.event.addListener(marker, 'click', (function(marker, i) {" & vbNewLine
            strscript &= "return function() {" & vbNewLine
            strscript &= "infowindow.setContent(detail[i]);" & vbNewLine
            strscript &= "infowindow.open(map, marker);" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "})(marker, i));" & vbNewLine
            strscript &= "html += '<a href=""javascript:myclick(' + i + ')"">' + locations[i][0] + '<\/a><br>';" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "html +='</div>';" & vbNewLine
            strscript &= "}"
            strscript &= "}"
            strscript &= "html +='</div>';" & vbNewLine
            strscript &= "}"
            strscript &= "document.getElementById(""side_bar"").innerHTML = html;" & vbNewLine


            strscript &= "function myclick(i) {" & vbNewLine
            strscript &= "google.maps.event.trigger(locations[i], 'click');" & vbNewLine
            strscript &= "map.panTo(new google.maps.LatLng(locations[i][1],locations[i][2]));" & vbNewLine
            strscript &= "infowindow.setContent(detail[i]);" & vbNewLine
            strscript &= "infowindow.open(map, markers[i]);" & vbNewLine
            strscript &= "}" & vbNewLine

            strscript &= "function show(category) {" & vbNewLine
            strscript &= "for(var i=0; i<locations.length; i++) {" & vbNewLine
            strscript &= "if(locations[i][6] == categorys[category][3]) {" & vbNewLine
            strscript &= "markers[i].setVisible(true);" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine

            strscript &= "function hide(category) {" & vbNewLine
            strscript &= "for(var i=0; i<locations.length; i++) {" & vbNewLine
            strscript &= "if(locations[i][6] == categorys[category][3]) {" & vbNewLine
            strscript &= "markers[i].setVisible(false);" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "infowindow.close();" & vbNewLine
            strscript &= " }" & vbNewLine

            strscript &= "function boxclick(box,category) {" & vbNewLine
            strscript &= "if(box.checked) {" & vbNewLine
            strscript &= "show(category);" & vbNewLine
            strscript &= "}else{" & vbNewLine
            strscript &= "hide(category);" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine

            strscript &= "function ExposeList(box,category,iZ){ " & vbNewLine
            strscript &= "if(box.checked){" & vbNewLine
            strscript &= "document.getElementById(iZ+""testdiv""+category).style.display=""block"";" & vbNewLine
            strscript &= "}else{" & vbNewLine
            strscript &= "document.getElementById(iZ+""testdiv""+category).style.display=""none"";" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine


            strscript &= "function ExposeList2(box,category){ " & vbNewLine
            strscript &= "if(box.checked){" & vbNewLine
            strscript &= "document.getElementById(category+""checkdiv""+category).style.display=""block"";" & vbNewLine
            strscript &= "}else{" & vbNewLine
            strscript &= "document.getElementById(category+""checkdiv""+category).style.display=""none"";" & vbNewLine
            strscript &= "}" & vbNewLine
            strscript &= "}" & vbNewLine


            strscript &= " function randomColor() { " & vbNewLine & "   var color = (Math.random().toString(16) + ""000000"").substring(2,8)" & vbNewLine & _
                                    "   return color;" & vbNewLine & " }" & vbNewLine
            strscript &= "</script>" & vbNewLine
            strscript &= "</body>" & vbNewLine
            strscript &= "</html>" & vbNewLine



            Try
                filePath = Application.StartupPath & "\GIS\customerlocation.html"
                ' Disposing the writer before the stream flushes buffered text into the file
                ' before the stream closes.
                Dim myFile As New FileStream(filePath, FileMode.Create, FileAccess.ReadWrite, FileShare.Write)
                Dim myWriter As New StreamWriter(myFile, System.Text.Encoding.UTF8)
                myWriter.WriteLine(strscript)
                myWriter.Dispose()
                myWriter.Close()
                myFile.Dispose()
                myFile.Close()


            Catch ex As Exception

            End Try


            result = True

        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Create_File_GoogleMaps", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

        Return result
    End Function

    Private Function Report_Preview() As Boolean

    End Function

    ''' <summary>
    ''' Recomputes chbAllArea after each item change: it becomes True only when every ListView1 item
    ''' is checked. For example, unchecking one of five items sets it False, and because
    ''' ActiveItemChecked is raised its handler does not uncheck the other four.
    ''' </summary>
    Private Sub ListView1_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView1.ItemChecked
        If FirstLoaded = False Then Exit Sub
        If ActiveAll = True Then Exit Sub

        Try
            ActiveItemChecked = True
            If e.Item.Checked = False Then
            End If

            Dim complete As Boolean
            complete = True
            For Each row As ListViewItem In Me.ListView1.Items
                If row.Checked = False Then
                    complete = False
                    Exit For
                End If
            Next
            Me.chbAllArea.Checked = complete

        Catch ex As Exception
        Finally
            ActiveItemChecked = False
        End Try
    End Sub
    ''' <summary>
    ''' Same sync for ListView2 and chbAllReqion, using the same ActiveAll and ActiveItemChecked
    ''' flags as the ListView1 handlers.
    ''' </summary>
    Private Sub ListView2_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles ListView2.ItemChecked
        If FirstLoaded = False Then Exit Sub
        If ActiveAll = True Then Exit Sub

        Try
            ActiveItemChecked = True
            If e.Item.Checked = False Then
            End If

            Dim complete As Boolean
            complete = True
            For Each row As ListViewItem In Me.ListView2.Items
                If row.Checked = False Then
                    complete = False
                    Exit For
                End If
            Next
            Me.chbAllReqion.Checked = complete

        Catch ex As Exception
        Finally
            ActiveItemChecked = False
        End Try
    End Sub
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click

    End Sub
    ''' <summary>
    ''' Copies the "all" box state to every ListView1 item. ActiveAll stops each resulting
    ''' ItemChecked event from writing back to this box, and the guard on ActiveItemChecked stops a
    ''' write from an item handler from setting every item.
    ''' </summary>
    Private Sub chbAllArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllArea.CheckedChanged
        If FirstLoaded = False Then Exit Sub
        If ActiveItemChecked = True Then Exit Sub

        Try
            ActiveAll = True
            For Each row As ListViewItem In Me.ListView1.Items
                row.Checked = Me.chbAllArea.Checked
            Next

        Catch ex As Exception
        Finally
            ActiveAll = False
        End Try
    End Sub
    ''' <summary>
    ''' Copies chbAllReqion to every ListView2 item, with the same flag guards as chbAllArea.
    ''' </summary>
    Private Sub chbAllReqion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbAllReqion.CheckedChanged
        If FirstLoaded = False Then Exit Sub
        If ActiveItemChecked = True Then Exit Sub

        Try
            ActiveAll = True
            For Each row As ListViewItem In Me.ListView2.Items
                row.Checked = Me.chbAllReqion.Checked
            Next

        Catch ex As Exception
        Finally
            ActiveAll = False
        End Try
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)

    End Sub

    ''' <summary>
    ''' Each province change reloads the amphur list for the selected ProvCode and resets it to
    ''' index 0, so the amphur filter returns to "none".
    ''' </summary>
    Private Sub cmbProvince_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProvince.SelectedIndexChanged
        Show_Amphur(CV.String(Me.cmbProvince.SelectedValue))
    End Sub

    ''' <summary>
    ''' Shows the trip group lookup modally. On OK it puts the returned code into lblTripGroup,
    ''' which Create_File_GoogleMaps then uses as the trip group filter. Errors are ignored, and the
    ''' label keeps its previous value.
    ''' </summary>
    Private Sub btnSearchTripGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchTripGroup.Click
        Try
            Dim frmLookup As New frmLookupTripGroup_New
            If frmLookup.ShowDialog() = DialogResult.OK Then
                lblTripGroup.Text = frmLookup.ReturnCode
                ' Moves focus to the next control after the label is updated.
                SendKeys.Send("{TAB}")
            End If
            frmLookup.Dispose()
            frmLookup.Close()
            frmLookup = Nothing
        Catch ex As Exception

        End Try
    End Sub


End Class
