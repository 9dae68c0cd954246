''' <summary>
''' A video technology whose player is the sound object's (002 ZalteNo, TechnologiesSound.vb): the
''' preview control and the page's markup and script are ZalteNo's, kept in one copy. Those players
''' read their settings from a sound object, so each video player keeps a sound twin that is given
''' the video's box and settings before every call. Drawing on the page and the preview's own paint
''' stay the video's (CTechnologie), with the player's bar.
''' </summary>
Public Class CTechnologieZalteNo
    Inherits CTechnologie
    Private m_twin As New ZalteNo.OBJSnd
    Private m_player As ZalteNo.CTechnologie

    Protected Sub New(ByVal k As LMHypKernelWrp9.CLMKernel, ByVal v As OBJFlv, ByVal player As Func(Of ZalteNo.OBJSnd, ZalteNo.CTechnologie))
        MyBase.New(k, v)
        m_player = player(m_twin)
        m_bmpCB1 = m_player.m_bmpCB1
        m_bmpCB2 = m_player.m_bmpCB2
        m_bmpCB3 = m_player.m_bmpCB3
    End Sub

    Private Function Player() As ZalteNo.CTechnologie
        m_twin.m_privateobjectwrp = m_video.m_privateobjectwrp
        m_twin.m_filename = m_video.m_filename
        m_twin.m_autostart = m_video.m_autostart
        m_twin.m_controlbar = m_video.m_controlbar
        m_twin.m_contextmenu = m_video.m_contextmenu
        m_twin.m_loop = m_video.m_loop
        Return m_player
    End Function

    Public Overrides Sub PlayerCreate(ByVal p As Panel)
        MyBase.PlayerCreate(p)
        Player().PlayerCreate(p)
    End Sub
    Public Overrides Sub PlayerDestroy()
        Player().PlayerDestroy()
        MyBase.PlayerDestroy()
    End Sub
    Public Overrides Sub PlayerLoadFile(ByVal filename As String)
        Player().PlayerLoadFile(filename)
    End Sub
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String) As Boolean
        Return Player().ExportHTMLLayoutObjectPre(fio, strFrameStart, strFrameEnd, alt, userid)
    End Function
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Return Player().ExportToDHTML(fio, userid, strBaseParam)
    End Function
End Class

''' <summary>Flash video: ZalteNo's lmplayer.swf player, with the video's bar images (FVCB1-3).</summary>
Public Class CTechnologieVideoFlash
    Inherits CTechnologieZalteNo
    Public Sub New(ByVal k As LMHypKernelWrp9.CLMKernel, ByVal v As OBJFlv, ByVal resman As Resources.ResourceManager)
        MyBase.New(k, v, Function(twin) New ZalteNo.CTechnologieVideoFlash(k, twin, resman))
    End Sub
End Class

''' <summary>Windows Media Player: ZalteNo's player, with the video's bar images (WMPCB1-3).</summary>
Public Class CTechnologieWMP
    Inherits CTechnologieZalteNo
    Public Sub New(ByVal k As LMHypKernelWrp9.CLMKernel, ByVal v As OBJFlv, ByVal resman As Resources.ResourceManager)
        MyBase.New(k, v, Function(twin) New ZalteNo.CTechnologieWMP(k, twin, resman))
    End Sub
End Class
