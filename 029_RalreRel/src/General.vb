' Supports a property-grid editor in three ways. One class places a dialog just below the grid's
' context-menu point and keeps it on screen. Four string converters turn string lists held by the
' edited object into fixed drop-down choices. A localizer loads its translation tables once, when
' it is constructed, from a loc.mdb database beside the executable. LocalizeBranch then walks a
' directory tree and calls LocalizeFile on each matching file, which reads the whole text, applies
' every English-to-translation pair in table order and writes the file back.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports System.IO
Imports System.Data.OleDb

Public Class PositionDlgInPropertygrid
    Public Sub New()
    End Sub

    ''' <summary>
    ''' X mirrors the context-menu X about itself from the grid's left edge, giving 2*l_x -
    ''' point1.X: a grid left at 100 and a menu X of 300 give 500. Y sits just below the menu point:
    ''' with a 13-pixel default font, 13/2 + 0.5 = 7, so Y = l_y + 9. The Double sum is rounded when
    ''' it is stored in the integer Point field.
    ''' </summary>
    Public Sub Position(ByVal propertygrid As PropertyGrid, ByVal dlg As Form)
        Dim l_x = propertygrid.ContextMenuDefaultLocation.X
        Dim l_y = propertygrid.ContextMenuDefaultLocation.Y

        Dim point1 As [Point] = New [Point](0, 0)
        point1 = propertygrid.PointToScreen(point1)

        Dim point2 As [Point] = New [Point](propertygrid.Width, propertygrid.Height)
        point2 = propertygrid.PointToScreen(point2)

        Dim dlgPoint As [Point] = New [Point](0, 0)

        dlgPoint.X = point1.X + 2 * (l_x - point1.X)
        dlgPoint.Y = l_y + (Form.DefaultFont.Height / 2 + 0.5) + 2

        ' Pulls the dialog left so its right edge does not pass the grid's right edge.
        If dlgPoint.X + dlg.Size.Width > point2.X Then
            dlgPoint.X = point2.X - dlg.Size.Width
        End If

        Dim i As Object
        Dim box As Rectangle
        ' Looks for the working area of the screen that holds the menu point; if no screen
        ' matches, the loop ends with box holding the last screen's area, and that area is used
        ' for the clamps below.
        For i = 0 To Screen.AllScreens.Length - 1
            box = Screen.AllScreens(i).WorkingArea
            If l_x >= box.X And l_x <= box.Right And l_y >= box.Y And l_y <= box.Bottom Then
                Exit For
            End If
        Next


        ' Clamps the dialog horizontally into the chosen screen, checking the left edge first.
        If dlgPoint.X < box.X Then

            dlgPoint.X = box.X
        ElseIf dlgPoint.X + dlg.Size.Width > box.Right Then

            dlgPoint.X = box.Right - dlg.Size.Width
        End If
        ' A dialog above the screen top is moved down to the top edge.
        If dlgPoint.Y < box.Y Then

            dlgPoint.Y = box.Y
        ElseIf dlgPoint.Y + dlg.Size.Height > box.Bottom Then

            ' A dialog that would run past the bottom is flipped above the point with the same
            ' offset, e.g. l_y - height - 9 for a 13-pixel font; this new Y is not checked against
            ' the top again.
            dlgPoint.Y = l_y - dlg.Size.Height - (Form.DefaultFont.Height / 2 + 0.5) - 2
        End If

        dlg.Location = dlgPoint
    End Sub
End Class

''' <summary>
''' Offers a fixed drop-down, with no free text, built from the edited object's m_ResFloating. When
''' several objects are selected, only the first one's list is used.
''' </summary>
Public Class FloatingChoice
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim currentObject As ClassBasePropertiesObject

        If TypeOf (context.Instance) Is Array Then
            Dim ar As Array = context.Instance
            currentObject = CType(ar(0), ClassBasePropertiesObject)
        Else
            currentObject = CType(context.Instance, ClassBasePropertiesObject)
        End If

        ' In this mode only entries 1 and 2 are offered, so entry 0 and any later entries are left
        ' out.
        If CType(currentObject.m_kernel, LMHypKernelWrp9.ILMKernel).isjQueryMobileVersion Then
            Dim vals(1) As String
            vals(0) = currentObject.m_ResFloating(1)
            vals(1) = currentObject.m_ResFloating(2)
            Return New Global.System.ComponentModel.TypeConverter.StandardValuesCollection(vals)
        Else
            Return New Global.System.ComponentModel.TypeConverter.StandardValuesCollection(currentObject.m_ResFloating)
        End If

    End Function

End Class

