' Places a PayPal payment button (buy now, add to cart or view cart) on a page. It keeps the
' seller email, product name, price, currency code and a quantity flag, and saves them as a
' space-separated header string followed by three strings. In the editor it draws a
' language-specific bitmap taken from embedded resources, and on export it writes an HTML form
' that posts to PayPal. Init must run first because it fetches the kernel and builds the property
' object that the other members use. Draw and GetDefaultWH reload the bitmaps whenever the
' language code changes, and LoadBitmap resizes the object to fit the chosen bitmap.
Imports RalreRel.VBHelpers
Imports System.Drawing
Imports KernelManageObject
Imports LMHypPageWRP9
Imports System.ComponentModel

Public Class OBJPaypal
    Inherits CLMManageObject

    Public m_vbh As New RalreRel.VBHelpers
    ''' <summary>
    ''' Set by Init through GetKernel; it is Nothing until then, and nearly every member
    ''' dereferences it.
    ''' </summary>
    Private m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Created in Init and handed out by GetPropertyClass.
    ''' </summary>
    Public m_netcomclass As PaypalPropertyClass
    ''' <summary>
    ''' Upper-case code of the bitmaps currently loaded. It starts empty, so the first Draw or
    ''' GetDefaultWH finds it different from GetLanguageCode and loads the bitmaps.
    ''' </summary>
    Public m_currentlang As String = ""

    ''' <summary>
    ''' Holds a ButType value as an Integer; 0 is BuyNow because of the enum order.
    ''' </summary>
    Public m_buttype As Integer = 0
    Public m_email As String = ""
    Public m_productname As String = ""
    Public m_productprice As String = ""
    ''' <summary>
    ''' Saved as 1 or 0. On a BuyNow button, true makes the export add undefined_quantity.
    ''' </summary>
    Public m_morethanone As Boolean = False

    ''' <summary>
    ''' Numeric currency read from files. Load turns 0, 1 and 2 into EUR, USD and CAD in
    ''' m_currencystr and then resets this to -1, so only m_currencystr reaches the export.
    ''' </summary>
    Public m_currency As Integer = -1
    Public m_currencystr As String = "EUR"


#Region "Initialisation"
    Public Overrides Sub Init(ByVal objet As Object)
        ' The wrapper is stored in the base field and read back through the m_objectwrp cast, so
        ' it must be set before GetKernel is called on it.
        m_privateobjectwrp = objet   'CLMObject(objet)
        m_objectwrp.GetKernel(m_kernel)

        m_netcomclass = New PaypalPropertyClass(m_objectwrp, Me)
        SupportsApparition = True

        ' In jQuery Mobile output the button cannot contain children, floats, and gets 3-pixel top
        ' and bottom margins with no side margins.
        If m_kernel.isjQueryMobileVersion Then
            m_objectwrp.IsCanBeParent = False
            m_objectwrp.floating = 1
            m_objectwrp.margin_top = 3
            m_objectwrp.margin_bottom = 3
            m_objectwrp.margin_left = 0
            m_objectwrp.margin_right = 0
        End If
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' Returns an empty name before Init has supplied a wrapper.
            If m_objectwrp Is Nothing Then Return ""
            Return m_objectwrp.objectname
        End Get
    End Property

    ''' <summary>
    ''' Typed view of the base field; CType throws if Init was given an object of another type.
    ''' </summary>
    Public ReadOnly Property m_objectwrp() As LMHypKernelWrp9.CLMObject
        Get
            Return CType(m_privateobjectwrp, LMHypKernelWrp9.CLMObject)
        End Get
    End Property

    Public Overrides Sub OnActivated()
    End Sub
#End Region

