' Builds the main editor window. The constructor runs a fixed startup sequence: it sets the thread
' culture from the engine's language, prepares library folders, loads two resource managers,
' builds the form, and then either forwards command-line documents to an already running instance
' or continues. It then creates the app utility, preference, document and kernel wrappers in that
' order, and the kernel taken from the base document is shared by the file opener, the control
' initializer, activation, the licence and most later steps. Several checks end the whole process
' with End: a forwarded launch, a failed batch check, an expired beta batch and a limited licence
' reported through the splash form. Each step writes a log line through WriteInitLogMessage, so
' the last message written shows where startup stopped.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Net
Imports System.Threading
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Text
Imports System.Resources
Imports System.Globalization
Imports System.IO
Imports Elegant.Ui
Imports LitJSON
Imports System.Collections.Generic
Imports RalreRel


Partial Public Class FormApp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Given to the docking manager as its outer control once the manager is created in the
    ''' constructor.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar

    Private InIdle As Boolean = False

    Private m_containerCol As New Collection


    ''' <summary>
    ''' Created near the end of the constructor around the parent-alignment ribbon group, its label
    ''' and an image, and flagged as a container.
    ''' </summary>
    Private m_parentAlignLabelManager As ClassRibbonGroupTitle


    Public m_ShowTabElemInPopup As Boolean = False


    ''' <summary>
    ''' Field initializers such as this one, OpenFile and util run before the constructor body, so
    ''' these objects exist before any logged startup step.
    ''' </summary>
    Public m_UcElement As New UCElement




    ''' <summary>
    ''' Win32 message number of WM_PAINT.
    ''' </summary>
    Const WM_PAINT As Integer = 15


    ''' <summary>
    ''' These five fields hold native-script font family names, set in the constructor and matched
    ''' alongside the Latin names when scanning installed fonts.
    ''' </summary>
    Public IMingLiU As String 
    Public ISimSun As String
    Public INSimSun As String
    Public IMSGothic As String 
    Public IMSMincho As String 


       ' Form is shown bool.
    Private m_shown As Boolean = False

    Private shortcutsOff As Boolean = False


    Public m_antidoteapp As Object = Nothing
    Public m_antidoteobjectmgr As Object = Nothing

    '*RibbonUI
    Private m_lastRibbon As RibbonTabPage = Nothing

    Private m_setpaletteindexmanually As Boolean = False

    Public m_InEventTextToolbar As Boolean = False
    Public m_InEventContentAlignmentToolbar As Boolean = False
    Public m_InEventRelativeAlignmentToolbar As Boolean = False
    Public m_InEventMarginToolbar As Boolean = False
    Public m_InEventPaddingToolbar As Boolean = False
    Public m_InEventDimensionsToolbar As Boolean = False
    Public m_InEventDockingToolbar As Boolean = False
    Public m_InEventParentAlignmentToolbar As Boolean = False
    ''' <summary>
    ''' Keeps this text until the constructor replaces it with the kernel's CLIPBOARD_FORMAT_ID
    ''' application data.
    ''' </summary>
    Public m_clipboardFormatID As String = "Not Assign"

    Dim m_initialise As Boolean = False

    Public m_updatingMenu As Boolean = False

    Dim globalmax As Long

    Dim OpenFile As New ClassOpenFile

    Private m_disabledPalette As Image = Nothing


    Public m_wc As Crownwood.Magic.Docking.WindowContent = Nothing ' Storage for docking information.
    Protected m_style As Crownwood.Magic.Common.VisualStyle
    ''' <summary>
    ''' Filled by the kernel's GetAppliactionLanguage at the start of the constructor and used to
    ''' pick the thread culture.
    ''' </summary>
    Public m_lang As String 

    Public m_apputil As LMHypAppWRP9.CLMAppUtil
    Private m_preference As LMHypAppWRP9.CLMPreference
    Private m_licence As LMHypAppWRP9.CLMLicence
    Private m_bidondocument As LMHypAppWRP9.CLMDocument
    ''' <summary>
    ''' Obtained from m_bidondocument.GetKernel, so it is Nothing until the base document has been
    ''' initialised.
    ''' </summary>
    Public m_bidonkernel As LMHypKernelWrp9.CLMKernel
    Public m_antidoteinstalled As Boolean = False

    ''' <summary>
    ''' Always ends with a backslash, so callers append relative paths such as "Lib\Materials\..."
    ''' directly.
    ''' </summary>
    Public m_apppath As String

    Private m_updatetoolbar As Boolean = False 

    Public util As LMUtilCOM9.CLMUtil = New LMUtilCOM9.CLMUtilClass

    Public m_libraries As ClassLibraries

    Public m_ResManString As ResourceManager
    Public m_ResManApp As ResourceManager
    ''' <summary>
    ''' This field and m_imgsounds stay Nothing if their thumbnail files fail to load, because that
    ''' failure is swallowed.
    ''' </summary>
    Public m_imgflashs As System.Drawing.Image
    Public m_imgsounds As System.Drawing.Image
    Private m_closing As Boolean = False

    Dim formload As FormLoad

    Dim unusedTimer As New System.Windows.Forms.Timer

    Public stateRestored As Boolean = False

    Public myRequest As WebRequest = Nothing
    Public webResp As String = ""


    Public m_GalleryItemSelect As Object = Nothing

    ''' <summary>
    ''' Starts at -1, a value no combo index takes.
    ''' </summary>
    Private m_oldTextColorSel As Integer = -1 


    Public Sub New()
        RalreRel.VBHelpers.WriteInitLogMessage("*** Application started ***", True)
        RalreRel.VBHelpers.WriteInitLogMessage("Opening splash screen", False)

        Dim proVersion As Boolean = False
        proVersion = True

        Elegant.Ui.RibbonLicenser.LicenseKey = "YOUR-RIBBON-LICENSE-KEY"

        RalreRel.VBHelpers.WriteInitLogMessage("Determining application language", False)
        Dim kernel As LMHypKernelWrp9.CLMKernel = New LMHypKernelWrp9.CLMKernelClass
        ' The language comes back through the ByRef argument; the temporary kernel is released
        ' right after.
        kernel.GetAppliactionLanguage(m_lang)
        kernel = Nothing

        Dim langCode As String = m_lang
        ' CultureInfo does not recognize "cht-TW", so it is mapped to "zh-TW" before both cultures
        ' are set; other codes pass through unchanged.
        If langCode = "cht-TW" Then
            langCode = "zh-TW"
        End If
        RalreRel.VBHelpers.WriteInitLogMessage("Language is " & langCode, False)
        ' Setting CurrentUICulture here, before the ResourceManagers are used, makes every later
        ' GetString return text in this language.
        Thread.CurrentThread.CurrentCulture = New CultureInfo(langCode)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(langCode)

        Dim pathproject As String = Nothing
        Dim appMax, appLeft, appTop, appWidth, appHeight As Long
        Dim appScale As Double
        Dim regBaseKey As String

        ' Folder creation failures are ignored so that startup continues even when the program
        ' folder is read-only.
        Try
            RalreRel.VBHelpers.WriteInitLogMessage("Using Microsoft .NET Framework version " & Environment.Version.ToString(), False)
            RalreRel.VBHelpers.WriteInitLogMessage("Creating material folders", False)
            Dim exeInfo As New FileInfo(Application.ExecutablePath)
            m_apppath = exeInfo.Directory.FullName & "\"
            If Not Directory.Exists(exeInfo.DirectoryName & "\Lib\Thumbnails\Anims") Then
                Directory.CreateDirectory(exeInfo.DirectoryName & "\Lib\Thumbnails\Anims")
            End If
            If Not Directory.Exists(exeInfo.DirectoryName & "\Lib\Thumbnails\Buttons") Then
                Directory.CreateDirectory(exeInfo.DirectoryName & "\Lib\Thumbnails\Buttons")
            End If
            If Not Directory.Exists(exeInfo.DirectoryName & "\Lib\Thumbnails\Flashs") Then
                Directory.CreateDirectory(exeInfo.DirectoryName & "\Lib\Thumbnails\Flashs")
            End If
            If Not Directory.Exists(exeInfo.DirectoryName & "\Lib\Thumbnails\Images") Then
                Directory.CreateDirectory(exeInfo.DirectoryName & "\Lib\Thumbnails\Images")
            End If
        Catch ex As Exception
        End Try

        RalreRel.VBHelpers.WriteInitLogMessage("Locking ComponentOne config file", False)

        RalreRel.VBHelpers.WriteInitLogMessage("Loading resources", False)
        ' Two resource managers: DrareVex.strings holds localized UI text, and
        ' DrareVex.mobilecreator holds application identity values such as RES_APPNAME and
        ' registry keys.
        m_ResManString = New ResourceManager("DrareVex.strings", Me.GetType().Assembly)
        VBHelpers.g_isPro = True
        RalreRel.VBHelpers.WriteInitLogMessage("This is Mobile Creator " & Me.ProductVersion, False)
        m_ResManApp = New ResourceManager("DrareVex.mobilecreator", Me.GetType().Assembly)

        RalreRel.VBHelpers.WriteInitLogMessage("Initializing main window", False)
        InitializeComponent()
        Me.Text = "Mobile Creator"

        RalreRel.VBHelpers.WriteInitLogMessage("Checking command line parameters", False)
        ' Reading Me.Handle forces the window handle to be created. If another instance is found,
        ' each argument is sent to it and End stops this process at once, before any preference or
        ' kernel is loaded.
        If GetCommandLineArgs() IsNot Nothing Then
            Dim appUtil As LMHypAppWRP9.CLMAppUtil = New LMHypAppWRP9.CLMAppUtilClass
            Dim mainInstance As Integer = appUtil.FindMainInstance(m_ResManApp.GetString("RES_APPNAME"), Application.ExecutablePath, Me.Handle.ToInt32())
            If mainInstance <> 0 Then
                Dim args As String() = GetCommandLineArgs()
                Dim argIndex As Integer
                For argIndex = 0 To UBound(args)
                    appUtil.SendDocumentToInstance(Me.Handle.ToInt32(), mainInstance, args(argIndex))
                Next
                End
            End If
        End If

        RalreRel.VBHelpers.WriteInitLogMessage("Subclassing main window", False)
        ' Needs the handle that already exists at this point; the subclass hooks messages for the
        ' main window.
        MainWinSC = New SubClass(Me.Handle)

        RalreRel.VBHelpers.WriteInitLogMessage("Menu configuration ajustments", False)
        regBaseKey = m_ResManApp.GetString("RES_APPREGBASEKEY")

        RalreRel.VBHelpers.WriteInitLogMessage("Loading AppUtil", False)
        ' ValidQuicktimeAndOS is called before Init, and both run before the preferences and the
        ' document that depend on the app utility being ready.
        m_apputil = New LMHypAppWRP9.CLMAppUtilClass
        RalreRel.VBHelpers.WriteInitLogMessage("QT & OS validation", False)
        m_apputil.ValidQuicktimeAndOS()
        RalreRel.VBHelpers.WriteInitLogMessage("Initializing AppUtil", False)
        m_apputil.Init(Application.ExecutablePath)

        RalreRel.VBHelpers.WriteInitLogMessage("Loading preferences", False)
        m_preference = New LMHypAppWRP9.CLMPreferenceClass
        m_preference.Load(regBaseKey)

        RalreRel.VBHelpers.WriteInitLogMessage("Loading base document", False)
        m_bidondocument = New LMHypAppWRP9.CLMDocumentClass
        ' The base document is initialised with the window handle, registry key, resource strings
        ' and edition flag; only after this can GetKernel return the shared kernel.
        m_bidondocument.Initialise(Me.Handle, m_ResManApp.GetString("RES_APPREGBASEKEY"), m_ResManString.GetString("RES_ENVIRONMENT"), m_ResManString.GetString("RES_CDROM"), Application.ExecutablePath, m_ResManApp.GetString("RES_APPNAME"), m_ResManApp.GetString("RES_COMNAME"), m_ResManApp.GetString("RES_WRPNAME"), m_ResManString.GetString("RES_HELPFILE"), 0, proVersion)
        m_bidondocument.GetKernel(m_bidonkernel)
        ' The engine's clipboard format, which the paste buttons look for on the clipboard.
        m_bidonkernel.GetApplicationData("CLIPBOARD_FORMAT_ID", m_clipboardFormatID)
        m_bidonkernel.LibraryURL = m_ResManApp.GetString("RES_LIBRARY_URL")

        RalreRel.VBHelpers.WriteInitLogMessage("Setting initial path for projects", False)
        ' When the kernel reports a stored projects path (non-zero return), the project subfolder
        ' is appended and saved back; for example a stored "D" becomes "D\" & RES_PROJECTDIRECTORY
        ' & "\". Otherwise pathproject stays Nothing, as the following log line shows.
        If m_bidonkernel.GetOpenFileInitialDirectory("Path_Projects", pathproject) <> 0 Then
            pathproject = pathproject & "\" & m_ResManApp.GetString("RES_PROJECTDIRECTORY") & "\"
            m_bidonkernel.SetOpenFileInitialDirectory("Path_Projects", pathproject)
        End If
        RalreRel.VBHelpers.WriteInitLogMessage("    pathproject = " & pathproject, False)

        RalreRel.VBHelpers.WriteInitLogMessage("Checking batch information", False)
        If VBHelpers.g_isPro Then
            ' The registration key string is read in the en-US culture, not the current UI
            ' culture, so activation gets the same key whatever language is active. If IsAppBatch
            ' returns False the process ends.
            m_bidonkernel.SetActivationData(Application.ExecutablePath, m_ResManApp.GetString("RES_APPNAME"), "{PRO-ACTIVATION-APP-ID}", m_ResManString.GetString("RES_REGKEY", New CultureInfo("en-US")))
            If Not IsAppBatch() Then
                End
            End If
        Else
            ' Here the registration key follows the current UI culture.
            m_bidonkernel.SetActivationData(Application.ExecutablePath, m_ResManApp.GetString("RES_APPNAME"), "{STANDARD-ACTIVATION-APP-ID}", m_ResManString.GetString("RES_REGKEY"))
            If Not IsAppBatch() Then
                End
            End If
        End If

        RalreRel.VBHelpers.WriteInitLogMessage("Loading license", False)
        m_licence = RalreRel.VBHelpers.GetLicence(m_bidonkernel)
        ' Only licences with batch number 240 are refused, and only after the fixed cutoff; the
        ' message is shown in French whatever the UI language.
        If m_licence.GetBatchNumber() = 240 And DateTime.Now > New DateTime(2012, 1, 15, 23, 59, 59) Then
            MsgBox("La période de grâce allouée aux beta-testeurs est terminée, veuillez installer la version officielle", MsgBoxStyle.Critical, "DALSATIX BETA")
            End
        End If

        ' The splash form is shown and forced to paint with Update before IsLimited, which
        ' receives it and can end startup.
        formload = New FormLoad(proVersion)
        RalreRel.VBHelpers.WriteInitLogMessage("Splash loaded", False)
        formload.Show()
        RalreRel.VBHelpers.WriteInitLogMessage("Splash shown", False)
        formload.Update()
        RalreRel.VBHelpers.WriteInitLogMessage("Splash updated", False)

        If IsLimited(formload) Then
            End
        End If

        RalreRel.VBHelpers.WriteInitLogMessage("Loading ComponentOne config", False)
        RalreRel.VBHelpers.WriteInitLogMessage("Unlocking ComponentOne config", False)

        RalreRel.VBHelpers.WriteInitLogMessage("Initializing docking manager", False)
        m_style = Crownwood.Magic.Common.VisualStyle.IDE
        ' m_manager is declared elsewhere in the class; its context-menu and tab-creation events
        ' are wired here, so each docking tab control passes through MagickTabControlCreated.
        m_manager = New Crownwood.Magic.Docking.DockingManager(Me, m_style)
        m_manager.OuterControl = StatusBar1
        AddHandler m_manager.ContextMenu, AddressOf MagickContextMenuHandler
        AddHandler m_manager.TabControlCreated, AddressOf MagickTabControlCreated

        ' The file opener shares the kernel, so it must be assigned after GetKernel.
        OpenFile.m_kernel = m_bidonkernel

        RalreRel.VBHelpers.WriteInitLogMessage("Determining application bounds", False)
        ' Stored bounds are applied to the form directly; the maximized flag is kept in globalmax
        ' instead of being applied to WindowState here.
        m_preference.GetApplicationBound(appMax, appLeft, appTop, appWidth, appHeight, appScale)
        Me.Left = appLeft
        Me.Top = appTop
        Me.Width = appWidth
        Me.Height = appHeight
        globalmax = appMax

        RalreRel.VBHelpers.WriteInitLogMessage("Initializing international fonts", False)
        IMingLiU = "新細明體"
        ISimSun = "宋体"
        INSimSun = "新宋体"
        IMSGothic = "ＭＳ ゴシック"
        IMSMincho = "ＭＳ 明朝"

        ' Each flag records whether a font family is installed under its Latin or its
        ' native-script name; the two are tracked separately because a system may list the family
        ' under either one.
        Dim hasMingLiU, hasIMingLiU, hasSimSun, hasISimSun, hasINSimSun, hasMSGothic, hasIMSGothic, hasMSMincho, hasIMSMincho As Object
        hasMingLiU = False
        hasIMingLiU = False
        hasSimSun = False
        hasISimSun = False
        hasINSimSun = False
        hasMSGothic = False
        hasIMSGothic = False
        hasMSMincho = False
        hasIMSMincho = False

        Dim installedFonts As New System.Drawing.Text.InstalledFontCollection
        Dim family As FontFamily
        For Each family In installedFonts.Families
            Select Case family.Name
                Case "MingLiU"
                    hasMingLiU = True
                Case IMingLiU
                    hasIMingLiU = True
                Case "SimSun"
                    hasSimSun = True
                Case ISimSun
                    hasISimSun = True
                Case INSimSun
                    hasINSimSun = True
                Case "MS Gothic"
                    hasMSGothic = True
                Case IMSGothic
                    hasIMSGothic = True
                Case "MS Mincho"
                    hasMSMincho = True
                Case IMSMincho
                    hasIMSMincho = True
            End Select
        Next

        RalreRel.VBHelpers.WriteInitLogMessage("Initializing text object toolbar (fonts)", False)
        ' The combo opens with a short list of common fonts, with the CJK fonts added only when
        ' installed, then a separator line, then every installed family. Common fonts can
        ' therefore appear both above and below the separator.
        ribTextFontCombo.Items.Add(ConvertToLogicalFontName("Arial"))
        ribTextFontCombo.Items.Add(ConvertToLogicalFontName("Courier New"))
        ribTextFontCombo.Items.Add(ConvertToLogicalFontName("Georgia"))
        If hasMingLiU Then
            ribTextFontCombo.Items.Add(ConvertToLogicalFontName("MingLiU"))
        End If
        If hasMSGothic Then
            ribTextFontCombo.Items.Add(ConvertToLogicalFontName("MS Gothic"))
        End If
        If hasMSMincho Then
            ribTextFontCombo.Items.Add(ConvertToLogicalFontName("MS Mincho"))
        End If
        If hasSimSun Then
            ribTextFontCombo.Items.Add(ConvertToLogicalFontName("SimSun"))
        End If
        ribTextFontCombo.Items.Add(ConvertToLogicalFontName("Times New Roman"))
        ribTextFontCombo.Items.Add(ConvertToLogicalFontName("Trebuchet MS"))
        ribTextFontCombo.Items.Add(ConvertToLogicalFontName("Verdana"))
        ribTextFontCombo.Items.Add(ConvertToLogicalFontName("Webdings"))
        If hasIMingLiU Then
            ribTextFontCombo.Items.Add(ConvertToLogicalFontName(IMingLiU))
        End If
        If hasISimSun Then
            ribTextFontCombo.Items.Add(ConvertToLogicalFontName(ISimSun))
        End If
        If hasINSimSun Then
            ribTextFontCombo.Items.Add(ConvertToLogicalFontName(INSimSun))
        End If
        If hasIMSGothic Then
            ribTextFontCombo.Items.Add(ConvertToLogicalFontName(IMSGothic))
        End If
        If hasIMSMincho Then
            ribTextFontCombo.Items.Add(ConvertToLogicalFontName(IMSMincho))
        End If
        ribTextFontCombo.Items.Add(ConvertToLogicalFontName("---------------------------------------------------------"))

        For Each family In installedFonts.Families
            ' When the "special/removegras" switch is 1, families whose upper-cased names end in
            ' GRAS or ITALIQUE are left out. Because And does not short-circuit, the switch is
            ' read again for every family.
            If m_bidonkernel.GetAppSwitch("special", "removegras", 0) = 1 And (family.Name.ToUpper().EndsWith("GRAS") Or family.Name.ToUpper().EndsWith("ITALIQUE")) Then
                Continue For
            End If
            ribTextFontCombo.Items.Add(family.Name)
        Next

        ' The text colour combo ends with a COLCUSTOM entry that is white by value, so it cannot
        ' be told apart from COLWHITE by its RGB numbers alone; the grid colour combo has no
        ' custom entry.
        ribTextColorCombo.Items.Add(New TextColor(0, 0, 0, m_ResManString.GetString("COLBLACK")))
        ribTextColorCombo.Items.Add(New TextColor(255, 255, 255, m_ResManString.GetString("COLWHITE")))
        ribTextColorCombo.Items.Add(New TextColor(255, 0, 0, m_ResManString.GetString("COLRED")))
        ribTextColorCombo.Items.Add(New TextColor(0, 255, 0, m_ResManString.GetString("COLGREEN")))
        ribTextColorCombo.Items.Add(New TextColor(0, 0, 255, m_ResManString.GetString("COLBLUE")))
        ribTextColorCombo.Items.Add(New TextColor(255, 255, 0, m_ResManString.GetString("COLYELLOW")))
        ribTextColorCombo.Items.Add(New TextColor(255, 0, 255, m_ResManString.GetString("COLMAGENTA")))
        ribTextColorCombo.Items.Add(New TextColor(0, 255, 255, m_ResManString.GetString("COLCYAN")))
        ribTextColorCombo.Items.Add(New TextColor(128, 0, 0, m_ResManString.GetString("COLDARKRED")))
        ribTextColorCombo.Items.Add(New TextColor(0, 128, 0, m_ResManString.GetString("COLDARKGREEN")))
        ribTextColorCombo.Items.Add(New TextColor(0, 0, 128, m_ResManString.GetString("COLDARKBLUE")))
        ribTextColorCombo.Items.Add(New TextColor(128, 128, 0, m_ResManString.GetString("COLKAKI")))
        ribTextColorCombo.Items.Add(New TextColor(128, 0, 128, m_ResManString.GetString("COLPURPLE")))
        ribTextColorCombo.Items.Add(New TextColor(0, 128, 128, m_ResManString.GetString("COLDARKCYAN")))
        ribTextColorCombo.Items.Add(New TextColor(192, 192, 192, m_ResManString.GetString("COLGREY")))
        ribTextColorCombo.Items.Add(New TextColor(128, 128, 128, m_ResManString.GetString("COLDARKGREY")))
        ribTextColorCombo.Items.Add(New TextColor(255, 255, 255, m_ResManString.GetString("COLCUSTOM")))

        ribHomeGridColor.Items.Add(New TextColor(0, 0, 0, m_ResManString.GetString("COLBLACK")))
        ribHomeGridColor.Items.Add(New TextColor(255, 255, 255, m_ResManString.GetString("COLWHITE")))
        ribHomeGridColor.Items.Add(New TextColor(255, 0, 0, m_ResManString.GetString("COLRED")))
        ribHomeGridColor.Items.Add(New TextColor(0, 255, 0, m_ResManString.GetString("COLGREEN")))
        ribHomeGridColor.Items.Add(New TextColor(0, 0, 255, m_ResManString.GetString("COLBLUE")))
        ribHomeGridColor.Items.Add(New TextColor(255, 255, 0, m_ResManString.GetString("COLYELLOW")))
        ribHomeGridColor.Items.Add(New TextColor(255, 0, 255, m_ResManString.GetString("COLMAGENTA")))
        ribHomeGridColor.Items.Add(New TextColor(0, 255, 255, m_ResManString.GetString("COLCYAN")))
        ribHomeGridColor.Items.Add(New TextColor(128, 0, 0, m_ResManString.GetString("COLDARKRED")))
        ribHomeGridColor.Items.Add(New TextColor(0, 128, 0, m_ResManString.GetString("COLDARKGREEN")))
        ribHomeGridColor.Items.Add(New TextColor(0, 0, 128, m_ResManString.GetString("COLDARKBLUE")))
        ribHomeGridColor.Items.Add(New TextColor(128, 128, 0, m_ResManString.GetString("COLKAKI")))
        ribHomeGridColor.Items.Add(New TextColor(128, 0, 128, m_ResManString.GetString("COLPURPLE")))
        ribHomeGridColor.Items.Add(New TextColor(0, 128, 128, m_ResManString.GetString("COLDARKCYAN")))
        ribHomeGridColor.Items.Add(New TextColor(192, 192, 192, m_ResManString.GetString("COLGREY")))
        ribHomeGridColor.Items.Add(New TextColor(128, 128, 128, m_ResManString.GetString("COLDARKGREY")))

        Dim colorIndex As Integer
        Dim gridColor As TextColor
        ' The first entry whose RGB matches the saved grid colour is selected; for example a saved
        ' (0, 0, 255) selects index 4, the blue entry.
        For colorIndex = 0 To ribHomeGridColor.Items.Count - 1
            gridColor = CType(ribHomeGridColor.Items(colorIndex), TextColor)
            If gridColor.r = m_preference.GridColorR And gridColor.g = m_preference.GridColorG And gridColor.b = m_preference.GridColorB Then
                ribHomeGridColor.SelectedIndex = colorIndex
                Exit For
            End If
        Next
        ' If no entry matches, index 5 is used, which in the list order above is the yellow entry
        ' (255, 255, 0).
        If ribHomeGridColor.SelectedIndex = -1 Then
            ribHomeGridColor.SelectedIndex = 5
        End If

        ' The galleries are filled from lists that ClassLibraries builds, so it must be
        ' constructed first.
        m_libraries = New ClassLibraries(Me)
        FillRibGalerieImages(m_libraries.ListLibImage)
        FillRibGalerieFlashs(m_libraries.ListLibFlash)
        FillRibGalerieVideos(m_libraries.ListLibAnim)
        FillRibGalerieSounds(m_libraries.ListLibSound)

        ' Any load failure is swallowed and leaves the thumbnail field Nothing; paths are built on
        ' m_apppath.
        Try
            GC.WaitForPendingFinalizers()
            m_imgflashs = System.Drawing.Image.FromFile(m_apppath & "Lib\Materials\Flashs\Thumbnail.gif")
            GC.WaitForPendingFinalizers()
            m_imgsounds = System.Drawing.Image.FromFile(m_apppath & "Lib\Materials\Sounds\Thumbnail.gif")
        Catch ex As Exception
        End Try

        RalreRel.VBHelpers.WriteInitLogMessage("Starting idle time manager", False)
        ' From here on, OnIdle runs whenever the message loop goes idle, including while the
        ' constructor's remaining steps are still setting state.
        AddHandler Application.Idle, AddressOf OnIdle

        RalreRel.VBHelpers.WriteInitLogMessage("Initializing controls", False)
        ' Controls are initialized with the kernel after all form controls exist and the kernel is
        ' ready.
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_bidonkernel)

        RalreRel.VBHelpers.WriteInitLogMessage("Refreshing browser list", False)
        RefreshBrowserMenu()

        ' The command is enabled only when licence check 0 returns 1; the first = assigns and the
        ' second compares.
        C1CmdElixir.Enabled = m_licence.IsValid(0) = 1

        LoadMenuLayout()
        LocalizeApp()
        FillRibElements(True)
        FillRibPalette()

        ' LoadLMAntidote is called only when the kernel is not the jQuery Mobile version.
        If Not m_bidonkernel.isjQueryMobileVersion() Then
            RalreRel.VBHelpers.WriteInitLogMessage("Loading LMAntidote", False)
            LoadLMAntidote()
        End If

        UpdateListViewRecent()

        RalreRel.VBHelpers.WriteInitLogMessage("** Init done **", False)

        CreateAppCommands()
        ' ApplicationCommands must be created before its Browser1 command can be hooked.
        AddHandler ApplicationCommands.Browser1.Executed, AddressOf ribBrowser_Click

        ' With the features/isJQueryMobile switch set to 1, an alternate embedded ribbon theme is
        ' loaded for three ribbon product parts, and the form and ribbon are given silver
        ' backgrounds.
        If m_bidonkernel.GetAppSwitch("features", "isJQueryMobile", 0) = 1 Then
            ribFormApp.ApplicationButtonStyle = CType(5, Elegant.Ui.RibbonApplicationButtonStyle)
            ribNavBarObjets.BackColor = Color.Olive
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(CType(8, Elegant.Ui.EmbeddedTheme), CType(17, Elegant.Ui.Product))
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(CType(8, Elegant.Ui.EmbeddedTheme), CType(4097, Elegant.Ui.Product))
            Elegant.Ui.SkinManager.LoadEmbeddedTheme(CType(8, Elegant.Ui.EmbeddedTheme), CType(1, Elegant.Ui.Product))
            Me.BackColor = Color.Silver
            ribFormApp.BackColor = Color.Silver
        End If

        ' Content alignment is hidden from the start; parent alignment is managed as a container
        ' group title.
        RibbonGroupContentAlignment.Visible = False
        m_parentAlignLabelManager = New ClassRibbonGroupTitle(RibbonGroupParentAlignment, ribParentAlignmentLabel, PictureBox1.Image)
        m_parentAlignLabelManager.IsContainer = True

        ' The icon is loaded outside any Try, so a missing mobile.ico next to the executable makes
        ' the constructor throw.
        Dim iconInfo As New FileInfo(Application.ExecutablePath)
        Me.Icon = New System.Drawing.Icon(iconInfo.Directory.FullName & "\mobile.ico")
    End Sub

    ''' <summary>
    ''' Called by the docking manager for each tab control it creates, putting that control's tabs
    ''' on top.
    ''' </summary>
    Protected Sub MagickTabControlCreated(ByVal tabControl As Crownwood.Magic.Controls.TabControl)
        tabControl.PositionTop = True
    End Sub


End Class
