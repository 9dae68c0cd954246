''' <summary>
''' Base media technology for a sound object: it holds the kernel and the shared OBJSnd, paints a
''' control-bar preview into a panel, and supplies export hooks that subclasses override.
''' PlayerCreate tears down the technology that m_sound.m_lasttechnologieObject points at, hooks the
''' panel's Paint event to DrawPreview and records itself there. PlayerDestroy unhooks the handler
''' and clears both references. Draw builds the bar from a left cap, tiled middle pieces and a right
''' cap. WriteEmbed turns the sound's flags into embed attributes.
''' </summary>
Public Class CTechnologie
    ''' <summary>
    ''' Shared with other technology instances; its m_lasttechnologieObject is the handoff point
    ''' that PlayerCreate and PlayerDestroy use.
    ''' </summary>
    Public m_sound As OBJSnd
    Public m_kernel As LMHypKernelWrp9.CLMKernel


    Public WithEvents m_panPreview As Panel

    Public Sub New(k As LMHypKernelWrp9.CLMKernel, v As OBJSnd)
        m_kernel = k
        m_sound = v
    End Sub

    ''' <summary>
    ''' These are the left cap, tiled middle piece and right cap of the control bar. This class
    ''' never loads them, so a subclass must set all three before Draw runs.
    ''' </summary>
    Public m_bmpCB1 As Bitmap
    Public m_bmpCB2 As Bitmap
    Public m_bmpCB3 As Bitmap

    Public Overridable Sub PlayerCreate(p As Panel)
        ' The previous owner is destroyed first, so its Paint handler is removed before this
        ' instance hooks the panel.
        If Not m_sound.m_lasttechnologieObject Is Nothing Then
            m_sound.m_lasttechnologieObject.PlayerDestroy()
        End If
        m_sound.m_lasttechnologieObject = Nothing

        m_panPreview = p

        Try
            AddHandler m_panPreview.Paint, AddressOf Me.DrawPreview
        Catch ex As Exception

        End Try

        m_panPreview.Invalidate()
        m_sound.m_lasttechnologieObject = Me
    End Sub

    Public Overridable Sub PlayerDestroy()
        Try
            ' If destroy runs without a prior create, the null panel's exception is caught here
            ' and the fields are still cleared.
            RemoveHandler m_panPreview.Paint, AddressOf Me.DrawPreview
        Catch ex As Exception

        End Try
        m_panPreview = Nothing
        m_sound.m_lasttechnologieObject = Nothing
    End Sub

    Public Overridable Sub PlayerLoadFile(filename As String)

    End Sub

    Public Overridable Sub DrawPreview(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The flag is forced on so the preview always takes Draw's opaque branch. It is then
        ' restored so exports keep the user's setting. Four pixels are trimmed from each panel
        ' dimension.
        Dim controlbar As Boolean = m_sound.m_controlbar
        m_sound.m_controlbar = True ' TOUJOURS CLASSIQUE POUR L'RPERCUTION
        Draw(e.Graphics, 0, 0, m_panPreview.Width - 4, m_panPreview.Height - 4)
        m_sound.m_controlbar = controlbar
    End Sub

    Public Overridable Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim x, y As Integer
        Dim nb As Integer

        nb = m_bmpCB1.Height
        ' In the opaque path, xi=0, wi=100, a left cap width of 10 and a middle width of 8 give
        ' tiles at 10, 18, … 98. The right cap, drawn at 100 minus its width, then covers their
        ' tail.
        If m_sound.m_controlbar Then
            graf.DrawImage(m_bmpCB1, xi, yi, m_bmpCB1.Width, m_bmpCB1.Height)

            For i As Integer = xi + m_bmpCB1.Width To xi + wi Step m_bmpCB2.Width
                graf.DrawImage(m_bmpCB2, i, yi, m_bmpCB2.Width, m_bmpCB2.Height)
            Next i

            graf.DrawImage(m_bmpCB3, xi + wi - m_bmpCB3.Width, yi, m_bmpCB3.Width, m_bmpCB3.Height)
        Else
            Dim cm As System.Drawing.Imaging.ColorMatrix
            Dim ia As System.Drawing.Imaging.ImageAttributes
            ' The matrix is the identity except for alpha, which is scaled to 0.25, so each piece
            ' is drawn at quarter opacity.
            cm = New System.Drawing.Imaging.ColorMatrix(New Single()() _
                        {New Single() {1, 0, 0, 0, 0},
                        New Single() {0, 1, 0, 0, 0},
                        New Single() {0, 0, 1, 0, 0},
                        New Single() {0, 0, 0, 0.25, 0},
                        New Single() {0, 0, 0, 0, 1}})

            ia = New System.Drawing.Imaging.ImageAttributes()
            ia.SetColorMatrix(cm)

            Dim d1 As Rectangle
            Dim d2 As Rectangle

            d1 = New Rectangle(xi, yi, m_bmpCB1.Width, m_bmpCB1.Height)
            graf.DrawImage(m_bmpCB1, d1, 0, 0, m_bmpCB1.Width, m_bmpCB1.Height, GraphicsUnit.Pixel, ia)

            ' The middle tiles are clipped to stop where the right cap starts, so no tile shows
            ' through the translucent cap. SetClip replaces the region; it is then set to the full
            ' box.
            graf.SetClip(New Rectangle(xi, yi, wi - m_bmpCB3.Width, hi))
            For i As Integer = xi + m_bmpCB1.Width To xi + wi Step m_bmpCB2.Width
                d2 = New Rectangle(i, yi, m_bmpCB2.Width, m_bmpCB2.Height)
                graf.DrawImage(m_bmpCB2, d2, 0, 0, m_bmpCB2.Width, m_bmpCB2.Height, GraphicsUnit.Pixel, ia)
            Next i
            graf.SetClip(New Rectangle(xi, yi, wi, hi))

            d1 = New Rectangle(xi + wi - m_bmpCB3.Width, yi, m_bmpCB3.Width, m_bmpCB3.Height)
            graf.DrawImage(m_bmpCB3, d1, 0, 0, m_bmpCB3.Width, m_bmpCB3.Height, GraphicsUnit.Pixel, ia)

        End If
    End Sub

    Public Overridable Function ExportHTMLLayoutObjectPre(fio As KernFileIO.KernFileIO, strFrameStart As String, strFrameEnd As String, alt As String, userid As String) As Boolean
        Return True
    End Function

    Public Overridable Function ExportToDHTML(fio As KernFileIO.KernFileIO, userid As String, strBaseParam As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Writes one scale param line, then a single embed tag whose attributes come from m_sound.
    ''' With only autostart on, the tag includes autoplay='true' controller='false'
    ''' EnableContextMenu='false'.
    ''' </summary>
    Public Overridable Sub WriteEmbed(fio As KernFileIO.KernFileIO, userid As String, src As String)
        Dim strEmbed As String = ""

        fio.WriteString("   <param name='scale' value='tofit'>")
        strEmbed = strEmbed & " scale='tofit'"

        If m_sound.m_loop Then
            strEmbed = strEmbed & " loop='true'"
        End If

        If m_sound.m_autostart Then
            strEmbed = strEmbed & " autoplay='true'"
        Else
            strEmbed = strEmbed & " autoplay='false'"
        End If

        If m_sound.m_controlbar Then
            strEmbed = strEmbed & " controller='true'"
        Else
            strEmbed = strEmbed & " controller='false'"
        End If

        If m_sound.m_contextmenu Then
            strEmbed = strEmbed & " EnableContextMenu='true'"
        Else
            strEmbed = strEmbed & " EnableContextMenu='false'"
        End If

        Dim w, h As Integer
        With m_sound.m_objectwrp
            w = .w
            h = .h
        End With

        strEmbed = strEmbed & " width='" & w & "'"
        strEmbed = strEmbed & " height='" & h & "'"

        fio.WriteString("   <embed name='" & userid & "Inner' src='" & src & "'" & strEmbed & "></embed>")
    End Sub
End Class