''' <summary>
''' Same pattern as FloatingChoice, but it offers the whole m_ResAlign list of the first edited
''' object.
''' </summary>
Public Class AlignChoice
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim currentObject As ClassBasePropertiesObject

        If TypeOf (context.Instance) Is Array Then
            Dim ar As Array = context.Instance
            currentObject = CType(ar(0), ClassBasePropertiesObject)
        Else
            currentObject = CType(context.Instance, ClassBasePropertiesObject)
        End If

        Return New Global.System.ComponentModel.TypeConverter.StandardValuesCollection(currentObject.m_ResAlign)

    End Function

End Class

''' <summary>
''' Same pattern, offering the first edited object's m_ResClear list.
''' </summary>
Public Class ClearChoice
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim currentObject As ClassBasePropertiesObject

        If TypeOf (context.Instance) Is Array Then
            Dim ar As Array = context.Instance
            currentObject = CType(ar(0), ClassBasePropertiesObject)
        Else
            currentObject = CType(context.Instance, ClassBasePropertiesObject)
        End If

        Return New Global.System.ComponentModel.TypeConverter.StandardValuesCollection(currentObject.m_ResClear)

    End Function

End Class

''' <summary>
''' Same pattern, offering the first edited object's m_ResDockInParent list.
''' </summary>
Public Class DockInParentChoice
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim currentObject As ClassBasePropertiesObject

        If TypeOf (context.Instance) Is Array Then
            Dim ar As Array = context.Instance
            currentObject = CType(ar(0), ClassBasePropertiesObject)
        Else
            currentObject = CType(context.Instance, ClassBasePropertiesObject)
        End If

        Return New Global.System.ComponentModel.TypeConverter.StandardValuesCollection(currentObject.m_ResDockInParent)

    End Function

End Class