#Region "Image loading."

    Public m_bmpViewCart As System.Drawing.Bitmap
    Public m_bmpAddToCart As System.Drawing.Bitmap
    Public m_bmpBuyNow As System.Drawing.Bitmap

    ''' <summary>
    ''' Resource keys are the upper-case language code plus an image name, for example
    ''' "FR_ImageBuyNow".
    ''' </summary>
    Private m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("LMPaypal.strings", Me.GetType.Assembly)

    ''' <summary>
    ''' Loads the three bitmaps for the current language and records that language, so Draw does not
    ''' reload until the language changes. It then resizes the object to match the new images.
    ''' </summary>
    Public Sub LoadBitmap()
        Dim languageCode As String = GetLanguageCode().ToUpper

        m_bmpViewCart = CType(m_ResMan.GetObject(languageCode & "_ImageViewCart"), Bitmap)
        m_bmpAddToCart = CType(m_ResMan.GetObject(languageCode & "_ImageAddToCart"), Bitmap)
        m_bmpBuyNow = CType(m_ResMan.GetObject(languageCode & "_ImageBuyNow"), Bitmap)

        m_currentlang = languageCode

        UpdateSize()
    End Sub

    ''' <summary>
    ''' Picks the bitmap that matches m_buttype. Height always follows the bitmap. Width follows it
    ''' too, except for a full-width jQuery Mobile button, where the width is left as it is. The
    ''' kernel is then told the size changed.
    ''' </summary>
    Public Sub UpdateSize()
        Dim bmp As Bitmap = Nothing
        Select Case m_buttype
            Case ButType.BuyNow : m_buttype = ButType.BuyNow : bmp = m_bmpBuyNow
            Case ButType.AddToCart : m_buttype = ButType.AddToCart : bmp = m_bmpAddToCart
            Case ButType.ViewCart : m_buttype = ButType.ViewCart : bmp = m_bmpViewCart
        End Select
        If m_kernel.isjQueryMobileVersion And m_objectwrp.IsFullWidth = TRUE_ Then
        Else
            m_objectwrp.w = bmp.Width
        End If
        m_objectwrp.h = bmp.Height
        m_kernel.ReflectSizeChange(ObjectName)
    End Sub
#End Region

#Region "Loading & Saving INI"

    ''' <summary>
    ''' Reads a header string such as "1 -1 1 USD", which gives AddToCart, currency -1,
    ''' more-than-one true and USD, and then reads email, name and price. A missing word or a bad
    ''' number raises an exception that is caught, and the method returns False.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Try
            Dim strtmp As String = Nothing
            fio.LoadStringW(strtmp)

            Dim words() As String = strtmp.Split(CChar(" "))
            m_buttype = CType(words(0), Integer)
            m_currency = CType(words(1), Integer)
            m_morethanone = CType(words(2), Boolean)

            Select Case m_currency
                ' With -1 the stored code is used only when the header has a fourth word. A
                ' three-word header keeps the current m_currencystr, and an empty one falls back
                ' to EUR.
                Case -1
                    If words.Length = 4 Then
                        m_currencystr = words(3)
                    End If
                    If m_currencystr = "" Then m_currencystr = "EUR"
                Case 0 : m_currencystr = "EUR"
                Case 1 : m_currencystr = "USD"
                Case 2 : m_currencystr = "CAD"
            End Select
            ' Resetting to -1 makes the next Save write -1 followed by the string, which the -1
            ' branch above reads back.
            m_currency = -1

            fio.LoadStringW(m_email)

            ' The position is saved before the product name is read. If that string is the "}"
            ' that closes the block, the reader rewinds so the marker can be read again, and name
            ' and price stay empty.
            Dim pos1 As Integer = fio.Tell
            fio.LoadStringW(m_productname)
            If m_productname = "}" Then
                fio.SeekFromSet(pos1)
                If m_email = "NULL" Then m_email = ""
                m_productname = ""
                m_productprice = ""
                Return True
            End If
            fio.LoadStringW(m_productprice)

            ' "NULL" is the placeholder Save writes for an empty field; it is turned back into an
            ' empty string here.
            If m_email = "NULL" Then m_email = ""
            If m_productname = "NULL" Then m_productname = ""
            If m_productprice = "NULL" Then m_productprice = ""

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        ' Opening marker of this object's block; Load recognises the closing "}" when it appears
        ' where the product name belongs.
        Return "Paypal {"
    End Function

    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim st As String
        ' CInt(True) is -1 in VB, so the negation writes 1 or 0. For example, BuyNow with currency
        ' -1, the flag set and USD writes "0 -1 1 USD".
        fio.WriteString(m_buttype & " " & m_currency & " " & -CInt(m_morethanone) & " " & m_currencystr)

        st = m_email
        ' An empty field is written as "NULL" so every field still occupies one string in the
        ' file; Load maps it back to empty.
        If st = "" Then st = "NULL"
        fio.WriteString(st)
        st = m_productname
        If st = "" Then st = "NULL"
        fio.WriteString(st)
        st = m_productprice
        If st = "" Then st = "NULL"
        fio.WriteString(st)

        Return True
    End Function
#End Region

#Region "Drawing"
    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        ' Reloads the bitmaps first if the page or application language changed since they were
        ' last loaded.
        If m_currentlang <> Me.GetLanguageCode.ToUpper Then LoadBitmap()
        Dim bmp As Bitmap = Nothing
        Select Case m_buttype
            Case ButType.BuyNow : bmp = m_bmpBuyNow
            Case ButType.AddToCart : bmp = m_bmpAddToCart
            Case ButType.ViewCart : bmp = m_bmpViewCart
        End Select


        ' A full-width jQuery Mobile button is drawn at its natural width, centred and stretched
        ' only in height. For example, with wi=300 and a bitmap 100 wide, it is drawn at xi+100.
        ' Otherwise the bitmap is stretched to fill the whole rectangle.
        If m_kernel.isjQueryMobileVersion And m_objectwrp.IsFullWidth = TRUE_ Then
            graf.DrawImage(bmp, xi + CInt((wi - bmp.Width) / 2), yi, bmp.Width, hi)
        Else
            graf.DrawImage(bmp, xi, yi, wi, hi)
        End If
    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        Dim destW As Integer, destH As Integer, destX As Integer, destY As Integer
        ' Passes the object size and the thumbnail size to GetBestFitRect and draws into the
        ' rectangle it returns.
        GetBestFitRect(m_objectwrp.w, m_objectwrp.h, wi, hi, destX, destY, destW, destH)
        Draw(graf, destX, destY, destW, destH)
    End Sub

    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        ' For a full-width jQuery Mobile button, replaces the first "width…px;" declaration with
        ' width:100%. For example, "left:0px;width:120px;height:40px;" becomes
        ' "left:0px;width:100%;height:40px;". This relies on the CSS text containing "width"
        ' followed later by "px;".
        If m_kernel.isjQueryMobileVersion And m_objectwrp.IsFullWidth = TRUE_ Then
            Dim i1, i2 As Integer
            Dim strDeb, strFin As String
            i1 = strCSSObj.IndexOf("width")
            i2 = strCSSObj.IndexOf("px;", i1)
            strDeb = strCSSObj.Substring(0, i1)
            strFin = strCSSObj.Substring(i2 + "px;".Length)
            strCSSObj = strDeb + "width:100%;" + strFin
        End If

        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

        ' Returns True whatever the base export returns.
        Return True
    End Function

    ''' <summary>
    ''' Uses the page's web language when a page object exists. Otherwise it uses the part of the
    ''' application language before "-", for example "fr-FR" gives "fr". A language without its own
    ''' PayPal images and address (other than fr, en, de, es, nl) gives "en". Callers upper-case the
    ''' result.
    ''' </summary>
    Function GetLanguageCode() As String
        Dim sLanguage() As String
        Dim code As String
        Dim page As CLMPage = Nothing
        Dim lang As String = Nothing
        ' page stays Nothing when no page object exists, and the application language is used
        ' instead.
        m_kernel.GetObjectFromName(m_kernel.GetPageObjectName(), page)
        If page IsNot Nothing Then
            code = page.WebResLang
        Else
            m_kernel.GetAppliactionLanguage(lang)
            sLanguage = lang.Split(CChar("-"))
            code = sLanguage(0)
        End If
        ' The check ignores case, but a code that passes is returned in its original case.
        If Array.IndexOf({"fr", "en", "de", "es", "nl"}, code.ToLower) < 0 Then code = "en"
        Return code
    End Function

    ''' <summary>
    ''' Writes a div with the object's user id, centred for a full-width jQuery Mobile button.
    ''' Inside it goes a form that opens PayPal in a new window, with the seller in business, UTF-8
    ''' charset, and fields that depend on the button type.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        Dim div_align As String = ""
        If m_kernel.isjQueryMobileVersion And m_objectwrp.IsFullWidth = TRUE_ Then div_align = " align='center'"
        fio.WriteString("<div id='" & userid & "' " & div_align & ">")
        Dim languageCode = GetLanguageCode().ToUpper


        ' GetLanguageCode returns only fr, en, de, es or nl, or those in another case, so after
        ' ToUpper exactly one branch writes the form tag.
        Select Case languageCode
            Case "FR"
                fio.WriteString("   <form target='_blank' action='https://www.paypal.com/fr/cgi-bin/webscr' method='post'>")
            Case "EN"
                fio.WriteString("   <form target='_blank' action='https://www.paypal.com/cgi-bin/webscr' method='post'>")
            Case "DE"
                fio.WriteString("   <form target='_blank' action='https://www.paypal.com/de/cgi-bin/webscr' method='post'>")
            Case "ES"
                fio.WriteString("   <form target='_blank' action='https://www.paypal.com/es/cgi-bin/webscr' method='post'>")
            Case "NL"
                fio.WriteString("   <form target='_blank' action='https://www.paypal.com/nl/cgi-bin/webscr' method='post'>")
        End Select

        fio.WriteString("   <input type='hidden' name='business' value='" & m_email & "'>")
        fio.WriteString("   <input type='hidden' name='charset' value='utf-8'>")
        ' Attribute values are written in single quotes, so apostrophes in the product name are
        ' encoded. For example, "Jo's" becomes "Jo&apos;s".
        Dim escapedProductName As String = m_productname.Replace("'", "&apos;")

        ' BuyNow posts a single item with _xclick. AddToCart adds the item to the PayPal cart with
        ' _cart and add=1. ViewCart only shows the cart, so it sends no item, price or currency.
        Select Case m_buttype
            Case ButType.BuyNow
                fio.WriteString("   <input type='hidden' name='cmd' value='_xclick'>")
                fio.WriteString("   <input type='hidden' name='display' value='1'>")
                fio.WriteString("   <input type='hidden' name='item_name' value='" & escapedProductName & "'>")
                fio.WriteString("   <input type='hidden' name='amount' value='" & m_productprice & "'>")
                fio.WriteString("   <input type='hidden' name='currency_code' value='" & m_currencystr & "'>")
                ' undefined_quantity lets the buyer choose how many; the editor flag is used only
                ' for BuyNow.
                If m_morethanone Then fio.WriteString("   <input type='hidden' name='undefined_quantity' value='1'>")

                Select Case languageCode
                    Case "FR"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/fr_FR/i/btn/btn_buynow_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "EN"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/en_US/i/btn/btn_buynow_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "DE"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/de_DE/i/btn/btn_buynow_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "ES"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/es_ES/i/btn/btn_buynow_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "NL"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/en_US/i/btn/btn_buynow_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                End Select

                ' Each button type ends with the same 1×1 pixel image.
                fio.WriteString("   <img alt='' width='1' height='1' src='https://www.paypal.com/en_US/i/scr/pixel.gif'>")
            Case ButType.AddToCart
                fio.WriteString("   <input type='hidden' name='cmd' value='_cart'>")
                fio.WriteString("   <input type='hidden' name='add' value='1'>")
                fio.WriteString("   <input type='hidden' name='item_name' value='" & escapedProductName & "'>")
                fio.WriteString("   <input type='hidden' name='amount' value='" & m_productprice & "'>")
                fio.WriteString("   <input type='hidden' name='currency_code' value='" & m_currencystr & "'>")

                Select Case languageCode
                    Case "FR"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/fr_FR/i/btn/btn_cart_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "EN"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/en_US/i/btn/btn_cart_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "DE"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/de_DE/i/btn/btn_cart_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "ES"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/es_ES/i/btn/btn_cart_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "NL"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/nl_NL/i/btn/btn_cart_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                End Select

                fio.WriteString("   <img alt='' width='1' height='1' src='https://www.paypal.com/en_US/i/scr/pixel.gif'>")
            Case ButType.ViewCart
                fio.WriteString("   <input type='hidden' name='cmd' value='_cart'>")
                fio.WriteString("   <input type='hidden' name='display' value='1'>")

                Select Case languageCode
                    Case "FR"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/fr_FR/i/btn/btn_viewcart_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "EN"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/en_US/i/btn/btn_viewcart_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "DE"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/de_DE/i/btn/btn_viewcart_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "ES"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/es_ES/i/btn/btn_viewcart_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                    Case "NL"
                        fio.WriteString("   <input type='image' name='submit' src='https://www.paypal.com/nl_NL/i/btn/btn_viewcart_LG.gif' alt='PayPal - The safer, easier way to pay online'>")
                End Select

                fio.WriteString("   <img alt='' width='1' height='1' src='https://www.paypal.com/en_US/i/scr/pixel.gif'>")
        End Select

        fio.WriteString("   </form>")
        fio.WriteString("</div>")
        Return True
    End Function

    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean 'strBaseParam = (Me, '<objet>',x, y, w, h, 1, 0, 'top', 0, null, null, null;
        ' Outside jQuery Mobile, registers the object as an LMDiv in the page's LMObjects script
        ' array; in jQuery Mobile nothing is written.
        If Not m_kernel.isjQueryMobileVersion Then fio.WriteString("LMObjects[objindex++] = LMDiv(" & strBaseParam & ");")
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Values 0, 1 and 2 are also what Save writes and Load reads for the button type, so
    ''' reordering them changes which button stored files load as.
    ''' </summary>
    Enum ButType
        ' Ordre important pour ressources (pas changer)
        BuyNow
        AddToCart
        ViewCart
    End Enum
#Region "Infos de base"
    Public Overrides Function GetPresetName() As String
        Return "Paypal"
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    Public Overrides Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        ' The object can be moved, is not kept proportional and is anchored to no edge.
        bMove = True : bForceProportional = False : bLeft = False : bTop = False : bRight = False : bBottom = False
    End Sub

    ''' <summary>
    ''' Copies only the stored settings. The bitmaps and m_currentlang are not copied, so the target
    ''' loads its own bitmaps on its next Draw or GetDefaultWH. The cast throws if obj is not an
    ''' OBJPaypal.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        Dim objet As OBJPaypal = CType(obj, OBJPaypal)

        m_buttype = objet.m_buttype
        m_email = objet.m_email
        m_productname = objet.m_productname
        m_productprice = objet.m_productprice
        m_morethanone = objet.m_morethanone
        m_currency = objet.m_currency
        m_currencystr = objet.m_currencystr
    End Sub

    ''' <summary>
    ''' The default size is the natural size of the current button bitmap, after the bitmaps have
    ''' been loaded for the current language.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        If m_currentlang <> Me.GetLanguageCode.ToUpper Then LoadBitmap()
        Dim bmp As Bitmap = Nothing
        Select Case m_buttype
            Case ButType.BuyNow : bmp = m_bmpBuyNow
            Case ButType.AddToCart : bmp = m_bmpAddToCart
            Case ButType.ViewCart : bmp = m_bmpViewCart
        End Select

        w = bmp.Width
        h = bmp.Height
    End Sub

    Public Overrides Function WantLink() As Integer
        ' The exported form does its own navigation, so the object takes no kernel link.
        Return LMHypKernelWrp9.LinkType.NoLink    ' pas de wantlink 
    End Function

    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        ' The editor tab gets this object and its wrapper, and Init runs only after the tab is
        ' added to the page's controls.
        Dim aTabPaypal As New TabPaypal(Me, m_objectwrp)
        aTabPaypal.BackColor = Color.FromKnownColor(KnownColor.Control)
        aTabPaypal.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        tab.Controls.Add(aTabPaypal)
        aTabPaypal.Init()
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Paypal")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim strActionName(), strEventDesc() As String
        m_objectwrp.GetEventsName(strActionName)
        m_objectwrp.GetEventsDescription(strEventDesc)
        tab.Init(m_objectwrp, "", True, True, strActionName, strEventDesc)
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabRollOver(ByVal tab As Object)
        tab.Init(m_objectwrp, "")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        Dim pos As RalreRel.LMTabPosition = CType(tab, RalreRel.LMTabPosition)

        pos.InitTP(m_objectwrp, True, True, True, False, False, True, False, False, True, False, 0)
        pos.Visible = True
    End Sub

