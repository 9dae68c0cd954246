' Adapts an icon button object to a property grid. Inherited link, tooltip, rollover and event
' properties are hidden, and the size preset is shown as a localized drop-down. Init must run
' before the size names exist. The nested ButtonSizeChoice converter then reads those names back
' from the edited instance. Choosing a preset records an undo step, stores the enum on the button,
' reports the size change to the kernel and regenerates the button, while editing Width or Height
' first forces the preset to custom.
Imports System
Imports System.Resources
Imports System.Windows.Forms

Imports KernelManageObject

Imports LMHypKernelWrp9
Imports RalreRel
Imports System.ComponentModel

Public Class jQIconButtonPropertyClass


    Inherits ClassBasePropertiesObject

    ''' <summary>
    ''' Cast from the constructor's manobjet; the ButtonSize getter and setter both go through it.
    ''' </summary>
    Private m_jQButton As OBJjQIconButton = Nothing
    Private m_ResMan As New ResourceManager("LMjQIconButton.strings", _
          Me.GetType().Assembly)
    ''' <summary>
    ''' Declared with upper bound 7, so eight slots; Init fills 0 to 6 and slot 7 stays Nothing. The
    ''' getter indexes this array directly with the button's stored size, so positions double as
    ''' size values.
    ''' </summary>
    Public m_ResButtonSize(7) As String

    Public Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        SetObjectBase(objet)
        ' CType throws InvalidCastException if manobjet is not an OBJjQIconButton.
        m_jQButton = CType(manobjet, OBJjQIconButton)
    End Sub

    Overridable Overloads Sub Init(ByVal kernel As Object, ByVal propertygrid As PropertyGrid)
        MyBase.Init(kernel, propertygrid)

        ' Until this runs every entry is Nothing, so the getter and the drop-down would yield
        ' Nothing.
        m_ResButtonSize(0) = m_ResMan.GetString("RES_CUSTOM")
        m_ResButtonSize(1) = m_ResMan.GetString("RES_AUTO")
        m_ResButtonSize(2) = m_ResMan.GetString("RES_VERY_SMALL")
        m_ResButtonSize(3) = m_ResMan.GetString("RES_SMALL")
        m_ResButtonSize(4) = m_ResMan.GetString("RES_NORMAL")
        m_ResButtonSize(5) = m_ResMan.GetString("RES_BIG")
        m_ResButtonSize(6) = m_ResMan.GetString("RES_VERY_BIG")
    End Sub

#Region "ClassBasePropertiesObject"

    ''' <summary>
    ''' Shadows plus Browsable(False) hides these inherited properties from the grid while still
    ''' returning the base values.
    ''' </summary>
    <Browsable(False)> Public ReadOnly Shadows Property Link() As CLink
        Get
            Return MyBase.Link
        End Get
    End Property

    <Browsable(False)> Public ReadOnly Shadows Property ToolTip() As String
        Get
            Return MyBase.ToolTip
        End Get
    End Property

    <Browsable(False)> Public ReadOnly Shadows Property RollOver() As String
        Get
            Return MyBase.RollOver
        End Get
    End Property

    <Browsable(False)> Public ReadOnly Shadows Property Event_Action() As String
        Get
            Return MyBase.Event_Action
        End Get
    End Property


    <Browsable(True)> _
    Public Shadows Property Width() As String
        Get
            Return MyBase.Width
        End Get

        Set(ByVal Value As String)
            ' Assigning through ButtonSize runs its whole setter (undo, CUSTOM size, kernel
            ' notice, regenerate) before the new width is stored.
            ButtonSize = m_ResButtonSize(0)
            MyBase.Width = Value
        End Set
    End Property

    <Browsable(True)> _
    Public Shadows Property Height() As String
        Get
            Return MyBase.Height
        End Get

        Set(ByVal Value As String)
            ButtonSize = m_ResButtonSize(0)
            MyBase.Height = Value
        End Set
    End Property

#End Region

#Region "ButtonSize"

    Public Class ButtonSizeChoice
        Inherits StringConverter

        ''' <summary>
        ''' Exclusive standard values make the grid offer a fixed drop-down and reject typed text
        ''' outside it.
        ''' </summary>
        Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
            Dim m_jQButton As jQIconButtonPropertyClass

            ' With several objects selected the grid passes an array, and the first element
            ' supplies the list.
            If TypeOf context.Instance Is System.Array Then
                Dim ar As System.Array
                ar = CType(context.Instance, System.Array)
                m_jQButton = ar(0)
            Else
                m_jQButton = CType(context.Instance, jQIconButtonPropertyClass)
            End If

            ' Either branch offers the seven localized names followed by a Nothing entry.
            If m_jQButton.m_kernel.isjQueryMobileVersion() Then
                Return New StandardValuesCollection(New String() _
                    {m_jQButton.m_ResButtonSize(0), m_jQButton.m_ResButtonSize(1), m_jQButton.m_ResButtonSize(2), m_jQButton.m_ResButtonSize(3), _
                     m_jQButton.m_ResButtonSize(4), m_jQButton.m_ResButtonSize(5), m_jQButton.m_ResButtonSize(6), Nothing})
            Else
                Return New StandardValuesCollection(m_jQButton.m_ResButtonSize)
            End If
        End Function

    End Class

    <TypeConverter(GetType(ButtonSizeChoice)), _
    GlobalizedCategory("CAT_DIMENSIONS")> _
    Public Property ButtonSize() As String
        Get
            Return m_ResButtonSize(m_jQButton.m_buttonSize)
        End Get

        Set(ByVal Value As String)
            ' The undo snapshot is pushed before the value is matched, so it is recorded even when
            ' nothing changes.
            m_kernel.PushUndoModifyObject(m_object, True)
            ' Stays -1 when no Case matches, such as Nothing or text outside the list, and then
            ' nothing is applied. If two resource strings were equal, the first Case would win.
            Dim newSize As OBJjQIconButton.ButtonSize = -1
            Select Case Value
                Case m_ResButtonSize(0)
                    newSize = OBJjQIconButton.ButtonSize.CUSTOM
                Case m_ResButtonSize(1)
                    newSize = OBJjQIconButton.ButtonSize.AUTO
                Case m_ResButtonSize(2)
                    newSize = OBJjQIconButton.ButtonSize.VERY_SMALL
                Case m_ResButtonSize(3)
                    newSize = OBJjQIconButton.ButtonSize.SMALL
                Case m_ResButtonSize(4)
                    newSize = OBJjQIconButton.ButtonSize.NORMAL
                Case m_ResButtonSize(5)
                    newSize = OBJjQIconButton.ButtonSize.BIG
                Case m_ResButtonSize(6)
                    newSize = OBJjQIconButton.ButtonSize.VERY_BIG
            End Select

            ' The enum is set before ReflectSizeChange so the kernel sees the new preset, and
            ' ReGenerate runs last.
            If newSize >= 0 Then
                m_jQButton.setButtonSize(newSize)
                m_kernel.ReflectSizeChange(m_object.objectname)
                m_jQButton.ReGenerate()
            End If
        End Set
    End Property

#End Region

End Class