Public Class ClassLocalizeProject
    ''' <summary>
    ''' Each table holds Paire objects in database row order. LoadDatabase fills only the five
    ''' tables EN to NL, so Tab_VIET stays empty and Vietnamese leaves file text unchanged.
    ''' </summary>
    Private Tab_EN As Collection = New Collection
    Private Tab_FR As Collection = New Collection
    Private Tab_ES As Collection = New Collection
    Private Tab_DE As Collection = New Collection
    Private Tab_NL As Collection = New Collection
    Private Tab_VIET As Collection = New Collection

    ''' <summary>
    ''' The LM_ names are aliases that share the values 0 to 5 with the plain names.
    ''' </summary>
    Public Enum LM_LANG As Integer
        ENGLISH
        FRENCH
        SPANISH
        GERMAN
        DUTCH
        VIETNAMESE
        LM_ENGLISH = ENGLISH
        LM_FRENCH = FRENCH
        LM_SPANISH = SPANISH
        LM_GERMAN = GERMAN
        LM_DUTCH = DUTCH
        LM_VIETNAMESE = VIETNAMESE
    End Enum

    ''' <summary>
    ''' Pairs an English source string with its translation for one language.
    ''' </summary>
    Private Class Paire
        Public m_EN As String
        Public m_LOC As String

        Public Sub New(ByVal en As String, ByVal loc As String)
            m_EN = en
            m_LOC = loc
        End Sub
    End Class

    ''' <summary>
    ''' The tables are filled once here; the Localize methods only read them.
    ''' </summary>
    Public Sub New()
        LoadDatabase()
    End Sub

    ''' <summary>
    ''' Turns each UTF-8 byte into one character, so "é" becomes two characters. When LocalizeFile
    ''' later writes with Encoding.Default on a single-byte code page, the stored bytes are the
    ''' UTF-8 encoding of the translation.
    ''' </summary>
    Private Function UTF8Str(ByVal str As String) As String
        Dim ch As Byte

        Dim utf() As Byte = System.Text.Encoding.UTF8.GetBytes(str)
        Dim rtn As String = ""

        For Each ch In utf
            rtn = rtn + Chr(ch)
        Next

        Return rtn
    End Function

    ''' <summary>
    ''' Column 1 of each row is the English key, and columns 2 to 6 hold the EN, FR, ES, DE and NL
    ''' texts, all trimmed. Any error ends the load silently and keeps the rows read so far. A
    ''' failure part-way through a row, such as a null column making GetString throw, can leave the
    ''' earlier tables one entry longer.
    ''' </summary>
    Private Sub LoadDatabase()
        Try
            Dim exedir As FileInfo = New FileInfo(Application.ExecutablePath)
            ' Without the file no connection is made (Mono has no OleDb: a connection object throws
            ' again when it is finalized and ends the program).
            If Not File.Exists(exedir.Directory.FullName + "\loc.mdb") Then Exit Sub

            Using connection As New OleDbConnection( _
             "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" _
             + exedir.Directory.FullName + "\loc.mdb;User Id=admin;Password=;")
            connection.Open()

            Dim command As New OleDbCommand("SELECT * FROM Table1", connection)
            Using reader As OleDbDataReader = command.ExecuteReader

            While reader.Read
                Tab_EN.Add(New Paire(reader.GetString(1).Trim, UTF8Str(reader.GetString(2).Trim)))
                Tab_FR.Add(New Paire(reader.GetString(1).Trim, UTF8Str(reader.GetString(3).Trim)))
                Tab_ES.Add(New Paire(reader.GetString(1).Trim, UTF8Str(reader.GetString(4).Trim)))
                Tab_DE.Add(New Paire(reader.GetString(1).Trim, UTF8Str(reader.GetString(5).Trim)))
                Tab_NL.Add(New Paire(reader.GetString(1).Trim, UTF8Str(reader.GetString(6).Trim)))
            End While

            reader.Close()
            End Using
            connection.Close()
            End Using
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A language value outside the enum returns before the file is touched. The file is read in
    ''' full with the system default encoding.
    ''' </summary>
    Public Overloads Sub LocalizeFile(ByVal filename As String, ByVal lang As LM_LANG)
        Dim Tab_spe As Collection
        Select Case lang
            Case LM_LANG.FRENCH
                Tab_spe = Tab_FR
            Case LM_LANG.ENGLISH
                Tab_spe = Tab_EN
            Case LM_LANG.SPANISH
                Tab_spe = Tab_ES
            Case LM_LANG.GERMAN
                Tab_spe = Tab_DE
            Case LM_LANG.DUTCH
                Tab_spe = Tab_NL
            Case LM_LANG.VIETNAMESE
                Tab_spe = Tab_VIET
            Case Else
                Exit Sub
        End Select

        Dim r As StreamReader = New StreamReader(filename, System.Text.Encoding.Default)
        Dim ss As String = r.ReadToEnd
        r.Close()

        Dim ss2 As String = ss
        For i As Integer = 1 To Tab_spe.Count
            ' With start 1 and no count, every occurrence is replaced. Pairs are applied in table
            ' order, so a later pair can match text produced by an earlier one.
            ss2 = Replace(ss2, Tab_spe.Item(i).m_EN, Tab_spe.Item(i).m_LOC, 1)
        Next

        Dim ar_str() As String = ss2.Split(Chr(13))
        Dim sstrn As String = ""
        For i As Integer = 0 To UBound(ar_str)
            ar_str(i) = ar_str(i).Replace(Chr(10), Chr(13) & Chr(10))
            sstrn = sstrn & ar_str(i)

            If ar_str(i).StartsWith(Chr(13) & Chr(10) & "WEBEXT:") Then
                sstrn = sstrn & Chr(13) & Chr(10) & CStr(lang) & " 0 0 0"
                If ar_str(i + 1) <> Chr(10) & "}" Then
                    ' le jour ou le package web aura une version differente de 0
                    i = i + 1
                End If
            End If
        Next

        ' Overwrites the same file in place, in the same encoding it was read with.
        Dim w As StreamWriter = New StreamWriter(filename, False, System.Text.Encoding.Default)
        w.Write(ss2)
        w.Close()
    End Sub

    ''' <summary>
    ''' Localizes every file matching filespec in dirName, then recurses depth-first into each
    ''' subdirectory. An unknown language, an invalid path or a missing directory returns without
    ''' doing anything.
    ''' </summary>
    Public Overloads Sub LocalizeBranch(ByVal dirName As String, ByVal filespec As String, ByVal lang As LM_LANG)
        Dim filedir As DirectoryInfo
        Dim collfich As FileInfo()
        Dim collsubdir As DirectoryInfo()


        Dim Tab_spe As Collection
        Select Case lang
            Case LM_LANG.FRENCH
                Tab_spe = Tab_FR
            Case LM_LANG.ENGLISH
                Tab_spe = Tab_EN
            Case LM_LANG.SPANISH
                Tab_spe = Tab_ES
            Case LM_LANG.GERMAN
                Tab_spe = Tab_DE
            Case LM_LANG.DUTCH
                Tab_spe = Tab_NL
            Case LM_LANG.VIETNAMESE
                Tab_spe = Tab_VIET
            Case Else
                Exit Sub
        End Select

        Try
            filedir = New DirectoryInfo(dirName)
        Catch ex As Exception
            Exit Sub
        End Try

        If Not filedir.Exists Then
            Exit Sub
        End If

        ' Files in a directory are processed before any of its subdirectories.
        collfich = filedir.GetFiles(filespec)
        'appel des fonctions
        If Not collfich Is Nothing Then
            For i As Integer = 0 To UBound(collfich)

                LocalizeFile(collfich(i).FullName, lang)

            Next i
        End If

        collsubdir = filedir.GetDirectories()

        If Not collsubdir Is Nothing Then
            For j As Integer = 0 To UBound(collsubdir)
                LocalizeBranch(collsubdir(j).FullName, filespec, lang)
            Next j
        End If
    End Sub
End Class
