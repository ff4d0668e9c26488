' Builds and shows a map of one salesman's customer visits for a chosen branch and date. On load
' the branch list is filled, then the salesman list for the selected branch; changing the branch
' reloads the salesmen. The View button checks both choices, then Create_File_GoogleMaps reads the
' customer and tracking rows, writes an HTML page that uses the Google Maps JavaScript API, saves
' it under the GIS folder and opens it in WebBrowser1. Both combo loaders share the dsData field,
' so the branch list must be loaded before the salesman list.
Imports System.IO

Public Class frmReportGIS_BySalesman

    Private BranchObj As New Branch
    Private SalesObj As New Sales
    Private GISObj As New GIS

    Private dsData As New DataSet
    Dim result As Boolean = False
    ''' <summary>
    ''' Stays False until Load ends, so selection changes raised while the branch combo is being
    ''' bound do not call Show_Sales a second time.
    ''' </summary>
    Dim Loaded As Boolean = False

    Private Sub frmReportGIS_BySalesman_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        Call LanguageRM.Set_Language(Me)

        DTPFromDate.Value = Now()

        ' Order matters: Show_Sales reads cboBranch.SelectedValue and adds its table to the
        ' DataSet that Show_Branch creates.
        Call Show_Branch()
        Call Show_Sales()

        Loaded = True

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Show_Branch()
        Try
            ' Replaces the shared DataSet, so any Sales table loaded before is dropped along with
            ' it.
            dsData = New DataSet
            Call BranchObj.Select_Branch_Combobox_Select(dsData)
            With cboBranch
                .DisplayMember = "BranchName"
                .ValueMember = "BranchCode"

                .DataSource = dsData.Tables("Branch").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Show_Sales()
        Try
            ' Clears the old salesman rows so a branch change does not add to them; on the first
            ' call the table does not exist yet, and the error is ignored.
            dsData.Tables("Sales").Clear()
        Catch ex As Exception
        End Try
        Try
            Call SalesObj.Select_Sales_ComboBox_Select(dsData, cboBranch.SelectedValue.ToString)
            With cboSales
                .DisplayMember = "SalesName"
                .ValueMember = "SalesNo"

                .DataSource = dsData.Tables("Sales").DefaultView
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Show_Sales", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Dim msg As String

        ' Index 0 is rejected for both lists, so the first row of each list never counts as a
        ' valid choice.
        If cboBranch.SelectedIndex = 0 Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cboBranch.Focus()
            Exit Sub
        End If

        If cboSales.SelectedIndex = 0 Then
            msg = "Invalid data."
            MessageAlert.Show_NoHeader(LanguageRM.Get_Language(msg), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            cboSales.Focus()
            Exit Sub
        End If

        ' The build loop calls DoEvents, so the panel is disabled to stop the branch, salesman or
        ' date from changing while the page is being built.
        pnlCondition.Enabled = False

        Call Create_File_GoogleMaps()

        pnlCondition.Enabled = True
    End Sub

    Private Function Create_File_GoogleMaps() As Boolean
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim BranchCode As String = CV.String(cboBranch.SelectedValue.ToString)
            Dim SalesNo As String = CV.String(cboSales.SelectedValue.ToString)
            ' Only the date part of the picker is passed on, so every visit on that day is
            ' included.
            Dim DocDate As String = CV.StringDateEN(DTPFromDate.Value)

            Dim ds As New DataSet
            GISObj.Select_Tracking_Customer(ds, BranchCode, SalesNo, DocDate)

            Dim CustNo, CustName, Latitude, Longitude As String
            Dim SCriptLocation As String

            SCriptLocation = "var locations = ["
            With ds.Tables("Customer").Rows
                ' Each customer row becomes one array entry of the form [title, latitude,
                ' longitude, info HTML]; the map script reads these by index 0 to 3.
                For i As Integer = 0 To .Count - 1
                    CustNo = CV.String(ds.Tables("Customer").Rows(i).Item("CustNo"))
                    CustName = CV.String(ds.Tables("Customer").Rows(i).Item("CustName"))
                    Latitude = CV.String(ds.Tables("Customer").Rows(i).Item("Latitude"))
                    Longitude = CV.String(ds.Tables("Customer").Rows(i).Item("Longitude"))

                    Try
                        ' The Tracking rows of the previous customer are removed first; Finally
                        ' runs the query even when the table does not exist yet, as on the first
                        ' customer.
                        ds.Tables("Tracking").Clear()
                    Catch ex As Exception

                    Finally
                        Call GISObj.Select_Tracking(ds, BranchCode, SalesNo, DocDate, CustNo)
                    End Try

                    ' Each value is passed through mFunction.CSQ before it is put into the script
                    ' text.
                    SCriptLocation += "[" & mFunction.CSQ(CustNo & " : " & CustName) & "," & mFunction.CSQ(Latitude) & "," & mFunction.CSQ(Longitude)

                    'Create Script InfoWIndow 
                    Dim ScripInfo As String = ""
                    With ds.Tables("Tracking").Rows
                        For j As Integer = 0 To .Count - 1
                            If ScripInfo.Length > 0 Then ScripInfo += "<br>"

                            ' Type "3" adds an invoice line and "4" adds a credit note line; rows
                            ' of any other type add no text of their own. For example, invoice
                            ' INV1 with NetTotal 1234.5 gives "Invoice : INV1 : 1,234.50".
                            If CV.String(ds.Tables("Tracking").Rows(j).Item("TransacType")).Equals("3") Then
                                ScripInfo += "Invoice : " & CV.String(ds.Tables("Tracking").Rows(j).Item("DocNo")) & " : " & String.Format("{0:#,##0.00}", CV.Double(ds.Tables("Tracking").Rows(j).Item("NetTotal")))
                            ElseIf CV.String(ds.Tables("Tracking").Rows(j).Item("TransacType")).Equals("4") Then
                                ScripInfo += "Credit Note : " & CV.String(ds.Tables("Tracking").Rows(j).Item("DocNo")) & " : " & String.Format("{0:#,##0.00}", CV.Double(ds.Tables("Tracking").Rows(j).Item("NetTotal")))
                            End If

                            System.Windows.Forms.Application.DoEvents()
                        Next
                    End With
                    ' The info text starts with the same customer title, so the entry for customer
                    ' C01 "Shop A" with that invoice reads "C01 : Shop A<br>Invoice : INV1 :
                    ' 1,234.50".
                    SCriptLocation += "," & mFunction.CSQ(CustNo & " : " & CustName & "<br>" & ScripInfo)
                    ' This leaves a comma after the last entry, which JavaScript array literals
                    ' allow.
                    SCriptLocation += "], "

                    System.Windows.Forms.Application.DoEvents()
                Next
            End With
            ' With no customer rows the array is empty, and initMap shows a message in place of
            ' the map.
            SCriptLocation += "];"

            Dim str As New Text.StringBuilder("")
            With str
                .AppendLine("<!DOCTYPE html> ")
                .AppendLine("<html> ")
                .AppendLine("<head> ")
                .AppendLine("<title>Salesman Tracking</title> ")
                .AppendLine("<meta name='viewport' content='initial-scale=1.0'> <meta charset='utf-8'> <meta http-equiv='X-UA-Compatible' content='IE=edge'/> ")
                .AppendLine("<style> #map { height: 100%; } html, body { height: 100%; margin: 0; padding: 0; } </style> ")
                .AppendLine("</head> ")
                .AppendLine("<body> ")
                .AppendLine("<div id='map'></div> ")

                '<script> 
                .AppendLine("<script> ")
                .Append(SCriptLocation & " ")
                .AppendLine("function initMap() { ")
                .AppendLine("if (locations.length === 0) { document.getElementById('map').innerHTML = 'No customer visits on this date.'; return; } ")
                ' The route starts at the first customer row and ends at the last, so the row
                ' order from Select_Tracking_Customer sets the route. With one row, start and end
                ' are the same point.
                .AppendLine("var startPoint = new google.maps.LatLng(locations[0][1], locations[0][2]); ")
                .AppendLine("var endPoint = new google.maps.LatLng(locations[locations.length - 1][1], locations[locations.length - 1][2]); ")
                .AppendLine("var wayPoint = []; ")
                .AppendLine("var map = new google.maps.Map(document.getElementById('map'), { zoom: 10, center: startPoint }); ")
                .AppendLine("var marker, i, info; ")
                .AppendLine("for (i = 0; i < locations.length; i++) { ")
                ' Markers are labelled 1, 2, 3 and so on in array order, matching the route order.
                .AppendLine("marker = new google.maps.Marker({ position: new google.maps.LatLng(locations[i][1], locations[i][2]), map: map, title: locations[i][0], label: ''+(i+1) }); ")
                .AppendLine("info = new google.maps.InfoWindow(); ")
                ' The wrapping function fixes marker and i for each listener; without it every
                ' click would use the values left after the loop. All markers share one
                ' InfoWindow, so opening one closes the others.
                .AppendLine("google.maps.event.addListener(marker, 'click', (function(marker, i) { return function() { info.setContent(locations[i][3]); info.open(map, marker); } })(marker, i));")
                .AppendLine("} ")
                ' Only the entries between the first and the last become waypoints, and with
                ' stopover false they shape the path without splitting it into legs.
                .AppendLine("for (i = 1; i < locations.length-1; i++) { ")
                .AppendLine("wayPoint.push( { location: new google.maps.LatLng(locations[i][1], locations[i][2]), stopover: false } ); ")
                .AppendLine("} ")
                .AppendLine("var directionsService = new google.maps.DirectionsService();")
                .AppendLine("var directionsRenderer = new google.maps.DirectionsRenderer({ draggable: false, map: map, panel: document.getElementById('right-panel'), suppressMarkers: true, suppressInfoWindows: true }); ")
                .AppendLine("displayRoute( startPoint, endPoint, wayPoint, directionsService, directionsRenderer ); ")
                .AppendLine("function displayRoute(origin, destination, waypoint, service, display) { ")
                .AppendLine("service.route( { origin: origin, destination: destination, waypoints: waypoint, travelMode: google.maps.TravelMode.WALKING, avoidTolls: true }, function(response, status) { ")
                .AppendLine("if (status === 'OK') { display.setDirections(response); } else { alert('Could not display directions due to: ' + status); } ")
                .AppendLine("} ); ")
                .AppendLine("} ")
                .AppendLine("} ")
                .AppendLine("</script>")

                .AppendLine("<script async defer src='https://maps.googleapis.com/maps/api/js?key=YOUR_GOOGLE_MAPS_API_KEY&callback=initMap'></script> ")
                .AppendLine("</body>")
                .AppendLine("</html>")
                .AppendLine("")
            End With

            Dim HtmlFile As String = "salesman_tracking.html"
            ' The file is overwritten on each view and written as UTF-8 to match the page's
            ' charset meta tag. If the GIS folder does not exist the write throws, and the error
            ' is shown by the Catch below.
            Using writer As New StreamWriter(Path.Combine(Application.StartupPath & "\GIS\", HtmlFile), False, System.Text.Encoding.UTF8)
                writer.Write(str.ToString())
            End Using

            WebBrowser1.ScriptErrorsSuppressed = True
            WebBrowser1.Navigate(Path.Combine(Application.StartupPath & "\GIS\", HtmlFile))

            ' result is a form field, so the value returned is the outcome of this call only
            ' because both branches set it.
            result = True
        Catch ex As Exception
            result = False
            MessageBox.Show(ex.Message, "Create_File_GoogleMaps", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs after both success and failure, so the cursor is always reset here even if the
            ' page has not finished loading.
            WebBrowser1.Refresh()

            Cursor.Current = Cursors.Default
        End Try
        Return result
    End Function

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub WebBrowser1_Navigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        Try
            WebBrowser1.AllowNavigation = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "WebBrowser1_Navigated")
        End Try
    End Sub

    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        Try
            ' A navigation to about:blank is stopped and further navigation is blocked until the
            ' next Navigated event turns it back on.
            If e.Url.ToString.Contains("about:blank") Then
                WebBrowser1.Stop()
                WebBrowser1.AllowNavigation = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "WebBrowser1_Navigating")
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dlg As New OpenFileDialog
        dlg.Title = "Open file for WebBrowser"
        ' Lets the user open any file, by default the saved map pages in the GIS folder, in the
        ' same browser control.
        dlg.InitialDirectory = Application.StartupPath & "\GIS"
        dlg.Multiselect = False

        If (dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            MessageBox.Show(dlg.FileName)
            WebBrowser1.Navigate(dlg.FileName)
        End If
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        ' Only after Load has finished, so the salesman list is reloaded for real branch changes
        ' only.
        If Loaded Then
            Try
                Call Show_Sales()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "cboBranch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
End Class
