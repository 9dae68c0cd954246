''' <summary>
''' Shows a tutorial web page chosen by language and, on closing, stores the "don't show again"
''' checkbox as the text "True" or "False" in a preference. The constructor builds the
''' language-to-page list, loads preferences under a key read from the app's resources, and then
''' navigates. Preferences must be loaded before the form closes, because the close handler reads
''' and writes through them.
''' </summary>
Public Class FormMCTutorials
    Private m_preference As LMHypAppWRP9.CLMPreference
    Private m_ResManApp As Resources.ResourceManager
    Private m_IsSupportedLang As Boolean = False
    Public Const STRING_BOOLEAN_TRUE As String = "True"              'Do not translate
    Public Const STRING_BOOLEAN_FALSE As String = "False"              'Do not translate
    Public Const STRING_DONT_SHOW_MC_TUTORIAL_ON_STARTUP_REGISTRY As String = "DontShowMCTutorialsOnStartup"
    ''' <summary>
    ''' Order matters: setUrlByLang stops at the first entry whose key occurs in the given language
    ''' string.
    ''' </summary>
    Public STRING_LANG_PAGE_TUTORIALS_URLS As List(Of KeyValuePair(Of String, String))
    Public Sub New(Optional ByVal lang As String = "en")

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.STRING_LANG_PAGE_TUTORIALS_URLS = New System.Collections.Generic.List(Of KeyValuePair(Of String, String))
        Me.STRING_LANG_PAGE_TUTORIALS_URLS.Add(New KeyValuePair(Of String, String)("en", "http://www.dalsatix.com/en/mc-tutorials-popup"))             'Do not translate
        Me.STRING_LANG_PAGE_TUTORIALS_URLS.Add(New KeyValuePair(Of String, String)("fr", "http://www.dalsatix.com/fr/mc-tutorials-popup"))             'Do not translate

        m_ResManApp = New Resources.ResourceManager("DrareVex.mobilecreator", Me.GetType().Assembly)
        Dim key As String = m_ResManApp.GetString("RES_APPREGBASEKEY")
        m_preference = DirectCast(New LMHypAppWRP9.CLMPreferenceClass(), LMHypAppWRP9.CLMPreference)

        ' Loading happens here because FormMCTutorials_FormClosed relies on m_preference being
        ' ready.
        m_preference.Load(key)
        Me.setUrlByLang(lang)

    End Sub

    Public Sub setUrlByLang(ByVal lang As String)
        For Each item As KeyValuePair(Of String, String) In Me.STRING_LANG_PAGE_TUTORIALS_URLS
            ' This is a substring test, so "fr-FR" matches "fr" and opens the French page. With
            ' "de", nothing matches, no page is loaded and the flag keeps its prior value.
            If (lang.Contains(item.Key)) Then
                WebBrowser1.Navigate(item.Value)
                ' The flag is never set back to False, so one successful match stays reported.
                m_IsSupportedLang = True
                Return
            End If
        Next
    End Sub

    Public Function isLangSupported() As Boolean
        Return m_IsSupportedLang
    End Function

    Public Function fromBooleanToString(ByRef [bool] As Boolean) As String
        Dim strRes As String = FormMCTutorials.STRING_BOOLEAN_FALSE
        If ([bool]) Then
            strRes = FormMCTutorials.STRING_BOOLEAN_TRUE
        End If
        Return strRes
    End Function

    Private Sub FormMCTutorials_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim strBool As String
        Dim currOption As String = ""
        currOption = m_preference.GetSetting(FormMCTutorials.STRING_DONT_SHOW_MC_TUTORIAL_ON_STARTUP_REGISTRY, currOption)
        strBool = Me.fromBooleanToString(cboxDontShowAgain.Checked)
        ' The setting is written only when the stored text differs from the checkbox text.
        If (strBool <> currOption) Then
            m_preference.SaveSetting(FormMCTutorials.STRING_DONT_SHOW_MC_TUTORIAL_ON_STARTUP_REGISTRY, strBool)
        End If
    End Sub

    Private Sub WebBrowser1_DocumentTitleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.DocumentTitleChanged
        ' The window caption follows the title of the loaded page.
        Me.Text = WebBrowser1.Document.Title
    End Sub
End Class
