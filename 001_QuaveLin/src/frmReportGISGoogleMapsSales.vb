''' <summary>
''' A Windows Forms dialog that lets the user pick a branch, tick salesmen and choose a date range,
''' then builds a single HTML page that plots each tick's sales documents on a Google map. Choosing
''' a branch reloads the salesman list through the GIS object. The OK button runs
''' Create_File_GoogleMaps, which queries dates and document rows per ticked salesman and encodes
''' them as three JavaScript arrays. It saves the page under the startup folder and hands the same
''' text, kept in strscript, to frmGoogleMaps for display. The page's script links the arrays by a
''' date-plus-salesman key to drive the nested sidebar checkboxes and marker visibility.
''' </summary>
Public Class frmReportGISGoogleMapsSales

    ''' <summary>
    ''' Every database query in this form goes through this object; each of its Select_ methods
    ''' fills the DataSet passed to it under a fixed table name.
    ''' </summary>
    Dim GISObj As New GIS

    ''' <summary>
    ''' Both sets are replaced with new instances on each reload, so tables from an earlier branch
    ''' or salesman never carry over.
    ''' </summary>
    Dim dsBranch As New DataSet
    Dim dsSales As New DataSet

    ''' <summary>
    ''' Outcome of the last Create_File_GoogleMaps call; both of that method's outer paths assign it
    ''' before it is returned.
    ''' </summary>
    Dim result As Boolean = False
    ''' <summary>
    ''' Page text shared between the builders and OK_Button_Click, which passes it to the viewer
    ''' form; each builder overwrites it from scratch.
    ''' </summary>
    Dim strscript As String = ""

    ''' <summary>
    ''' The wait cursor covers the branch query, which through data binding can also trigger the
    ''' first salesman query.
    ''' </summary>
    Private Sub frmReportSales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        Call Select_Branch()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' DisplayMember and ValueMember are set before DataSource so the list binds once with the
    ''' right columns; binding usually selects the first row, which raises SelectedIndexChanged and
    ''' fills the salesman list.
    ''' </summary>
    Private Sub Select_Branch()
        dsBranch = New DataSet
        GISObj.Select_Branch(dsBranch)

        ComboBox1.Items.Clear()
        With ComboBox1
            .DisplayMember = "BranchName"
            .ValueMember = "BranchCode"
            .DataSource = dsBranch.Tables("Branch")
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the salesman ListView for one branch; the first column holds SalesNo, which
    ''' Create_File_GoogleMaps reads back from item.Text as the key for its queries, so tick marks
    ''' are lost on every reload.
    ''' </summary>
    Private Sub Select_Sales(ByVal iBranchCode As String)
        dsSales = New DataSet
        GISObj.Select_Sales(dsSales, iBranchCode)

        ListView1.Items.Clear()
        For Each rowSales As DataRow In dsSales.Tables("Sales").Rows
            Dim itemx As New ListViewItem
            itemx.Text = CV.String(rowSales("SalesNo"))
            itemx.SubItems.Add(CV.String(rowSales("SalesName")))
            ListView1.Items.Add(itemx)
        Next
    End Sub

    ''' <summary>
    ''' SelectedValue can be Nothing while the ComboBox is still binding; ToString then throws, the
    ''' exception is caught, and the ListView keeps its previous items.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            Call Select_Sales(ComboBox1.SelectedValue.ToString)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds the full tracking page into strscript, writes it to GIS\salesmandailytracking.html
    ''' and returns True unless page building throws; a failed file write alone still returns True,
    ''' so the viewer opens from the in-memory text.
    ''' </summary>
    Private Function Create_File_GoogleMaps() As Boolean
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim FileName As String

            ' Both picker values are turned into text through CV.StringDateEN and passed as the
            ' range to every Select_Date call below.
            Dim datefrom As String = CV.StringDateEN(DTPFromDate.Value)
            Dim dateto As String = CV.StringDateEN(DTPToDate.Value)

            Dim saleno As String

            Dim dsDocDate As New DataSet

            strscript = "<!DOCTYPE html>" & vbCrLf
            strscript &= "<html>" & vbCrLf
            strscript &= "<head>" & vbCrLf
            strscript &= "<meta name='viewport' content='initial-scale=1.0, user-scalable=no'>" & vbCrLf
            strscript &= "<meta charset='utf-8'>" & vbCrLf
            strscript &= "<meta http-equiv='X-UA-Compatible' content='IE=edge'/>" & vbCrLf
            strscript &= "<title>Google Maps Multiple Markers</title>" & vbCrLf
            ' The API is loaded without async, so google.maps exists by the time the inline script
            ' at the end of the body runs.
            strscript &= "<script type='text/javascript' src='https://maps.googleapis.com/maps/api/js?key=YOUR_GOOGLE_MAPS_API_KEY'></script>" & vbCrLf

            strscript &= "</head>" & vbCrLf

            strscript &= "<style type=""text/css"">" & vbCrLf
            strscript &= "#map_canvas {" & vbCrLf
            strscript &= "width:1100px;" & vbCrLf
            strscript &= "height:670px;" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= ".novel{width:220px; height:670px; overflow:auto; border:1px solid silver; font-family: Verdana, Arial, sans serif; font-size: 12px;}" & vbCrLf
            strscript &= "</style>" & vbCrLf

            strscript &= "<body>" & vbCrLf
            strscript &= "<table border=0>" & vbCrLf
            strscript &= "<tr>" & vbCrLf
            strscript &= "<td>" & vbCrLf
            ' The script looks up this div by id 'map' and fills side_bar with the generated
            ' checkbox tree.
            strscript &= "<div id='map' style='width:1100px; height:670px'></div>" & vbCrLf
            strscript &= "</td>" & vbCrLf
            strscript &= "<td>" & vbCrLf
            strscript &= "<div id='side_bar' class='novel'></div>" & vbCrLf
            strscript &= "</td>" & vbCrLf
            strscript &= "</tr>" & vbCrLf
            strscript &= "</table>" & vbCrLf

            strscript &= "<script type='text/javascript'>" & vbCrLf

            ' The rows gathered here have these shapes: sales is [n, saleno]; categorys is [n,
            ' date, saleno, key]; locations is [label, lat, lng, n, dateIndex, dateText, typeText,
            ' custText, amountText, key], where key is date followed by saleno, e.g. date D1 and
            ' salesman S01 give D1S01.
            Dim numSales As Integer = 0
            Dim dSales As String = ""
            Dim dDocDate As String = ""
            Dim dLocations As String = ""
            Dim custname As String = ""

            ' Only ticked salesmen contribute; numSales counts just those, so sales[z][0] runs 1,
            ' 2, 3 with no gaps.
            For Each item As ListViewItem In ListView1.Items
                If item.Checked Then
                    numSales = numSales + 1
                    saleno = item.Text

                    ' Each entry gets a trailing comma, and the last one is trimmed after the
                    ' loop.
                    dSales = dSales & "[" & numSales & ",'" & JsText(saleno) & "']" & ","

                    dsDocDate = New DataSet
                    GISObj.Select_Date(dsDocDate, saleno, datefrom, dateto)

                    Dim numDocDate As Integer = 0

                    ' numDocDate restarts at 1 for every salesman, so categorys[j][0] repeats
                    ' across salesmen and only the key in column 3 tells dates apart.
                    For Each rowDocDate As DataRow In dsDocDate.Tables("DocDate").Rows
                        Dim ddate As String = CV.String(rowDocDate("DocDate"))

                        numDocDate = numDocDate + 1
                        dDocDate = dDocDate & "[" & numDocDate & ",'" & JsText(CV.String(rowDocDate("DocDate"))) & "','" & JsText(saleno) & "','" & JsText(ddate & saleno) & "']" & ","

                        ' The view rows are loaded into the same DataSet whose DocDate table is
                        ' being looped over; the DocDate check below keeps only rows for the
                        ' current date.
                        GISObj.Select_ViewSales(dsDocDate, saleno, CV.String(rowDocDate("DocDate")))

                        Dim numlocations As Integer = 0

                        For Each row As DataRow In dsDocDate.Tables("vGISSales").Rows
                            If ddate = CV.String(row("DocDate")) Then
                                ' Rows missing either coordinate are skipped, since a marker needs
                                ' a position; numlocations counts only kept rows and becomes the
                                ' marker's zIndex.
                                If CV.String(row("Longitude")) <> "" AndAlso CV.String(row("Latitude")) <> "" Then
                                    custname = GISObj.Get_CustomerName(CV.String(row("CustNo")))
                                    numlocations = numlocations + 1
                                    ' Every text piece passes through JsText because it is written
                                    ' inside a single-quoted JavaScript literal; NetTotal is fixed
                                    ' to two decimals, so 1234.5 becomes Amount: 1234.50 before
                                    ' escaping.
                                    dLocations = dLocations & "['DocNo: " & JsText(CV.String(row("DocNo"))) & "','" & JsText(CV.String(row("Latitude"))) & "','" & JsText(CV.String(row("Longitude"))) & "'," & numlocations & "," & numDocDate & "," & "'Date: " & JsText(ddate & "  " & CV.String(row("DocTime"))) & "','Type: " & JsText(CV.String(row("DocType"))) & "','CustNo: " & JsText(CV.String(row("CustNo")) & "  " & custname) & "','Amount: " & JsText(CV.Double(row("NetTotal")).ToString("0.00")) & "','" & JsText(ddate & saleno) & "']" & ","
                                End If
                            End If
                            ' Yields to the message loop so the form keeps repainting while one
                            ' customer lookup runs per row.
                            Application.DoEvents()
                        Next

                        Application.DoEvents()

                    Next

                End If

                Application.DoEvents()
            Next

            ' With no ticked salesmen or no rows, each array is emitted empty, e.g. var sales =
            ' [];, and the loops below simply do nothing.
            If dSales.Length > 0 Then dSales = dSales.Substring(0, dSales.Length - 1)
            strscript &= " var sales = [" & dSales & "];"

            If dDocDate.Length > 0 Then dDocDate = dDocDate.Substring(0, dDocDate.Length - 1)
            strscript &= " var categorys = [" & dDocDate & "];"

            If dLocations.Length > 0 Then dLocations = dLocations.Substring(0, dLocations.Length - 1)
            strscript &= " var locations = [" & dLocations & "];"


            ' Runs as the page is parsed; nothing waits for a load event, which relies on the
            ' synchronous API script in the head.
            strscript &= "var map = new google.maps.Map(document.getElementById('map'), {" & vbCrLf
            strscript &= "zoom: 6," & vbCrLf
            strscript &= "center: new google.maps.LatLng(12.725364, 101.1723985)," & vbCrLf
            strscript &= "mapTypeId: google.maps.MapTypeId.ROADMAP});" & vbCrLf

            strscript &= "var infowindow = new google.maps.InfoWindow({maxWidth: 150});" & vbCrLf
            strscript &= "var marker, i, j, z;" & vbCrLf

            strscript &= "var markers = [];" & vbCrLf
            strscript &= "var marker = [];" & vbCrLf
            strscript &= "var category = [];" & vbCrLf
            strscript &= "var html = '<b>Salesman Tracking</b><br/>';" & vbCrLf
            strscript &= "var detail=[];" & vbCrLf
            ' HTML-escapes values before they go into innerHTML; JsText guards the JavaScript
            ' literal layer and esc guards the markup layer built from it.
            strscript &= "function esc(s) { return String(s).replace(/&/g,'&amp;').replace(/</g,'&lt;').replace(/>/g,'&gt;').replace(/""/g,'&quot;').replace(/'/g,'&#39;'); }" & vbCrLf

            ' Three nested loops build the sidebar: one checkbox and hidden div per salesman,
            ' inside it one checkbox and hidden div per date whose saleno matches, and inside that
            ' one link per location whose key matches.
            strscript &= "for (z = 0; z < sales.length; z++) {  " & vbCrLf
            strscript &= "html+=""<input type='checkbox' id='""+esc(sales[z][1])+""' onclick='javascript:ExposeList2(this,""+z+"");'>"";" & vbCrLf
            strscript &= "html+='<b>'+esc(sales[z][1])+'</b><br/>';" & vbCrLf
            strscript &= "html+=""<div id=""+z+""checkdiv""+z+"" style='width:200px;height:400px;overflow:auto;border:1px solid blue;display:none'>"";" & vbCrLf

            strscript &= "for (j = 0; j < categorys.length; j++) {  " & vbCrLf
            strscript &= "if(sales[z][1]==categorys[j][2]) {  " & vbCrLf
            strscript &= "var divname='testdiv'+j;" & vbCrLf

            ' A date checkbox both reveals its location list through ExposeList and shows or hides
            ' that date's markers through boxclick, both addressed by the date index j.
            strscript &= "html+=""<input type='checkbox' id=""+categorys[j][0]+"" onclick='javascript:ExposeList(this,""+j+"",""+z+"");boxclick(this,""+j+"");'>"";" & vbCrLf
            strscript &= "html+='<b>'+esc(categorys[j][1])+'</b><br/>';" & vbCrLf
            strscript &= "html+=""<div id=""+z+""testdiv""+j+"" style='width:180px;height:200px;overflow:auto;border:1px solid blue;display:none'>"";" & vbCrLf

            strscript &= "for (i = 0; i < locations.length; i++) {" & vbCrLf
            ' Column 3 of a date row and column 9 of a location row carry the same key, which is
            ' what ties a marker to its date checkbox.
            strscript &= "if(categorys[j][3]==locations[i][9]) {  " & vbCrLf

            strscript &= "marker = new google.maps.Marker({" & vbCrLf
            strscript &= "position: new google.maps.LatLng(locations[i][1], locations[i][2])," & vbCrLf
            strscript &= "map: map,title:locations[i][0],zIndex:locations[i][3],icon:'http://maps.google.com/mapfiles/kml/pal4/icon62.png',details:locations[i][1]" & vbCrLf
            strscript &= "});" & vbCrLf
            ' Markers start hidden and are stored at the location's own index i, so show, hide and
            ' myclick can reach them by that index.
            strscript &= "marker.setVisible(false);" & vbCrLf
            strscript &= "markers[i] =marker;" & vbCrLf

            strscript &= "detail[i] = ""<b>"" + esc(locations[i][0]) + ""</b> <br/>"" +  ""<b>"" + esc(locations[i][5]) + ""</b> <br/>"" +  ""<b>"" + esc(locations[i][6]) + ""</b> <br/>"" +  ""<b>"" + esc(locations[i][7]) + ""</b> <br/>"" +  ""<b>"" + esc(locations[i][8]) + ""</b> <br/>"";" & vbCrLf

            ' The immediately invoked function captures this iteration's marker and i; with
            ' function-scoped var, a plain closure would see only the final values once the loop
            ' ends.
            strscript &= "google.maps.event.addListener(marker, 'click', (function(marker, i) {" & vbCrLf
            strscript &= "return function() {" & vbCrLf
            strscript &= "infowindow.setContent(detail[i]);" & vbCrLf
            strscript &= "infowindow.open(map, marker);" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "})(marker, i));" & vbCrLf

            ' Each sidebar link calls myclick with the location index, which reopens the same
            ' detail text built above.
            strscript &= "html += '<a href=""javascript:myclick(' + i + ')"">' + esc(locations[i][0]) + '<\/a><br>';" & vbCrLf

            strscript &= "}" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "html +='</div>';" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "html +='</div>';" & vbCrLf
            strscript &= "}" & vbCrLf
            ' The sidebar is written once after all loops so the half-built markup never reaches
            ' the page.
            strscript &= "document.getElementById(""side_bar"").innerHTML = html;" & vbCrLf

            ' Pans to the location's coordinates and opens its stored detail anchored to
            ' markers[i].
            strscript &= "function myclick(i) {" & vbCrLf
            strscript &= "google.maps.event.trigger(locations[i], 'click');" & vbCrLf
            strscript &= "map.panTo(new google.maps.LatLng(locations[i][1],locations[i][2]));" & vbCrLf
            strscript &= "infowindow.setContent(detail[i]);" & vbCrLf
            strscript &= "infowindow.open(map, markers[i]);" & vbCrLf
            strscript &= "}" & vbCrLf

            ' category is a date index j; every location sharing that date's key is shown, across
            ' all positions in the array.
            strscript &= "function show(category) {" & vbCrLf
            strscript &= "for(var i=0; i<locations.length; i++) {" & vbCrLf
            strscript &= "if(locations[i][9]  == categorys[category][3]) {" & vbCrLf
            strscript &= "markers[i].setVisible(true);" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "}" & vbCrLf

            ' Hiding also closes the shared info window so it does not stay open over a hidden
            ' marker.
            strscript &= "function hide(category) {" & vbCrLf
            strscript &= "for(var i=0; i<locations.length; i++) {" & vbCrLf
            strscript &= "if(locations[i][9]  == categorys[category][3]) {" & vbCrLf
            strscript &= "markers[i].setVisible(false);" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "infowindow.close();" & vbCrLf
            strscript &= " }" & vbCrLf

            strscript &= "function boxclick(box,category) {" & vbCrLf
            strscript &= "if(box.checked) {" & vbCrLf
            strscript &= "show(category);" & vbCrLf
            strscript &= "}else{" & vbCrLf
            strscript &= "hide(category);" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "}" & vbCrLf

            ' The id built here must match the pattern at the per-date div, salesman index then
            ' testdiv then date index.
            strscript &= "function ExposeList(box,category,iZ){ " & vbCrLf
            strscript &= "if(box.checked){" & vbCrLf
            strscript &= "document.getElementById(iZ+""testdiv""+category).style.display=""block"";" & vbCrLf
            strscript &= "}else{" & vbCrLf
            strscript &= "document.getElementById(iZ+""testdiv""+category).style.display=""none"";" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "}" & vbCrLf

            ' Matches the per-salesman div id, where the salesman index appears on both sides of
            ' checkdiv.
            strscript &= "function ExposeList2(box,category){ " & vbCrLf
            strscript &= "if(box.checked){" & vbCrLf
            strscript &= "document.getElementById(category+""checkdiv""+category).style.display=""block"";" & vbCrLf
            strscript &= "}else{" & vbCrLf
            strscript &= "document.getElementById(category+""checkdiv""+category).style.display=""none"";" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "}" & vbCrLf

            strscript &= "</script>" & vbCrLf
            strscript &= "</body>" & vbCrLf
            strscript &= "</html>" & vbCrLf

            ' Any failure creating the folder or writing the file is caught here, so the outer
            ' result is still set to True.
            Try
                If Not IO.Directory.Exists(Application.StartupPath & "\GIS") Then
                    IO.Directory.CreateDirectory(Application.StartupPath & "\GIS")
                End If

                ' The name is fixed and FileMode.Create truncates it, so each run replaces the
                ' previous page.
                FileName = Application.StartupPath & "\GIS\" & "salesmandailytracking.html"
                Using fs As New IO.FileStream(FileName, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.Write)
                    ' UTF8 matches the page's meta charset, so non-ASCII text in labels displays
                    ' correctly.
                    Using sw As New IO.StreamWriter(fs, System.Text.Encoding.UTF8)
                        sw.WriteLine(strscript)
                    End Using
                End Using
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

    Private Shared Function JsText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In value
            If Char.IsLetterOrDigit(c) OrElse c = " "c OrElse c = "."c OrElse c = "-"c OrElse c = ":"c OrElse c = "/"c OrElse c = ","c Then
                sb.Append(c)
            Else
                ' AscW returns a UTF-16 code unit, so a character outside the basic plane becomes
                ' two escapes, which JavaScript joins back into one character.
                sb.Append("\u").Append(AscW(c).ToString("x4"))
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Builds a standalone coordinates demo page into strscript and always returns True; unlike the
    ''' tracking page it loads the API asynchronously and lets the callback initMap create the map.
    ''' </summary>
    Private Function GoogleMaps_Sample() As Boolean
        Try

            strscript = "<!DOCTYPE html>" & vbCrLf
            strscript &= "<html>" & vbCrLf
            strscript &= "<head>" & vbCrLf
            strscript &= "<title>Showing pixel and tile coordinates</title>" & vbCrLf
            strscript &= "<meta name='viewport' content='initial-scale=1.0'>" & vbCrLf
            strscript &= "<meta charset='utf-8'>" & vbCrLf
            strscript &= "<style>" & vbCrLf
            strscript &= "html, body {" & vbCrLf
            strscript &= "height: 100%;" & vbCrLf
            strscript &= "margin: 0;" & vbCrLf
            strscript &= "padding: 0;" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "#map {" & vbCrLf
            strscript &= "height: 100%;" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "</style>" & vbCrLf
            strscript &= "</head>" & vbCrLf
            strscript &= "<body>" & vbCrLf
            strscript &= "<div id='map'></div>" & vbCrLf
            strscript &= "<script>" & vbCrLf

            strscript &= "function initMap() {" & vbCrLf
            strscript &= "var chicago = new google.maps.LatLng(41.850, -87.650);" & vbCrLf

            strscript &= "var map = new google.maps.Map(document.getElementById('map'), {" & vbCrLf
            strscript &= "center: chicago," & vbCrLf
            strscript &= "zoom: 3" & vbCrLf
            strscript &= "});" & vbCrLf

            strscript &= "var coordInfoWindow = new google.maps.InfoWindow();" & vbCrLf
            strscript &= "coordInfoWindow.setContent(createInfoWindowContent(chicago, map.getZoom()));" & vbCrLf
            strscript &= "coordInfoWindow.setPosition(chicago);" & vbCrLf
            strscript &= "coordInfoWindow.open(map);" & vbCrLf

            strscript &= "map.addListener('zoom_changed', function() {" & vbCrLf
            strscript &= "coordInfoWindow.setContent(createInfoWindowContent(chicago, map.getZoom()));" & vbCrLf
            strscript &= "coordInfoWindow.open(map);" & vbCrLf
            strscript &= "});" & vbCrLf
            strscript &= "}" & vbCrLf

            strscript &= "var TILE_SIZE = 256;" & vbCrLf

            strscript &= "function createInfoWindowContent(latLng, zoom) {" & vbCrLf
            ' scale is 2 to the power zoom; world coordinates are in one 256-pixel tile at zoom 0,
            ' so at zoom 3 a world x of 100 gives pixel x 800 and tile x 3.
            strscript &= "var scale = 1 << zoom;" & vbCrLf

            strscript &= "var worldCoordinate = project(latLng);" & vbCrLf

            strscript &= "var pixelCoordinate = new google.maps.Point(" & vbCrLf
            strscript &= "Math.floor(worldCoordinate.x * scale)," & vbCrLf
            strscript &= "Math.floor(worldCoordinate.y * scale));" & vbCrLf

            strscript &= "var tileCoordinate = new google.maps.Point(" & vbCrLf
            strscript &= "Math.floor(worldCoordinate.x * scale / TILE_SIZE)," & vbCrLf
            strscript &= "Math.floor(worldCoordinate.y * scale / TILE_SIZE));" & vbCrLf

            strscript &= "return [" & vbCrLf
            strscript &= "'Chicago, IL'," & vbCrLf
            strscript &= "'LatLng: ' + latLng," & vbCrLf
            strscript &= "'Zoom level: ' + zoom," & vbCrLf
            strscript &= "'World Coordinate: ' + worldCoordinate," & vbCrLf
            strscript &= "'Pixel Coordinate: ' + pixelCoordinate," & vbCrLf
            strscript &= "'Tile Coordinate: ' + tileCoordinate" & vbCrLf
            strscript &= "].join('<br>');" & vbCrLf
            strscript &= "}" & vbCrLf

            strscript &= "// The mapping between latitude, longitude and pixels is defined by the web" & vbCrLf
            strscript &= "// mercator projection." & vbCrLf

            ' Longitude maps linearly onto the tile width: -87.65 gives 256 × (0.5 − 0.2435),
            ' about 65.67; latitude goes through the Mercator log term after clamping.
            strscript &= "function project(latLng) {" & vbCrLf
            strscript &= "var siny = Math.sin(latLng.lat() * Math.PI / 180);" & vbCrLf

            strscript &= "// Truncating to 0.9999 effectively limits latitude to 89.189. This is" & vbCrLf
            strscript &= "// about a third of a tile past the edge of the world tile." & vbCrLf
            strscript &= "siny = Math.min(Math.max(siny, -0.9999), 0.9999);" & vbCrLf

            strscript &= "return new google.maps.Point(" & vbCrLf
            strscript &= " TILE_SIZE * (0.5 + latLng.lng() / 360)," & vbCrLf
            strscript &= "TILE_SIZE * (0.5 - Math.log((1 + siny) / (1 - siny)) / (4 * Math.PI)));" & vbCrLf
            strscript &= "}" & vbCrLf
            strscript &= "</script>" & vbCrLf

            strscript &= "<script async defer" & vbCrLf
            strscript &= "src='http://maps.google.com/maps/api/js?sensor=false&callback=initMap'> " & vbCrLf
            strscript &= "</script>" & vbCrLf
            strscript &= "</body>" & vbCrLf
            strscript &= "</html>" & vbCrLf

        Catch ex As Exception

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Both buttons are disabled so a second click cannot start another build while the page is
    ''' built and the viewer is open; Finally re-enables them even after an error.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        OK_Button.Enabled = False
        Cancel_Button.Enabled = False
        Try
            If Create_File_GoogleMaps() = True Then
                Dim frm As New frmGoogleMaps
                With frm
                    .Text = XpCaption1.Text.Trim
                    ' The viewer gets the page text from memory, not from the saved file, so the
                    ' display works even when the write failed.
                    .HTML_Script = strscript
                    .ShowDialog()
                    .Dispose()
                    .Close()
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "OK_Button")
        Finally
            OK_Button.Enabled = True
            Cancel_Button.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Closes with Cancel as the dialog result and builds no page.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