#End Region

End Class

''' <summary>
''' Object shown in the property grid for a PayPal button. It keeps a reference to the OBJPaypal it
''' edits, and its Shadows members below hide several inherited properties.
''' </summary>
Public Class PaypalPropertyClass
    Inherits RalreRel.ClassBasePropertiesObject

    Private m_paypal As OBJPaypal = Nothing

    Public Sub New(ByVal objet As LMHypKernelWrp9.CLMObject, ByVal manobjet As CLMManageObject)
        SetObjectBase(objet)
        ' The cast throws if manobjet is not an OBJPaypal.
        m_paypal = CType(manobjet, OBJPaypal)
    End Sub

#Region "Property not Browsed."
    ''' <summary>
    ''' Each Shadows property in this region returns the base value but is read-only and
    ''' Browsable(False), so the grid shows no link, maximize, size, tooltip, rollover or action
    ''' entry for this object.
    ''' </summary>
    <Browsable(False)> Public Shadows ReadOnly Property Link() As RalreRel.CLink
        Get
            Return MyBase.Link
        End Get
    End Property

    <Browsable(False)> Public Shadows ReadOnly Property Maximize As Boolean
        Get
            Return MyBase.Maximize
        End Get
    End Property
    <Browsable(False)> Public Shadows ReadOnly Property Width As Integer
        Get
            Return MyBase.Width
        End Get
    End Property
    <Browsable(False)> Public Shadows ReadOnly Property Height As Integer
        Get
            Return MyBase.Height
        End Get
    End Property
    <Browsable(False)> Public Shadows ReadOnly Property ToolTip As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property

    <Browsable(False)> Public Shadows ReadOnly Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property

    <Browsable(False)> Public Shadows ReadOnly Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property
#End Region

End Class
