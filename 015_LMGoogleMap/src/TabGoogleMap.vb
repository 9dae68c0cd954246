' Hosts an embedded Google Maps page in a WebBrowser so the user can place a map and marker for an
' OBJGoogleMap object, and writes the edited values back to that object. ShowMap builds the page
' from the object's zoom, center and marker strings. The page reports every pan, zoom or marker
' drag by setting the document title, which WebBrowser1_DocumentTitleChanged parses into pending
' fields. Timer1 then commits those fields once, with an undo entry and a property-change notice
' to the kernel. Editing the address geocodes it through the object and redraws the page.
Imports System.Windows.Forms
Imports RalreRel

Public Class TabGoogleMap

    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_googlemap As OBJGoogleMap
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Dim m_blnInitDone As Boolean = False
    ''' <summary>
    ''' Pending values parsed from the page title; Timer1_Tick compares them with the object's
    ''' values and copies them over only when one differs.
    ''' </summary>
    Dim m_strZoom As String
    Dim m_strCenterLatLng As String
    Dim m_strMarkerLatLng As String

    Public lang As String
    Public slang As String

    Public Sub New(ByVal objmanage As OBJGoogleMap, ByVal obj As LMHypKernelWrp9.CLMObject)
        m_googlemap = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)
        Dim str As String
        m_kernel.GetAppliactionLanguage(str)
        ' "fr-FR" gives lang "fr" and slang "FR"; without a hyphen, slang is empty.
        Dim ar() As String = str.Split("-")
        lang = ar(0)
        If ar.Length > 1 Then slang = ar(1) Else slang = ""
        InitializeComponent()

        If Not m_kernel.isjQueryMobileVersion Then
            PanelName.Visible = False
            directionsCheckbox.Visible = False
            ' Shrinks the panel to the text box's bottom plus its top offset, leaving the same
            ' margin below the box as above it.
            Panel1.Height = TextBoxAddress.Bottom + TextBoxAddress.Top
        End If


        '====> Customize language.
        Call VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    Private Sub TextBoxAddress_KeyUp(ByVal sender As System.Object, ByVal e As KeyEventArgs) Handles TextBoxAddress.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter commits the same way leaving the box does; the handler ignores its arguments,
            ' so Nothing is passed.
            TextBoxAddress_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            ' Escape restores the stored address and puts the caret at the end, so the change is
            ' dropped and nothing is geocoded.
            TextBoxAddress.Text = m_googlemap.m_strAddress
            TextBoxAddress.SelectionStart = TextBoxAddress.Text.Length
        End If
    End Sub

    Public Sub Init()
        ' Runs at most once per tab, so later calls keep the user's edits instead of reloading
        ' them from the object.
        If m_blnInitDone Then Return
        m_objwrp.GetKernel(m_kernel)
        Me.UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_googlemap.GetPresetName)
        FillObjetTab()
        m_blnInitDone = True
    End Sub

    Private Sub FillObjetTab()
        ' An object with no marker yet gets a default city for the current thread culture: zoom 9,
        ' with the center equal to the marker.
        If m_googlemap.m_strMarkerLatLng = "" Then
            If System.Threading.Thread.CurrentThread.CurrentCulture.Name = "de-DE" Then
                m_googlemap.m_strAddress = "Berlin"
                m_googlemap.m_strMarkerLatLng = "52.5160713195801,13.3769798278809"
                m_googlemap.m_strCenterLatLng = m_googlemap.m_strMarkerLatLng
                m_googlemap.m_strZoom = "9"
            ElseIf System.Threading.Thread.CurrentThread.CurrentCulture.Name = "es-ES" Then
                m_googlemap.m_strAddress = "Madrid"
                m_googlemap.m_strMarkerLatLng = "40.4202995300293,-3.70577001571655"
                m_googlemap.m_strCenterLatLng = m_googlemap.m_strMarkerLatLng
                m_googlemap.m_strZoom = "9"
            ElseIf System.Threading.Thread.CurrentThread.CurrentCulture.Name = "nl-NL" Then
                m_googlemap.m_strAddress = "Amsterdam"
                m_googlemap.m_strMarkerLatLng = "52.373119354248,4.89318990707397"
                m_googlemap.m_strCenterLatLng = m_googlemap.m_strMarkerLatLng
                m_googlemap.m_strZoom = "9"
            ElseIf System.Threading.Thread.CurrentThread.CurrentCulture.Name = "fr-FR" Then
                m_googlemap.m_strAddress = "Paris"
                m_googlemap.m_strMarkerLatLng = "48.8566667,2.3509871"
                m_googlemap.m_strCenterLatLng = m_googlemap.m_strMarkerLatLng
                m_googlemap.m_strZoom = "9"
            Else
                m_googlemap.m_strAddress = "Washington"
                m_googlemap.m_strMarkerLatLng = "38.8903694152832,-77.0319595336914"
                m_googlemap.m_strCenterLatLng = m_googlemap.m_strMarkerLatLng
                m_googlemap.m_strZoom = "9"
            End If
        End If

        TextBoxAddress.Text = m_googlemap.m_strAddress
        ' The CheckedChanged handler returns early here because the value already matches, so
        ' filling the tab pushes no undo entry.
        directionsCheckbox.Checked = m_googlemap.m_directions

        ShowMap()
    End Sub

    Private Sub ShowMap()
        Dim strHTML As String
        strHTML = "<!DOCTYPE html>"
        strHTML &= "<html>"
        strHTML &= "<head>"
        strHTML &= "    <script type='text/javascript' src='http://maps.google.com/maps/api/js?sensor=false'></script>"
        strHTML &= "</head>"
        strHTML &= "<body>"
        ' Sizes the map div 10 px smaller than the browser in each direction.
        strHTML &= "<div id='GoogleMap1' style='width:" & WebBrowser1.Width - 10 & "px;height:" & WebBrowser1.Height - 10 & "px;'></div>"
        strHTML &= "</body>"
        strHTML &= "</html>"
        strHTML &= "<script>"
        strHTML &= "var map;"
        strHTML &= "var marker;"
        strHTML &= "function InitGoogleMap(divid,CenterLat,CenteLg,MarkerLat,MarkerLg) {"
        strHTML &= "    var Centerlatlng = new google.maps.LatLng(CenterLat, CenteLg);"
        strHTML &= "    var Markerlatlng = new google.maps.LatLng(MarkerLat,MarkerLg);"
        strHTML &= "    var myOptions = {"
        strHTML &= "        zoom: " & m_googlemap.m_strZoom & ","
        strHTML &= "        center : Centerlatlng,"
        strHTML &= "        streetViewControl: false,"
        strHTML &= "        mapTypeControl: false,"
        strHTML &= "        zoomControl: true,"
        strHTML &= "        zoomControlOptions: { style: google.maps.ZoomControlStyle.SMALL }, "
        strHTML &= "        mapTypeId : google.maps.MapTypeId.ROADMAP"
        strHTML &= "     };"
        strHTML &= "   map = new google.maps.Map(document.getElementById(divid), myOptions);"
        strHTML &= "   marker = new google.maps.Marker({ map: map, position: Markerlatlng, draggable:true, animation: google.maps.Animation.DROP});"
        strHTML &= "   google.maps.event.addListener(map, 'bounds_changed',GoogleEventCoordsChanged);"
        strHTML &= "   google.maps.event.addListener(marker, 'mouseup',GoogleEventCoordsChanged);"
        strHTML &= "}"
        strHTML &= "function GoogleEventCoordsChanged()"
        strHTML &= "{"
        ' The title takes the form "lmzz,zoom,(lat, lng),(lat, lng)". Each LatLng's text form adds
        ' one comma, giving the six parts the title handler expects.
        strHTML &= "document.title='lmzz,'+map.zoom+"",""+map.center+"",""+marker.position;"
        strHTML &= "}"
        ' Each stored string is "lat,lng", so inserting it as is supplies two arguments. For
        ' example, "52.5,13.3" for both gives InitGoogleMap('GoogleMap1',52.5,13.3, 52.5,13.3).
        strHTML &= "InitGoogleMap('GoogleMap1'," & m_googlemap.m_strCenterLatLng & ", " & m_googlemap.m_strMarkerLatLng & ")"
        strHTML &= "</script>"
        WebBrowser1.DocumentText = strHTML

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        If m_googlemap.m_strZoom = m_strZoom And m_googlemap.m_strCenterLatLng = m_strCenterLatLng And m_googlemap.m_strMarkerLatLng = m_strMarkerLatLng Then Exit Sub
        ' The undo entry is pushed before the object's values are overwritten, so undo restores
        ' the state before the drag or zoom.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_googlemap.m_strZoom = m_strZoom
        m_googlemap.m_strCenterLatLng = m_strCenterLatLng
        m_googlemap.m_strMarkerLatLng = m_strMarkerLatLng
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
    Public Sub StartTimerRefresh()
        ' Stopping before starting restarts the interval, so a burst of bounds_changed events
        ' produces one commit after the last one.
        Timer1.Stop()
        Timer1.Start()
    End Sub
    Private Sub WebBrowser1_DocumentTitleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebBrowser1.DocumentTitleChanged
        ' Titles without the "lmzz" tag or with a different part count are ignored. This includes
        ' the page's initial empty title.
        Dim arStr As String() = WebBrowser1.DocumentTitle.Split(",")
        If arStr Is Nothing Then Exit Sub
        If Not arStr.Length = 6 Then Exit Sub
        If arStr(0) <> "lmzz" Then Exit Sub
        m_strZoom = arStr(1).Trim
        ' Removes the parentheses and spaces from the center. For example, "(52.5" and " 13.3)"
        ' become "52.5,13.3", the format ShowMap passes back into the page.
        m_strCenterLatLng = arStr(2).Substring(1).Trim & "," & arStr(3).Substring(0, arStr(3).Length - 1).Trim
        m_strMarkerLatLng = arStr(4).Substring(1).Trim & "," & arStr(5).Substring(0, arStr(5).Length - 1).Trim
        StartTimerRefresh()
    End Sub

    Private Sub TextBoxAddress_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAddress.LostFocus

        Try
            If m_googlemap.m_strAddress = TextBoxAddress.Text Then Exit Sub
            ' The undo entry is recorded before the address changes. The address is stored even
            ' when geocoding then returns False, which leaves the map as it was.
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_googlemap.m_strAddress = TextBoxAddress.Text
            Me.Cursor = Cursors.WaitCursor
            Dim blnRet As Boolean = m_googlemap.GetGoogleGeoCode(TextBoxAddress.Text, True)
            Me.Cursor = Cursors.Default
            If Not blnRet Then Exit Sub


            ' Rebuilds the page from whatever values m_googlemap holds after geocoding, so the new
            ' map also reports its coordinates through the title.
            ShowMap()
            m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        Catch
        End Try
       
    End Sub

    Private Sub directionsCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles directionsCheckbox.CheckedChanged
        ' Returns early when the box already matches the object. This keeps the programmatic
        ' assignment in FillObjetTab from creating an undo entry.
        If m_googlemap.m_directions = directionsCheckbox.Checked Then Return
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_googlemap.m_directions = directionsCheckbox.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)

    End Sub

   
End Class
