' Keeps a page map object that stores an address, marker, center and zoom, and shows a downloaded
' Google static map preview in the editor. It exports script that builds the live map on the
' published page. GetGoogleGeoCode turns an address into marker and center coordinates.
' GetGoogleStaticImage then starts an async download of a map image. The download's completion
' handler replaces m_bmpMap and invalidates the object so that Draw paints the new image. Load and
' Save persist the same five values in the same order.
Imports System.Net
Imports System.Drawing

Imports System.IO
Imports System.Text
Imports KernFileIO
Imports LMHypKernelWrp9

Public Class OBJGoogleMap
    Inherits KernelManageObject.CLMManageObject
    ''' <summary>
    ''' Taken from the wrapped object in Init; every later call that uses the kernel relies on Init
    ''' having run first.
    ''' </summary>
    Dim m_kernel As LMHypKernelWrp9.CLMKernel

    ''' <summary>
    ''' Preview image; Nothing means no map has been downloaded since Load, so Draw shows the
    ''' thumbnail instead.
    ''' </summary>
    Public m_bmpMap As Bitmap = Nothing
    Public m_bmpThumbnail As Bitmap

    Public m_strAddress As String = ""
    Public m_strCenterLatLng As String = ""
    Public m_strMarkerLatLng As String = ""
    ''' <summary>
    ''' Zoom is kept as text because it is pasted straight into URLs and script; GetGoogleGeoCode
    ''' sets it to "15".
    ''' </summary>
    Public m_strZoom As String = ""
    ''' <summary>
    ''' Counts successful image downloads only; cancelled or failed downloads leave it unchanged.
    ''' </summary>
    Public m_downloads As Integer = 0
    Public m_directions As Boolean = False

    ''' <summary>
    ''' Handed to the property UI through GetPropertyClass.
    ''' </summary>
    Public m_netcomclass As GoogleMapPropertyClass

    Private m_ResMan As New System.Resources.ResourceManager("LMGoogleMap.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' The jQuery Mobile layout makes the map a full-width, non-parent block with 3 px top and
    ''' bottom margins, and turns the directions link on by default.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        Me.m_privateobjectwrp = objet

        ' Init kernel
        CType(Me.m_objectwrp, LMHypKernelWrp9.ILMObject).GetKernel(m_kernel)

        Me.m_netcomclass = New GoogleMapPropertyClass(Me.m_objectwrp, Me)
        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")

        Me.SupportsApparition = True

        If (m_kernel.isjQueryMobileVersion) Then
            Me.m_objectwrp.IsCanBeParent = False
            Me.m_objectwrp.floating = 1
            Me.m_objectwrp.margin_top = 3
            Me.m_objectwrp.margin_bottom = 3
            Me.m_objectwrp.margin_left = 0
            Me.m_objectwrp.margin_right = 0
            Me.m_objectwrp.IsFullWidth = True
            m_directions = True
        End If
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then
                Return ""
            Else
                Return m_objectwrp.objectname
            End If
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            Return Me.m_privateobjectwrp
        End Get
    End Property

    ''' <summary>
    ''' Downloads a preview only when none exists and a marker is known, for example right after
    ''' Load clears m_bmpMap.
    ''' </summary>
    Public Overrides Sub OnActivated()
        If (m_bmpMap Is Nothing And Me.m_strMarkerLatLng <> "") Then
            ReGenerate()
        End If
    End Sub

    Public Overrides Function WantLink() As Integer
        Return LinkType.NoLink
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Reads in the order Save writes. "NULL" placeholders turn back into empty strings, and any
    ''' read error makes the load report False.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Try
            fio.LoadStringW(m_strAddress)
            If m_strAddress = "NULL" Then m_strAddress = ""
            fio.LoadStringW(m_strMarkerLatLng)
            If m_strMarkerLatLng = "NULL" Then m_strMarkerLatLng = ""
            fio.LoadStringW(m_strCenterLatLng)
            If m_strCenterLatLng = "NULL" Then m_strCenterLatLng = ""
            fio.LoadStringW(m_strZoom)
            If m_strZoom = "NULL" Then m_strZoom = ""

            If m_kernel.GetCurPageVersion >= m_kernel.VersionStringToDouble("9.0.0.22") Then
                Dim strDirections As String

                fio.LoadStringW(strDirections)
                ' Save writes 1 or 0, and CBool turns "1" into True and "0" into False.
                m_directions = CBool(strDirections)
            End If

            m_bmpMap = Nothing
        Catch
            Return False
        End Try
        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Return "GoogleMap {"
    End Function

    ''' <summary>
    ''' Empty strings are written as "NULL" so that every field is a non-empty token. The field
    ''' order must match Load.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim str As String

        str = m_strAddress
        If str = "" Then str = "NULL"
        fio.WriteString(str)

        str = m_strMarkerLatLng
        If str = "" Then str = "NULL"
        fio.WriteString(str)

        str = m_strCenterLatLng
        If str = "" Then str = "NULL"
        fio.WriteString(str)

        str = m_strZoom
        If str = "" Then str = "NULL"
        fio.WriteString(str)

        ' CInt(True) is -1, so the negation stores 1 for True and 0 for False.
        fio.WriteString(-CInt(m_directions))

        Return True
    End Function

    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        ' Both branches center the image inside the object. For example, a 486-wide object and a
        ' 101-wide image give (486-101)/2+0.5 = 193 after conversion to Integer.
        If m_bmpMap Is Nothing Then
            Dim xx As Integer, yy As Integer
            xx = (Me.m_objectwrp.w - Me.m_bmpThumbnail.Width) / 2 + 0.5
            yy = (Me.m_objectwrp.h - Me.m_bmpThumbnail.Height) / 2 + 0.5
            Using br As New SolidBrush(Color.FromArgb(70, 0, 0, 0))
                graf.FillRectangle(br, xi, yi, wi, hi)
            End Using
            graf.DrawRectangle(Pens.Black, xi, yi, wi - 1, hi - 1)
            graf.DrawImage(m_bmpThumbnail, xi + xx, yi + yy)
        Else
            Dim xx As Integer, yy As Integer
            xx = (Me.m_objectwrp.w - Me.m_bmpMap.Width) / 2 + 0.5
            yy = (Me.m_objectwrp.h - Me.m_bmpMap.Height) / 2 + 0.5
            graf.DrawImage(Me.m_bmpMap, xi + xx, yi + yy)
        End If
    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        graf.DrawImage(Me.m_bmpThumbnail, 0, 0, wi, hi)
    End Sub

    ''' <summary>
    ''' Uses the kernel value "GoogleOutJS" as a counter, so only the call that finds it empty or
    ''' zero writes the Maps API script tag. Later calls just increment it until
    ''' ExportDHTMLOtherScriptNext clears it.
    ''' </summary>
    Public Overrides Function ExportDHTMLOtherScriptPre(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
        Dim ker As LMHypKernelWrp9.CLMKernel = Nothing
        Dim index As Integer
        Dim str As String

        CType(Me.m_objectwrp, LMHypKernelWrp9.ILMObject).GetKernel(ker)
        str = ""
        ker.GetApplicationData("GoogleOutJS", str)
        index = 0
        If (str <> "") Then index = CInt(str)
        If (index = 0) Then
            fio.WriteString("<script type='text/javascript' src='http://maps.google.com/maps/api/js?sensor=false'></script>")
        End If

        index += 1
        ker.SetApplicationData("GoogleOutJS", index)
        Return True
    End Function

    Public Overrides Function ExportDHTMLOtherScriptNext(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
        Dim ker As LMHypKernelWrp9.CLMKernel = Nothing

        CType(Me.m_objectwrp, LMHypKernelWrp9.ILMObject).GetKernel(ker)
        ker.SetApplicationData("GoogleOutJS", "")

        Return True
    End Function

    ''' <summary>
    ''' With a frame, an extra rule sizes the "Inner" div, which ExportHTMLLayoutObjectPre writes
    ''' inside the frame, to the object's w by h.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        If (strCSSFrame.Count > 0) Then
            MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
            fio.WriteString("#" & userid & "Inner {width:" & w & "px;height:" & h & "px;}")
        Else
            MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Without a frame the map goes straight into the outer div. With one, the frame markup wraps
    ''' an inner div named userid &amp; "Inner".
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        If (strFrameStart.Count > 0) Then
            fio.WriteString("<div id='" + userid + "'>")
            fio.WriteString("    " + strFrameStart)
            fio.WriteString("    <div id='" + userid + "Inner'></div>")
            fio.WriteString("  " + strFrameEnd)
            fio.WriteString("</div>")
        Else
            fio.WriteString("<div id='" + userid + "'>")
            fio.WriteString("</div>")
        End If
        Return True
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean

        ' This copy is for the directions URL, with spaces as "+" and quotes as %27. The copy
        ' below instead escapes quotes for a single-quoted script string.
        Dim address As String = m_strAddress.Replace(" ", "+").Replace("'", "%27")

        ' The jQuery Mobile export writes the base parameters as given. The other export registers
        ' the object in LMObjects through LMGoogleMap.
        If m_kernel.isjQueryMobileVersion() Then
            fio.WriteString(strBaseParam)
        Else
            fio.WriteString("LMObjects[objindex++] = LMGoogleMap(" + strBaseParam + ");")
        End If

        Dim strAddressDirection As String

        strAddressDirection = m_strAddress.Replace("'", "\'")

        ' Center and marker are "lat,lng" text written unquoted, so each becomes two numeric
        ' arguments; for example "48.85,2.35" gives
        ' InitGoogleMap('id',48.85,2.35,48.85,2.35,15,'addr'). A map never looked up has them
        ' empty (Save writes NULL); null is written for each number so the call stays valid script.
        fio.WriteString("InitGoogleMap('" + userid + "'," + If(Me.m_strCenterLatLng = "", "null,null", Me.m_strCenterLatLng) + "," + If(Me.m_strMarkerLatLng = "", "null,null", Me.m_strMarkerLatLng) + "," + If(Me.m_strZoom = "", "null", Me.m_strZoom) + ",'" + strAddressDirection + "');")

        ' The link is appended to the map element after 1000 ms. Its single quotes are escaped
        ' because the whole tag sits inside a single-quoted script string. The label key is the
        ' upper-cased language code plus "_DIRECTIONS", for example "FR_DIRECTIONS".
        If m_directions Then
            Dim strTranslation As String
            Dim strCurrentLocale As String

            strCurrentLocale = GetLanguageCode().ToUpper()
            strTranslation = "<a href='http://maps.google.com/?hl=" + m_ResMan.GetString("GOOGLE_LOCALE") + "&daddr=" + address + "' target='_blank' style='position: absolute; top: 6px; left: 40px; font-size: 10px; text-decoration: none; color: #3a84df'><img src='./jqueryMobile/images/gmap_directions_icon.png'><br/>" + m_ResMan.GetString(strCurrentLocale + "_DIRECTIONS") + "</a>"

            fio.WriteString("setTimeout(function(){$(""#" + userid + """).append('" + strTranslation.Replace("'", "\'") + "');}, 1000);")
        End If

        ' Showing or hiding the element also triggers a map "resize" event, so the map redraws at
        ' the element's current size.
        fio.WriteString("document.getElementById('" + userid + "').ToggleVisibleState = function(e){ToggleElementVisibleState.call(this, e);google.maps.event.trigger(document.getElementById('" + userid + "'), ""resize"");};")

        Return True
    End Function

    ''' <summary>
    ''' Prefers the current page's WebResLang. Without a page it takes the application language up
    ''' to the first "-", so "en-US" gives "en".
    ''' </summary>
    Public Function GetLanguageCode() As String
        Dim strCode As String
        Dim loc As String
        Dim tpage As LMHypPageWRP9.CLMPage
        Dim strs() As String

        m_kernel.GetObjectFromName(m_kernel.GetPageObjectName(), tpage)
        If (Not (tpage Is Nothing)) Then
            strCode = tpage.WebResLang
        Else
            m_kernel.GetAppliactionLanguage(loc)
            strs = loc.Split("-")
            strCode = strs(0)
        End If
        Return strCode
    End Function

    Public Overrides Function GetPresetName() As String
        Return "GoogleMap"
    End Function

    ''' <summary>
    ''' Requests a preview at the object's current width and height, with error display off.
    ''' </summary>
    Public Overrides Sub ReGenerate()
        GetGoogleStaticImage(m_objectwrp.w, m_objectwrp.h, False)
    End Sub

    Public Overrides Function GetPropertyClass() As Object
        Return Me.m_netcomclass
    End Function

    Public Overrides Function GetInfo() As String
        Return m_strAddress
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim newTab As New TabGoogleMap(Me, m_objectwrp)
        newTab.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
        newTab.ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        newTab.Dock = System.Windows.Forms.DockStyle.Fill
        tab.Controls.Add(newTab)
        newTab.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(Me.m_objectwrp, "GoogleMap")
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' obj is converted to OBJGoogleMap, so passing any other object type throws
    ''' InvalidCastException.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim objgoogle As OBJGoogleMap = obj

        m_strAddress = objgoogle.m_strAddress
        m_strMarkerLatLng = objgoogle.m_strMarkerLatLng
        m_strCenterLatLng = objgoogle.m_strCenterLatLng
        m_strZoom = objgoogle.m_strZoom
        ' Each object gets its own copy of the preview bitmap.
        If objgoogle.m_bmpMap IsNot Nothing Then m_bmpMap = New Bitmap(objgoogle.m_bmpMap) Else m_bmpMap = Nothing
        m_directions = objgoogle.m_directions
    End Sub

    ''' <summary>
    ''' Default sizes are 486 by 396, or 245 by 200 for the jQuery Mobile version.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        If Not m_kernel.isjQueryMobileVersion() Then
            w = 486
            h = 396
        Else
            w = 245
            h = 200
        End If
    End Sub

    Public Sub GoogleErrorImage()
    End Sub

    ''' <summary>
    ''' Maps each geocoder status to a localized warning. "OK" shows nothing, and any unknown status
    ''' falls back to ERROR_DEFAULT.
    ''' </summary>
    Public Sub AlertGetGoogleGeoCode(ByVal xmld As System.Xml.XmlDocument)
        Dim strstat As String
        Dim xmlnodes As Xml.XmlNodeList

        xmlnodes = xmld.GetElementsByTagName("GeocodeResponse")
        strstat = xmlnodes(0).SelectSingleNode("status").InnerText
        Select Case strstat
            Case "OK"
            Case "ZERO_RESULTS"
                MsgBox(m_ResMan.GetString("ZERO_RESULTS"), MsgBoxStyle.Exclamation)
            Case "OVER_QUERY_LIMIT"
                MsgBox(m_ResMan.GetString("OVER_QUERY_LIMIT"), MsgBoxStyle.Exclamation)
            Case "REQUEST_DENIED"
                MsgBox(m_ResMan.GetString("REQUEST_DENIED"), MsgBoxStyle.Exclamation)
            Case "INVALID_REQUEST"
                MsgBox(m_ResMan.GetString("INVALID_REQUEST"), MsgBoxStyle.Exclamation)
            Case Else
                MsgBox(m_ResMan.GetString("ERROR_DEFAULT"), MsgBoxStyle.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' Returns False on a network failure or a non-OK status, and changes no stored fields in those
    ''' cases. On success it sets zoom 15 and uses the first geometry's location for both marker and
    ''' center. For example, lat " 48.85 " and lng "2.35" give "48.85,2.35". It does not refresh the
    ''' preview itself.
    ''' </summary>
    Public Function GetGoogleGeoCode(ByVal address As String, ByVal showerror As Boolean) As Boolean
        Dim xmlString As String = ""
        Dim xmlnodes As Xml.XmlNodeList
        Dim xmlnode As Xml.XmlNode
        Dim strstat As String

        ' The address is escaped so that spaces, "&" and other reserved characters cannot break
        ' the query string.
        address = Uri.EscapeDataString(address)

        Try
            ' create an http request for the URL
            Dim url As String = "http://maps.googleapis.com/maps/api/geocode/xml?sensor=true&address=" & address
            Dim httpReq As System.Net.WebRequest = System.Net.WebRequest.Create(url)
            ' Waits at most 10000 ms for the response before the Catch returns False.
            httpReq.Timeout = 10000
            ' get response from the server
            Using httpRes As System.Net.WebResponse = httpReq.GetResponse()

                ' get the XML to parse
                Dim respStream As IO.Stream = httpRes.GetResponseStream()
                Dim srRead As New IO.StreamReader(respStream, System.Text.Encoding.ASCII)
                xmlString = srRead.ReadToEnd()
                httpRes.Close()
            End Using

        Catch ex As Exception
            If showerror Then GoogleErrorImage()
            Return False
        End Try

        Dim xmld As New System.Xml.XmlDocument
        ' With no resolver, loading the response cannot fetch external DTDs or entities.
        xmld.XmlResolver = Nothing
        xmld.LoadXml(xmlString)

        xmlnodes = xmld.GetElementsByTagName("GeocodeResponse")
        strstat = xmlnodes(0).SelectSingleNode("status").InnerText
        If (strstat <> "OK") Then
            AlertGetGoogleGeoCode(xmld)
            Return False
        End If
        m_strZoom = "15"
        xmlnodes = xmld.GetElementsByTagName("geometry")
        xmlnode = xmlnodes(0).SelectSingleNode("location")
        Dim lat, lng As String
        lat = xmlnode.SelectSingleNode("lat").InnerText
        lng = xmlnode.SelectSingleNode("lng").InnerText
        m_strMarkerLatLng = lat.Trim + "," + lng.Trim
        m_strCenterLatLng = m_strMarkerLatLng
        Return True
    End Function

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(Me.m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True 'change visibility of the tool palette
    End Sub

    Private WithEvents m_webClient As System.Net.WebClient

    ''' <summary>
    ''' Only one download runs at a time: a pending one is cancelled before a new client is made.
    ''' Because the field is declared WithEvents, assigning the new client moves the completion
    ''' handler to it. For example, 486 by 396 produces "size=486x396" in the URL.
    ''' </summary>
    Public Sub GetGoogleStaticImage(ByVal width As Integer, ByVal height As Integer, ByVal showerror As Boolean)
        If (Not m_webClient Is Nothing) Then
            m_webClient.CancelAsync()
            m_webClient = Nothing
        End If
        m_webClient = New System.Net.WebClient()

        ' create an http request for the URL
        Dim url As String = "http://maps.google.com/maps/api/staticmap?center=" & m_strCenterLatLng & "&zoom=" & m_strZoom & "&size=" & width & "x" & height & "&maptype=roadmap&markers=color:red|label:|" & m_strMarkerLatLng & "&sensor=false"
        m_webClient.DownloadDataAsync(New System.Uri(url))
    End Sub

    ''' <summary>
    ''' A cancelled download exits at once, so a replaced request never overwrites the newer image.
    ''' An error only shows its message, and the old bitmap stays.
    ''' </summary>
    Private Sub m_webClient_DownloadDataCompleted(ByVal sender As Object, ByVal e As System.Net.DownloadDataCompletedEventArgs) Handles m_webClient.DownloadDataCompleted
        If e.Cancelled = True Then
            Exit Sub
        End If

        If (e.Error IsNot Nothing) Then
            MsgBox(e.Error.Message)
            Exit Sub
        End If
        ' next time we repaint the object, we will actually paint 
        ' the web site into the control.

        m_downloads += 1

        Dim m As New MemoryStream(e.Result)

        ' The previous bitmap is disposed before the new one is decoded, so its GDI+ resources are
        ' released.
        If m_bmpMap IsNot Nothing Then m_bmpMap.Dispose()
        GC.WaitForPendingFinalizers()
        ' The image is copied into a new Bitmap because a Bitmap built from a stream needs that
        ' stream for its lifetime. The copy lets the MemoryStream be closed below.
        Using tmp As New Bitmap(m)
            m_bmpMap = New Bitmap(tmp)
        End Using
        m.Close()
        m.Dispose()

        Try
            ' The repaint request makes Draw show the new image. Any exception it raises is
            ' ignored, so the completion handler never fails after the bitmap is stored.
            Me.m_objectwrp.Invalidate()
        Catch ex As Exception

        End Try
    End Sub

End Class
