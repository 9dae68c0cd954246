' Provides the property tab for one icon button object. It copies the button's settings into
' Windows Forms controls once, then writes each user edit back onto the button and asks the kernel
' and the button to refresh. The constructor gets the button model and its kernel object wrapper,
' resolves the kernel and the application language, and builds the controls; Init must be called
' afterwards to fill them. Most edit handlers follow one order: check that filling has finished,
' push an undo entry for the object, change the button field, then republish through RedrawObject,
' RedrawPage or an inline ReflectPropertyChange plus ReGenerate. The m_blnInitDone flag is the
' shared state that keeps events raised during filling from recording undo steps or redrawing.
Imports System.Drawing.Text


''' <summary>
''' The button model, kernel and object wrapper are set in the constructor and are not replaced by
''' any code in this class afterwards.
''' </summary>
Public Class TabjQIconButton
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Kernel-side wrapper of the edited object; its objectname identifies the object in every
    ''' ReflectPropertyChange and ReflectSizeChange call here, and the wrapper itself is what
    ''' PushUndoModifyObject receives.
    ''' </summary>
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    ''' <summary>
    ''' The button model that the controls mirror; handlers write straight into its fields or
    ''' setters and then call ReGenerate on it.
    ''' </summary>
    Public m_jQButton As LMjQIconButton.OBJjQIconButton
    ''' <summary>
    ''' Filled through m_objwrp.GetKernel in the constructor; undo pushes, change notices, the
    ''' language query and the font and file helpers all go through it.
    ''' </summary>
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    ''' <summary>
    ''' Language and sub-language halves of the application language tag, split in the constructor:
    ''' "fr-FR" gives lang "fr" and slang "FR".
    ''' </summary>
    Public lang As String
    Public slang As String
    ''' <summary>
    ''' Stays False until FilljQButtonTab has returned. Guarded handlers test it so that values set
    ''' by code while filling push no undo entry and trigger no regeneration, and Init tests it so
    ''' the controls, including the icon list that is never cleared, are filled only once.
    ''' </summary>
    Private m_blnInitDone As Boolean = False
    ''' <summary>
    ''' File picker helper; it only gets m_kernel inside FilljQButtonTab, so the image picker
    ''' depends on Init having run.
    ''' </summary>
    Dim OpenFile As New RalreRel.ClassOpenFile
    ''' <summary>
    ''' Display strings come from the strings resources of this assembly. The size and position
    ''' lists are filled from these lookups and setButtonSizeSelectionIndex and
    ''' setButtonSizeSelection compare list items with the same lookups, so a list entry and its
    ''' comparison must use the same key.
    ''' </summary>
    Dim ResMan As New System.Resources.ResourceManager("LMjQIconButton.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' Order matters: the kernel is fetched from the wrapper first because the language query and
    ''' LMInitControls both need it, and LMInitControls runs after InitializeComponent so that
    ''' Me.Controls already holds the designer-created controls. No setting is loaded here; Init
    ''' does that.
    ''' </summary>
    Sub New(ByVal objmanage As LMjQIconButton.OBJjQIconButton, ByVal obj As LMHypKernelWrp9.CLMObject)

        m_jQButton = objmanage
        m_objwrp = obj
        ' GetKernel receives the field itself, so m_kernel is set by this call rather than by an
        ' assignment.
        m_objwrp.GetKernel(m_kernel)
        Dim appLang As String
        m_kernel.GetAppliactionLanguage(appLang)
        ' The tag is split on hyphens and the first two parts are read without a length check, so
        ' the tag must contain at least one hyphen; "en" alone would make ar(1) throw, and with
        ' "en-US-x" lang is "en", slang is "US" and the rest is ignored.
        Dim ar() As String = appLang.Split(New Char() {"-"c})
        lang = ar(0)
        slang = ar(1)
        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Runs after the designer controls exist and receives the kernel, so the controls it walks
        ' are the ones just created.
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub
    ''' <summary>
    ''' Entry point that fills the tab on its first call and returns at once on later calls. The
    ''' flag is set only after FilljQButtonTab returns, so CheckedChanged and SelectedIndexChanged
    ''' events raised while filling find m_blnInitDone False and exit; if filling throws, the flag
    ''' stays False.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone Then Exit Sub

        ' The name/alt control gets the same kernel and wrapper as this tab, plus the preset name
        ' read from the button model.
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_jQButton.GetPresetName())

        FilljQButtonTab()

        m_blnInitDone = True
    End Sub

    ''' <summary>
    ''' Lighter refresh: the button regenerates without the kernel being told of a property or size
    ''' change; only the shadow and mini toggles use it.
    ''' </summary>
    Private Sub RedrawPage()
        m_jQButton.ReGenerate()
    End Sub
    ''' <summary>
    ''' Full refresh: the kernel is told about a property change and a size change for this object
    ''' name, then the button regenerates. Label, icon, icon shadow, icon position, icon size,
    ''' disabled and button size edits go this way.
    ''' </summary>
    Private Sub RedrawObject()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()
    End Sub

    ''' <summary>
    ''' Copies the button's settings into the controls. It relies on m_blnInitDone still being
    ''' False, because the Checked and SelectedIndex assignments here raise change events whose
    ''' handlers would otherwise push undo entries and regenerate.
    ''' </summary>
    Private Sub FilljQButtonTab()

        ' The file helper gets the kernel here rather than in the constructor, which is why
        ' butFNSelUp_Click needs Init to have run.
        OpenFile.m_kernel = m_kernel
        txtRaised.Text = m_jQButton.m_jQueryDrawParameter.m_label
        ' Each color control is initialized with the kernel before its HideTrans and Couleur are
        ' set; the button color goes to UCStyleCSS1 and the icon color to IconColorSelection.
        UCStyleCSS1.Init(m_kernel)
        UCStyleCSS1.HideTrans = False
        UCStyleCSS1.Couleur = m_jQButton.m_Color
        IconColorSelection.Init(m_kernel)
        IconColorSelection.HideTrans = False
        IconColorSelection.Couleur = m_jQButton.m_iconColor
        ' The checkboxes take their state straight from the draw parameters and the disabled flag;
        ' their CheckedChanged handlers exit here because the flag is still False.
        CheckRoundedCorners.Checked = m_jQButton.m_jQueryDrawParameter.m_data_roundedcorners
        CheckShadow.Checked = m_jQButton.m_jQueryDrawParameter.m_data_shadow
        CheckDisabled.Checked = m_jQButton.m_disabled
        ' Each jQuery picker has Init called before the stored icon name or position string is
        ' selected in it.
        UCjQueryIcon.Init()
        UCjQueryIcon.SelectIcon(m_jQButton.m_jQueryDrawParameter.m_data_icon)
        UCjQueryIconPos.Init()
        UCjQueryIconPos.SelectIconPosition(m_jQButton.m_jQueryDrawParameter.m_data_iconpos)
        CheckMini.Checked = m_jQButton.m_jQueryDrawParameter.m_data_mini
        CheckIconShadow.Checked = m_jQButton.m_jQueryDrawParameter.m_data_iconshadow

        '--------------------
        IconSelectionComboBox.Items.Add(New IconSelection("fa-glass", "000"))
        ' Each entry pairs an icon class name with a short code string, and entries appear in the
        ' order added. Unlike the size and position lists, this list is not cleared first, so it
        ' relies on Init running FilljQButtonTab only once. The match loop below and the
        ' SelectedIndexChanged handler use each item's Name, which must equal the text kept in
        ' m_iconClassName.
        IconSelectionComboBox.Items.Add(New IconSelection("fa-music", "001"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-search", "002"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-envelope-o", "003"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-heart", "004"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-star", "005"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-star-o", "006"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-user", "007"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-film", "008"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-th-large", "009"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-th", "00a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-th-list", "00b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-check", "00c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-times", "00d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-search-plus", "00e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-search-minus", "010"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-power-off", "011"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-signal", "012"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-gear", "013"))
        ' Several names get their own entries with the same code as a neighbouring name; the match
        ' below compares names only, so a stored fa-cog selects its own row and not the fa-gear
        ' row.
        IconSelectionComboBox.Items.Add(New IconSelection("fa-cog", "013"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-trash-o", "014"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-home", "015"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-file-o", "016"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-clock-o", "017"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-road", "018"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-download", "019"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-circle-o-down", "01a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-circle-o-up", "01b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-inbox", "01c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-play-circle-o", "01d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-rotate-right", "01e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-repeat", "01e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-refresh", "021"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-list-alt", "022"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-lock", "023"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-flag", "024"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-headphones", "025"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-volume-off", "026"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-volume-down", "027"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-volume-up", "028"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-qrcode", "029"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-barcode", "02a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-tag", "02b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-tags", "02c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-book", "02d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bookmark", "02e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-print", "02f"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-camera", "030"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-font", "031"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bold", "032"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-italic", "033"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-text-height", "034"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-text-width", "035"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-align-left", "036"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-align-center", "037"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-align-right", "038"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-align-justify", "039"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-list", "03a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-dedent", "03b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-outdent", "03b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-indent", "03c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-video-camera", "03d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-picture-o", "03e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-pencil", "040"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-map-marker", "041"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-adjust", "042"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-tint", "043"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-edit", "044"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-pencil-square-o", "044"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-share-square-o", "045"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-check-square-o", "046"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrows", "047"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-step-backward", "048"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-fast-backward", "049"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-backward", "04a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-play", "04b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-pause", "04c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-stop", "04d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-forward", "04e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-fast-forward", "050"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-step-forward", "051"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-eject", "052"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-chevron-left", "053"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-chevron-right", "054"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-plus-circle", "055"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-minus-circle", "056"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-times-circle", "057"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-check-circle", "058"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-question-circle", "059"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-info-circle", "05a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-crosshairs", "05b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-times-circle-o", "05c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-check-circle-o", "05d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-ban", "05e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-left", "060"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-right", "061"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-up", "062"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-down", "063"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-mail-forward", "064"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-share", "064"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-expand", "065"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-compress", "066"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-plus", "067"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-minus", "068"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-asterisk", "069"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-exclamation-circle", "06a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-gift", "06b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-leaf", "06c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-fire", "06d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-eye", "06e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-eye-slash", "070"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-warning", "071"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-exclamation-triangle", "071"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-plane", "072"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-calendar", "073"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-random", "074"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-comment", "075"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-magnet", "076"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-chevron-up", "077"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-chevron-down", "078"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-retweet", "079"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-shopping-cart", "07a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-folder", "07b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-folder-open", "07c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrows-v", "07d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrows-h", "07e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bar-chart-o", "080"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-twitter-square", "081"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-facebook-square", "082"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-camera-retro", "083"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-key", "084"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-gears", "085"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-cogs", "085"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-comments", "086"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-thumbs-o-up", "087"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-thumbs-o-down", "088"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-star-half", "089"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-heart-o", "08a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sign-out", "08b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-linkedin-square", "08c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-thumb-tack", "08d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-external-link", "08e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sign-in", "090"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-trophy", "091"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-github-square", "092"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-upload", "093"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-lemon-o", "094"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-phone", "095"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-square-o", "096"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bookmark-o", "097"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-phone-square", "098"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-twitter", "099"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-facebook", "09a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-github", "09b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-unlock", "09c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-credit-card", "09d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-rss", "09e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-hdd-o", "0a0"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bullhorn", "0a1"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bell", "0f3"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-certificate", "0a3"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-hand-o-right", "0a4"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-hand-o-left", "0a5"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-hand-o-up", "0a6"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-hand-o-down", "0a7"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-circle-left", "0a8"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-circle-right", "0a9"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-circle-up", "0aa"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-circle-down", "0ab"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-globe", "0ac"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-wrench", "0ad"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-tasks", "0ae"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-filter", "0b0"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-briefcase", "0b1"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrows-alt", "0b2"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-group", "0c0"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-users", "0c0"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-chain", "0c1"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-link", "0c1"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-cloud", "0c2"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-flask", "0c3"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-cut", "0c4"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-scissors", "0c4"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-copy", "0c5"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-files-o", "0c5"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-paperclip", "0c6"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-save", "0c7"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-floppy-o", "0c7"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-square", "0c8"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bars", "0c9"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-list-ul", "0ca"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-list-ol", "0cb"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-strikethrough", "0cc"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-underline", "0cd"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-table", "0ce"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-magic", "0d0"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-truck", "0d1"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-pinterest", "0d2"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-pinterest-square", "0d3"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-google-plus-square", "0d4"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-google-plus", "0d5"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-money", "0d6"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-caret-down", "0d7"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-caret-up", "0d8"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-caret-left", "0d9"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-caret-right", "0da"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-columns", "0db"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-unsorted", "0dc"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort", "0dc"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort-down", "0dd"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort-asc", "0dd"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort-up", "0de"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort-desc", "0de"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-envelope", "0e0"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-linkedin", "0e1"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-rotate-left", "0e2"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-undo", "0e2"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-legal", "0e3"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-gavel", "0e3"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-dashboard", "0e4"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-tachometer", "0e4"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-comment-o", "0e5"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-comments-o", "0e6"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-flash", "0e7"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bolt", "0e7"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sitemap", "0e8"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-umbrella", "0e9"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-paste", "0ea"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-clipboard", "0ea"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-lightbulb-o", "0eb"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-exchange", "0ec"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-cloud-download", "0ed"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-cloud-upload", "0ee"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-user-md", "0f0"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-stethoscope", "0f1"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-suitcase", "0f2"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bell-o", "0a2"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-coffee", "0f4"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-cutlery", "0f5"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-file-text-o", "0f6"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-building-o", "0f7"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-hospital-o", "0f8"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-ambulance", "0f9"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-medkit", "0fa"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-fighter-jet", "0fb"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-beer", "0fc"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-h-square", "0fd"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-plus-square", "0fe"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-angle-double-left", "100"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-angle-double-right", "101"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-angle-double-up", "102"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-angle-double-down", "103"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-angle-left", "104"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-angle-right", "105"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-angle-up", "106"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-angle-down", "107"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-desktop", "108"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-laptop", "109"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-tablet", "10a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-mobile-phone", "10b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-mobile", "10b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-circle-o", "10c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-quote-left", "10d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-quote-right", "10e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-spinner", "110"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-circle", "111"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-mail-reply", "112"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-reply", "112"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-github-alt", "113"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-folder-o", "114"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-folder-open-o", "115"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-smile-o", "118"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-frown-o", "119"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-meh-o", "11a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-gamepad", "11b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-keyboard-o", "11c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-flag-o", "11d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-flag-checkered", "11e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-terminal", "120"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-code", "121"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-reply-all", "122"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-mail-reply-all", "122"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-star-half-empty", "123"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-star-half-full", "123"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-star-half-o", "123"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-location-arrow", "124"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-crop", "125"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-code-fork", "126"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-unlink", "127"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-chain-broken", "127"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-question", "128"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-info", "129"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-exclamation", "12a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-superscript", "12b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-subscript", "12c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-eraser", "12d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-puzzle-piece", "12e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-microphone", "130"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-microphone-slash", "131"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-shield", "132"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-calendar-o", "133"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-fire-extinguisher", "134"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-rocket", "135"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-maxcdn", "136"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-chevron-circle-left", "137"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-chevron-circle-right", "138"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-chevron-circle-up", "139"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-chevron-circle-down", "13a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-html5", "13b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-css3", "13c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-anchor", "13d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-unlock-alt", "13e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bullseye", "140"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-ellipsis-h", "141"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-ellipsis-v", "142"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-rss-square", "143"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-play-circle", "144"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-ticket", "145"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-minus-square", "146"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-minus-square-o", "147"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-level-up", "148"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-level-down", "149"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-check-square", "14a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-pencil-square", "14b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-external-link-square", "14c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-share-square", "14d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-compass", "14e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-toggle-down", "150"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-caret-square-o-down", "150"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-toggle-up", "151"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-caret-square-o-up", "151"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-toggle-right", "152"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-caret-square-o-right", "152"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-euro", "153"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-eur", "153"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-gbp", "154"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-dollar", "155"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-usd", "155"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-rupee", "156"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-inr", "156"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-cny", "157"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-rmb", "157"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-yen", "157"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-jpy", "157"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-ruble", "158"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-rouble", "158"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-rub", "158"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-won", "159"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-krw", "159"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bitcoin", "15a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-btc", "15a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-file", "15b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-file-text", "15c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort-alpha-asc", "15d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort-alpha-desc", "15e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort-amount-asc", "160"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort-amount-desc", "161"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort-numeric-asc", "162"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sort-numeric-desc", "163"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-thumbs-up", "164"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-thumbs-down", "165"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-youtube-square", "166"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-youtube", "167"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-xing", "168"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-xing-square", "169"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-youtube-play", "16a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-dropbox", "16b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-stack-overflow", "16c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-instagram", "16d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-flickr", "16e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-adn", "170"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bitbucket", "171"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bitbucket-square", "172"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-tumblr", "173"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-tumblr-square", "174"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-long-arrow-down", "175"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-long-arrow-up", "176"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-long-arrow-left", "177"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-long-arrow-right", "178"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-apple", "179"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-windows", "17a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-android", "17b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-linux", "17c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-dribbble", "17d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-skype", "17e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-foursquare", "180"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-trello", "181"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-female", "182"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-male", "183"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-gittip", "184"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-sun-o", "185"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-moon-o", "186"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-archivefor", "187"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-bug", "188"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-vk", "189"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-weibo", "18a"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-renren", "18b"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-pagelines", "18c"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-stack-exchange", "18d"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-circle-o-right", "18e"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-arrow-circle-o-left", "190"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-toggle-left", "191"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-caret-square-o-left", "191"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-dot-circle-o", "192"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-wheelchair", "193"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-vimeo-square", "194"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-turkish-lira", "195"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-try", "195"))
        IconSelectionComboBox.Items.Add(New IconSelection("fa-plus-square-o", "196"))
        '--------------------
        For n = 0 To IconSelectionComboBox.Items.Count - 1

            ' Linear search from the top for the first item whose Name equals the stored class
            ' name; the first match wins and the loop stops. When nothing matches, SelectedIndex
            ' is left as it was, which on this newly filled list means no icon row is selected.
            If IconSelectionComboBox.Items(n).Name = m_jQButton.m_iconClassName Then

                IconSelectionComboBox.SelectedIndex = n
                Exit For
            End If
        Next

        ' The list order is the mapping, because m_textPos is used directly as the index: 0 no
        ' text, 1 inside bottom, 2 inside top, 3 outside bottom, 4 outside top. A stored 3 selects
        ' the outside-bottom entry, and IconPositionSelection_SelectedIndexChanged writes the
        ' index straight back.
        IconPositionSelection.Items.Clear()
        IconPositionSelection.Items.Add(ResMan.GetObject("RES_NO_TEXT"))
        IconPositionSelection.Items.Add(ResMan.GetObject("RES_INSIDE_BOTTOM"))
        IconPositionSelection.Items.Add(ResMan.GetObject("RES_INSIDE_TOP"))
        IconPositionSelection.Items.Add(ResMan.GetObject("RES_OUTSIDE_BOTTOM"))
        IconPositionSelection.Items.Add(ResMan.GetObject("RES_OUTSIDE_TOP"))

        ' The list holds exactly five entries, so an m_textPos above 4 makes this assignment
        ' throw; -1 is accepted and shows no selection.
        IconPositionSelection.SelectedIndex = m_jQButton.m_textPos

        IconSizeSelection.Items.Clear()
        IconSizeSelection.Items.Add(ResMan.GetObject("RES_VERY_SMALL"))
        IconSizeSelection.Items.Add(ResMan.GetObject("RES_SMALL"))
        IconSizeSelection.Items.Add(ResMan.GetObject("RES_NORMAL"))
        IconSizeSelection.Items.Add(ResMan.GetObject("RES_BIG"))
        IconSizeSelection.Items.Add(ResMan.GetObject("RES_VERY_BIG"))

        ' m_iconSize is one-based and the list zero-based: a stored size of 3 gives index 2, the
        ' normal entry, and 1 gives the very-small entry. A size of 0 gives -1 and no selection,
        ' and a size above 5 throws. The handler adds the 1 back.
        IconSizeSelection.SelectedIndex = m_jQButton.m_iconSize - 1

        ' Six entries with Custom at index 0; no entry is added for the auto size, so enum values
        ' and list indices do not line up.
        ButtonSizeSelection.Items.Clear()
        ButtonSizeSelection.Items.Add(ResMan.GetObject("RES_CUSTOM"))
        ButtonSizeSelection.Items.Add(ResMan.GetObject("RES_VERY_SMALL"))
        ButtonSizeSelection.Items.Add(ResMan.GetObject("RES_SMALL"))
        ButtonSizeSelection.Items.Add(ResMan.GetObject("RES_NORMAL"))
        ButtonSizeSelection.Items.Add(ResMan.GetObject("RES_BIG"))
        ButtonSizeSelection.Items.Add(ResMan.GetObject("RES_VERY_BIG"))

        ' The selection is found by text rather than by enum value because of that missing auto
        ' entry.
        setButtonSizeSelectionIndex()

        ' Visibility and radio state follow the stored icon type: library icons show the icon
        ' picker and icon color and hide the image panel, images show the image panel and hide the
        ' picker and color, and NONE hides the whole icon panel and the size controls. A type
        ' equal to none of the three leaves the radios and panels as the designer set them.
        If m_jQButton.m_iconType = OBJjQIconButton.IconType.ICON Then

            IconPanel.Visible = True
            IconSizeSelection.Visible = True
            iconSizeLabel.Visible = True
            ImagePanel.Visible = False
            IconSelectionComboBox.Visible = True
            IconColorSelection.Visible = True
            LibraryRadio.Checked = True
            ImageRadio.Checked = False
            NoneRadio.Checked = False

        ElseIf m_jQButton.m_iconType = OBJjQIconButton.IconType.IMAGE Then

            IconPanel.Visible = True
            IconSizeSelection.Visible = True
            iconSizeLabel.Visible = True
            ImagePanel.Visible = True
            IconSelectionComboBox.Visible = False
            IconColorSelection.Visible = False
            LibraryRadio.Checked = False
            ImageRadio.Checked = True
            NoneRadio.Checked = False

        ElseIf m_jQButton.m_iconType = OBJjQIconButton.IconType.NONE Then

            IconPanel.Visible = False
            IconSizeSelection.Visible = False
            iconSizeLabel.Visible = False

            LibraryRadio.Checked = False
            ImageRadio.Checked = False
            NoneRadio.Checked = True
        End If

        ' The stored image path is shown whatever the icon type, so switching to image mode later
        ' starts from it.
        txtFilename.Text = m_jQButton.m_iconImgSrc

    End Sub

    ''' <summary>
    ''' Maps the stored button size to its resource text, then selects the first list item equal to
    ''' that text. When no item matches, n1 stays 0 and Custom is selected: this happens for AUTO,
    ''' which has a text but no list entry, and for a size outside the listed cases, which leaves
    ''' strKey empty.
    ''' </summary>
    Private Sub setButtonSizeSelectionIndex()
        Dim strKey As String = ""
        Select Case m_jQButton.m_buttonSize
            Case OBJjQIconButton.ButtonSize.CUSTOM
                strKey = ResMan.GetObject("RES_CUSTOM")

            Case OBJjQIconButton.ButtonSize.AUTO
                strKey = ResMan.GetObject("RES_AUTO")
            Case OBJjQIconButton.ButtonSize.VERY_SMALL
                strKey = ResMan.GetObject("RES_VERY_SMALL")
            Case OBJjQIconButton.ButtonSize.SMALL
                strKey = ResMan.GetObject("RES_SMALL")
            Case OBJjQIconButton.ButtonSize.NORMAL
                strKey = ResMan.GetObject("RES_NORMAL")
            Case OBJjQIconButton.ButtonSize.BIG
                strKey = ResMan.GetObject("RES_BIG")
            Case OBJjQIconButton.ButtonSize.VERY_BIG
                strKey = ResMan.GetObject("RES_VERY_BIG")
        End Select

        Dim n1 As Integer = 0
        For n = 0 To ButtonSizeSelection.Items.Count - 1
            ' The list item is compared with the looked-up string, so the match only hits when
            ' both were produced by the same ResMan key.
            If ButtonSizeSelection.Items(n) = strKey Then
                n1 = n
                Exit For
            End If
        Next
        ButtonSizeSelection.SelectedIndex = n1
    End Sub

    ''' <summary>
    ''' Reverse of setButtonSizeSelectionIndex: the selected item's text is compared with each
    ''' resource string in turn and the first equal one picks the enum value. If none is equal,
    ''' buttonSize stays 0 and that 0 is still passed to setButtonSize. A selection is required,
    ''' since Items(-1) would throw.
    ''' </summary>
    Private Sub setButtonSizeSelection()
        Dim strKey As String = ""
        Dim buttonSize As Integer = 0
        Select Case ButtonSizeSelection.Items(ButtonSizeSelection.SelectedIndex)
            Case ResMan.GetObject("RES_CUSTOM")
                buttonSize = OBJjQIconButton.ButtonSize.CUSTOM
            Case ResMan.GetObject("RES_AUTO")
                buttonSize = OBJjQIconButton.ButtonSize.AUTO
            Case ResMan.GetObject("RES_VERY_SMALL")
                buttonSize = OBJjQIconButton.ButtonSize.VERY_SMALL
            Case ResMan.GetObject("RES_SMALL")
                buttonSize = OBJjQIconButton.ButtonSize.SMALL
            Case ResMan.GetObject("RES_NORMAL")
                buttonSize = OBJjQIconButton.ButtonSize.NORMAL
            Case ResMan.GetObject("RES_BIG")
                buttonSize = OBJjQIconButton.ButtonSize.BIG
            Case ResMan.GetObject("RES_VERY_BIG")
                buttonSize = OBJjQIconButton.ButtonSize.VERY_BIG

        End Select
        ' The size goes through the model's setter rather than a field write; the caller then
        ' rereads m_iconSize from the model.
        m_jQButton.setButtonSize(buttonSize)
    End Sub

    ''' <summary>
    ''' Text/value pair whose ToString returns text, so a list control showing it displays the text
    ''' while value is kept alongside.
    ''' </summary>
    Public Class cItem
        Public text, value As String
        Public Overrides Function tostring() As String
            Return text
        End Function
        Public Sub New(ByVal t As String, ByVal v As String)
            text = t
            value = v
        End Sub
    End Class

    ''' <summary>
    ''' Enter commits by calling the LostFocus handler directly, with Nothing arguments because that
    ''' handler reads neither. Escape discards the typed text by reloading the stored label and
    ''' moves the caret after its last character.
    ''' </summary>
    Private Sub txtRaised_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRaised.KeyUp
        If e.KeyCode = Keys.Enter Then
            txtRaised_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            txtRaised.Text = m_jQButton.m_jQueryDrawParameter.m_label
            txtRaised.SelectionStart = txtRaised.Text.Length
        End If

    End Sub

    ''' <summary>
    ''' Reloads the stored label each time the box gains focus, replacing any text typed earlier but
    ''' not committed.
    ''' </summary>
    Private Sub txtRaised_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRaised.GotFocus
        txtRaised.Text = m_jQButton.m_jQueryDrawParameter.m_label
    End Sub

    ''' <summary>
    ''' Commit path for the label, reached on focus loss and on Enter. Text equal to the stored
    ''' label returns before the undo push, so clicking in and out records no undo entry. Any
    ''' exception in the push, the assignment or the refresh is caught and the method simply exits,
    ''' keeping whatever part had completed.
    ''' </summary>
    Private Sub txtRaised_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRaised.LostFocus
        Try
            If m_jQButton.m_jQueryDrawParameter.m_label = txtRaised.Text Then Exit Sub


            ' The undo entry is pushed before the label changes, the same order the other handlers
            ' use.
            m_kernel.PushUndoModifyObject(m_objwrp, False)

            m_jQButton.m_jQueryDrawParameter.m_label = txtRaised.Text
            RedrawObject()


        Catch
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Like the other checkbox handlers, it does nothing until Init has finished, because
    ''' FilljQButtonTab sets Checked and would otherwise record an undo step for the loaded value.
    ''' </summary>
    Private Sub CheckRoundedCorners_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckRoundedCorners.CheckedChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.m_jQueryDrawParameter.m_data_roundedcorners = CheckRoundedCorners.Checked
        RedrawObject()


    End Sub

    ''' <summary>
    ''' The shadow toggle takes the RedrawPage path, so the kernel gets no property or size notice
    ''' for it.
    ''' </summary>
    Private Sub CheckShadow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckShadow.CheckedChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.m_jQueryDrawParameter.m_data_shadow = CheckShadow.Checked
        RedrawPage()


    End Sub

    Private Sub CheckDisabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDisabled.CheckedChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        ' Stores the flag, then reports the change and regenerates through RedrawObject.
        m_jQButton.m_disabled = CheckDisabled.Checked
        RedrawObject()

    End Sub

    ''' <summary>
    ''' Receives the icon name chosen in the jQuery icon picker. m_Icon is reset to Nothing together
    ''' with the name change, so RedrawObject regenerates the button without the m_Icon value it
    ''' held before.
    ''' </summary>
    Private Sub UCjQueryIcon_IconChanged(ByVal value As String) Handles UCjQueryIcon.IconChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.m_jQueryDrawParameter.m_data_icon = value
        m_jQButton.m_Icon = Nothing
        RedrawObject()

    End Sub

    ''' <summary>
    ''' The picker's position string is stored unchanged in m_data_iconpos; no check of its value
    ''' happens here.
    ''' </summary>
    Private Sub CjQueryIconPos_IconPositionChanged(ByVal value As String) Handles UCjQueryIconPos.IconPositionChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.m_jQueryDrawParameter.m_data_iconpos = value
        RedrawObject()


    End Sub

    ''' <summary>
    ''' Mini, like the shadow toggle, takes the RedrawPage path.
    ''' </summary>
    Private Sub CheckMini_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMini.CheckedChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.m_jQueryDrawParameter.m_data_mini = CheckMini.Checked
        RedrawPage()

    End Sub

    ''' <summary>
    ''' The icon shadow goes through RedrawObject, unlike the button shadow toggle, so the kernel
    ''' also gets property and size notices.
    ''' </summary>
    Private Sub CheckIconShadow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckIconShadow.CheckedChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.m_jQueryDrawParameter.m_data_iconshadow = CheckIconShadow.Checked
        RedrawObject()

    End Sub

    ''' <summary>
    ''' Color edits report a property change only, not a size change, before the button regenerates.
    ''' This handler has no m_blnInitDone test, so it acts on every SettingChanged the color control
    ''' raises.
    ''' </summary>
    Private Sub UCStyleCSS1_SettingChanged() Handles UCStyleCSS1.SettingChanged


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.m_Color = UCStyleCSS1.Couleur

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()

    End Sub

    ''' <summary>
    ''' Font editing works on m_textFont: the CLogFont built on the first line is replaced at once
    ''' by the button's current font, the chooser gets its fontcolorStr, and the value is assigned
    ''' back before the kernel and the button are refreshed. This path pushes no undo entry.
    ''' </summary>
    Private Sub ButPrjH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButPrjH1.Click
        Dim obj As New LMUtilRes9.CLogFont("", 0, 0)
        obj = m_jQButton.m_textFont
        Dim ctl As New RalreRel.FormChooseFont(m_kernel)
        ctl.ChooseFontStr(obj.fontcolorStr)
        m_jQButton.m_textFont = obj
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()


    End Sub

    ''' <summary>
    ''' Pushes an undo entry and republishes the object without changing any button field itself, so
    ''' the setting it reflects must already be stored on the button.
    ''' </summary>
    Private Sub UcLibColorActive_SettingChanged()

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()
    End Sub

    ''' <summary>
    ''' Owner-drawn row painting: the background, including the selection highlight, is drawn first,
    ''' then the item's ToString text in a 16-point icon font, 2 pixels below the row top. The font
    ''' is created and disposed for each row by the Using block.
    ''' </summary>
    Private Sub IconSelectionComboBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles IconSelectionComboBox.DrawItem

        e.DrawBackground()
        Using f As New Font("FontAwesome", 16, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

        ' An index of -1 means there is no item to draw, and then only the background is painted.
        If e.Index <> -1 Then
            e.Graphics.DrawString(IconSelectionComboBox.Items(e.Index).ToString(), f, Brushes.Black, e.Bounds.X, e.Bounds.Y + 2)
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Stores the selected item's Name, the same property FilljQButtonTab matches on, so the saved
    ''' class name reselects this row on the next fill. Only a property change is reported to the
    ''' kernel.
    ''' </summary>
    Private Sub IconSelectionComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IconSelectionComboBox.SelectedIndexChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.m_iconClassName = IconSelectionComboBox.SelectedItem.Name

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()
    End Sub

    ''' <summary>
    ''' Icon color edits follow the same path as the button color but only after Init, reporting a
    ''' property change before the button regenerates.
    ''' </summary>
    Private Sub IconColorSelection_SettingChanged() Handles IconColorSelection.SettingChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.m_iconColor = IconColorSelection.Couleur

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()
    End Sub

    ''' <summary>
    ''' The index is stored directly as m_textPos, relying on the list order set in FilljQButtonTab;
    ''' picking the third entry stores 2, inside top.
    ''' </summary>
    Private Sub IconPositionSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IconPositionSelection.SelectedIndexChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.m_textPos = IconPositionSelection.SelectedIndex
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()


    End Sub

    ''' <summary>
    ''' Index 0 becomes icon size 1 through setIconSize, and RedrawObject also reports a size
    ''' change. This handler also runs when ButtonSizeSelection_SelectedIndexChanged changes the
    ''' index, adding its own undo entry and redraw then.
    ''' </summary>
    Private Sub IconSizeSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IconSizeSelection.SelectedIndexChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        m_jQButton.setIconSize(IconSizeSelection.SelectedIndex + 1)
        RedrawObject()


    End Sub

    ''' <summary>
    ''' Opens the image picker starting from the current file name. An empty result or the same path
    ''' returns before any undo entry, so cancelling or picking the same file changes nothing. The
    ''' text box is updated first and the model is set from it, keeping both identical.
    ''' </summary>
    Private Sub butFNSelUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click

        Dim FN_Path As String = OpenFile.GetImageFile(Me, txtFilename.Text, True)
        If FN_Path = "" Then Exit Sub
        If FN_Path = txtFilename.Text Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)


        txtFilename.Text = FN_Path
        m_jQButton.m_iconImgSrc = txtFilename.Text

        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()

    End Sub

    ''' <summary>
    ''' A RadioButton raises CheckedChanged both on the button losing the check and on the one
    ''' gaining it; the Checked test lets only the newly checked radio act, so one switch records
    ''' one undo entry and one regeneration.
    ''' </summary>
    Private Sub LibraryRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LibraryRadio.CheckedChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If
        If Not LibraryRadio.Checked Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        IconPanel.Visible = True
        IconSizeSelection.Visible = True
        iconSizeLabel.Visible = True
        ImagePanel.Visible = False
        IconSelectionComboBox.Visible = True
        IconColorSelection.Visible = True
        m_jQButton.m_iconType = OBJjQIconButton.IconType.ICON
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()

    End Sub

    ''' <summary>
    ''' Switching to image mode shows the image panel and hides the icon picker and icon color,
    ''' mirroring the fill step for the IMAGE type.
    ''' </summary>
    Private Sub ImageRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageRadio.CheckedChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If
        If Not ImageRadio.Checked Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        IconPanel.Visible = True
        IconSizeSelection.Visible = True
        iconSizeLabel.Visible = True
        ImagePanel.Visible = True
        IconSelectionComboBox.Visible = False
        IconColorSelection.Visible = False
        m_jQButton.m_iconType = OBJjQIconButton.IconType.IMAGE
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()

        ' With no image path stored, the file picker opens straight after the switch; that call
        ' pushes its own undo entry only if a new path is chosen.
        If m_jQButton.m_iconImgSrc = "" Then butFNSelUp_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Hides the icon panel and the size controls; ImagePanel, the icon picker and the icon color
    ''' keep their current visibility until another radio sets them again.
    ''' </summary>
    Private Sub NoneRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoneRadio.CheckedChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If
        If Not NoneRadio.Checked Then
            Exit Sub
        End If


        m_kernel.PushUndoModifyObject(m_objwrp, False)

        IconPanel.Visible = False
        IconSizeSelection.Visible = False
        iconSizeLabel.Visible = False

        m_jQButton.m_iconType = OBJjQIconButton.IconType.NONE
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        m_jQButton.ReGenerate()

    End Sub


    ''' <summary>
    ''' Order: undo entry, then the new size is written through setButtonSize, then the icon size
    ''' list is reset from m_iconSize as the button holds it after setButtonSize. If that index
    ''' changes, IconSizeSelection_SelectedIndexChanged fires and pushes a second undo entry and a
    ''' redraw before RedrawObject here runs.
    ''' </summary>
    Private Sub ButtonSizeSelection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSizeSelection.SelectedIndexChanged

        If Not m_blnInitDone Then
            Exit Sub
        End If

        m_kernel.PushUndoModifyObject(m_objwrp, False)

        setButtonSizeSelection()
        ' An m_iconSize above 5 would make this assignment throw, as in the fill step.
        IconSizeSelection.SelectedIndex = m_jQButton.m_iconSize - 1
        RedrawObject()
        ' PlaceFloatingBoxs is called last, after the object has been redrawn with its new size.
        m_kernel.PlaceFloatingBoxs()


    End Sub
End Class
