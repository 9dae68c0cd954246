' Exposes an image element's editable properties to a property grid: sizing mode, aspect-ratio
' locking, width, height, and padding and child-alignment settings passed through to the base
' class. Setters record undo state on the kernel before changing the element or the OBJImg held in
' m_img, then call ReflectPropertyChange so the editor refreshes. While the ratio flag is 1 and
' the kernel is not in jQuery Mobile mode, the width and height setters derive the other dimension
' from the bitmap's proportions. ImageSizingChoice supplies the drop-down list for ImageSizing,
' and ObjectPropertyDescriptor reports AspectRatio as read-only whenever the ratio flag is
' nonzero.
Imports RalreRel
Imports LMHypKernelWrp9
Imports KernelManageObject
Imports LMBox
Imports LMScriptParserPrj9
Imports LMUtilCOM9
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Design

Public Class ImgPropertyClass
    Inherits ClassBasePropertiesObject

    ''' <summary>
    ''' Image-specific state (sizing mode, ratio flag, bitmap) read and written by the properties
    ''' below; it is assigned from the manage object given to the constructor.
    ''' </summary>
    Public m_img As OBJImg

    ''' <summary>
    ''' Must run before any property is used, because every setter dereferences m_img and the base
    ''' object set here.
    ''' </summary>
    Sub New(ByVal objet As CLMObject, ByVal manobjet As CLMManageObject)
        MyBase.SetObjectBase(objet)
        m_img = manobjet
    End Sub

    <GlobalizedCategoryAttribute("CAT_DIMENSIONS"), _
           TypeConverter(GetType(ImageSizingChoice)), Browsable(False)> _
   Public Overloads Property ImageSizing() As String
        Get
            ' The enum value indexes the label table directly, so the enum order must match label
            ' positions 0 to 3 as mapped in the setter.
            Return m_ResImageSizing(m_img.m_imageSizing)
        End Get
        Set(ByVal Value As String)
            ' Undo is pushed before the value is checked, so a label matching none of the cases
            ' still records an undo step and a refresh.
            m_kernel.PushUndoModifyObject(m_object, True)
            ' Matches against the same label table the drop-down offers; an unmatched string
            ' leaves the sizing mode unchanged.
            Select Case Value
                Case m_ResImageSizing(0)
                    m_img.m_imageSizing = OBJImg.IMAGE_SIZING.NONE
                Case m_ResImageSizing(1)
                    m_img.m_imageSizing = OBJImg.IMAGE_SIZING.BESTFIT
                Case m_ResImageSizing(2)
                    m_img.m_imageSizing = OBJImg.IMAGE_SIZING.STRETCH
                Case m_ResImageSizing(3)
                    m_img.m_imageSizing = OBJImg.IMAGE_SIZING.ZOOM
            End Select
            m_kernel.ReflectPropertyChange(m_object.objectname)
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_OWNPROP", GetType(ImgPropertyClass)), _
 TypeConverter(GetType(TrueFalseConverter))> _
    Public Property AspectRatio() As Boolean
        Get
            Return m_img.m_keepratio
        End Get
        Set(ByVal Value As Boolean)
            Dim rectval As Rectangle
            Dim w As Integer
            Dim h As Integer

            m_kernel.PushUndoModifyObject(m_object, True)

            ' CInt(True) is -1, so this stores 1 for True and 0 for False; the checks elsewhere
            ' compare against 1.
            m_img.m_keepratio = -CInt(Value)

            If m_img.m_keepratio = 1 Then
                w = m_object.w
                h = m_object.h

                ' The best-fit rectangle is computed from the current size, and the element is
                ' resized only if either side differs.
                m_img.GetBmpBestFitRect(w, h, rectval)

                If Not w = rectval.Width Or Not h = rectval.Height Then
                    m_object.w = rectval.Width
                    m_object.h = rectval.Height
                End If
            End If
            m_kernel.ReflectPropertyChange(m_img.ObjectName)
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_DIMENSIONS")> _
    Public Overloads Property Width() As String
        Get
            Return MyBase.Width
        End Get
        Set(ByVal Value As String)
            Dim w As Integer
            Dim h As Integer
            Dim v As Integer, n As Integer, x As Integer, y As Integer
            Dim ratio As Double

            ' Maximized elements ignore width edits entirely, without pushing undo.
            If m_object.IsMaximize Then Exit Property

            ' Ratio locking applies only outside jQuery Mobile mode and when the flag is exactly
            ' 1; otherwise the base class handles the plain width change.
            If Not m_kernel.isjQueryMobileVersion() AndAlso m_img.m_keepratio = 1 Then

                w = CInt(Value)

                ratio = m_img.m_bmp.Height / m_img.m_bmp.Width
                ' Height follows the bitmap's proportions and Int truncates: a 300 by 200 bitmap
                ' gives a ratio of 0.666, so a width of 100 yields a height of 66.
                h = Int(w * ratio)

                Dim objectname As String = m_object.objectname
                ' The page-change and object-modify pushes are bracketed by the mark calls so they
                ' are recorded together before the size changes.
                m_kernel.UndoPropertyMarkBegin(True)
                If Name = m_kernel.GetPageObjectName() Then
                    m_kernel.PushUndoPageChange()
                End If
                m_kernel.PushUndoModifyObject(m_object, True)
                m_kernel.UndoPropertyMarkEnd(True)

                ' Any exception during conversion or resizing is swallowed, leaving the undo entry
                ' pushed but the size unchanged and no refresh sent.
                Try
                    ' The first call fills x and y from a zero-sized element; the second converts
                    ' the requested w and h at that origin into n and v, which become the stored
                    ' size.
                    m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, n, v)
                    m_object.CalculFullSizeToElement(x, y, w, h, x, y, n, v)
                    m_object.w = n
                    m_object.h = v
                    m_kernel.ReflectPropertyChange(objectname)
                    m_kernel.ReflectSizeChange(objectname)
                Catch
                End Try
            Else
                MyBase.Width = Value
            End If
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_DIMENSIONS")> _
    Public Overloads Property Height() As String
        Get
            Return MyBase.Height
        End Get
        Set(ByVal Value As String)
            Dim w As Integer
            Dim h As Integer
            Dim v As Integer, n As Integer, x As Integer, y As Integer
            Dim ratio As Double

            ' Mirrors the Width setter with the roles of width and height swapped.
            If m_object.IsMaximize Then Exit Property

            If Not m_kernel.isjQueryMobileVersion() AndAlso m_img.m_keepratio = 1 Then

                h = CInt(Value)

                ratio = m_img.m_bmp.Width / m_img.m_bmp.Height
                ' Inverse ratio: a 300 by 200 bitmap gives 1.5, so a height of 100 yields a width
                ' of 150.
                w = Int(h * ratio)

                Dim objectname As String = m_object.objectname
                m_kernel.UndoPropertyMarkBegin(True)
                If Name = m_kernel.GetPageObjectName() Then
                    m_kernel.PushUndoPageChange()
                End If
                m_kernel.PushUndoModifyObject(m_object, True)
                m_kernel.UndoPropertyMarkEnd(True)

                Try
                    m_object.CalculElementToFullSize(0, 0, 0, 0, x, y, n, v)
                    m_object.CalculFullSizeToElement(x, y, w, h, x, y, n, v)
                    m_object.w = n
                    m_object.h = v
                    m_kernel.ReflectPropertyChange(objectname)
                    m_kernel.ReflectSizeChange(objectname)
                Catch
                End Try
            Else
                MyBase.Height = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' These overrides only redeclare attributes so padding and child alignment appear browsable
    ''' under the children-alignment category; the values pass straight through to the base.
    ''' </summary>
    <GlobalizedCategoryAttribute("CAT_CHILDREN_ALIGNMENT"), _
        Browsable(True)> _
    Public Overrides Property Padding() As Integer
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding = Value
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_CHILDREN_ALIGNMENT"), _
    Browsable(True)> _
    Public Overrides Property Padding_Left() As Integer
        Get
            Return MyBase.Padding_Left
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Left = Value
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_CHILDREN_ALIGNMENT"), _
    Browsable(True)> _
    Public Overrides Property Padding_Top() As Integer
        Get
            Return MyBase.Padding_Top
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Top = Value
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_CHILDREN_ALIGNMENT"), _
    Browsable(True)> _
    Public Overrides Property Padding_Right() As Integer
        Get
            Return MyBase.Padding_Right
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Right = Value
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_CHILDREN_ALIGNMENT"), _
    Browsable(True)> _
    Public Overrides Property Padding_Bottom() As Integer
        Get
            Return MyBase.Padding_Bottom
        End Get
        Set(ByVal Value As Integer)
            MyBase.Padding_Bottom = Value
        End Set
    End Property

    <GlobalizedCategoryAttribute("CAT_CHILDREN_ALIGNMENT"), _
    Browsable(True)> _
    Public Overrides Property IsChildsAlign() As String
        Get
            Return MyBase.IsChildsAlign
        End Get
        Set(ByVal Value As String)
            MyBase.IsChildsAlign = Value
        End Set
    End Property

    ''' <summary>
    ''' Supplies the ImageSizing drop-down from the localized sizing labels of the selected object.
    ''' </summary>
    Public Class ImageSizingChoice
        Inherits StringConverter

        Public Overloads Overrides Function GetStandardValuesSupported( _
                ByVal context As ITypeDescriptorContext) As Boolean

            Return True
        End Function 'GetStandardValuesSupported

        Public Overloads Overrides Function GetStandardValuesExclusive( _
                 ByVal context As ITypeDescriptorContext) As Boolean

            ' Being exclusive, the grid offers only the listed labels rather than free text.
            Return True
        End Function 'GetStandardValuesExclusive

        Public Overloads Overrides Function GetStandardValues( _
                 ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection

            Dim obj As ClassBasePropertiesObject

            ' With several objects selected, the grid passes an array, and the first object's
            ' labels are used.
            If TypeOf context.Instance Is Array Then
                Dim arr As Array = CType(context.Instance, Array)
                obj = arr(0)
            Else
                obj = CType(context.Instance, ClassBasePropertiesObject)
            End If

            Return New TypeConverter.StandardValuesCollection(obj.m_ResImageSizing)
        End Function

    End Class

End Class

''' <summary>
''' Wraps a property descriptor so the read-only state of AspectRatio can depend on the image's
''' ratio flag.
''' </summary>
Public Class ObjectPropertyDescriptor
    Inherits GlobalizedBaseObjectPropertyDescriptor

    Private m_kernel As CLMKernel
    Private m_object As CLMObject
    Private m_img As OBJImg

    Public Sub New(ByRef basePropertyDescriptor As PropertyDescriptor, ByVal _object As CLMObject, ByVal _img As OBJImg)
        MyBase.New(basePropertyDescriptor, _object)
        m_object = _object
        m_img = _img
        ' The kernel is obtained through an output argument.
        m_object.GetKernel(m_kernel)
    End Sub

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get

            ' Only AspectRatio gets special handling; every other property keeps the base
            ' descriptor's read-only state.
            If basePropertyDescriptor.Name = "AspectRatio" Then
                ' The integer flag converts to Boolean, so any nonzero value, such as the 1 stored
                ' by the AspectRatio setter, reports the property as read-only.
                Return m_img.m_keepratio
            End If

            Return MyBase.IsReadOnly
        End Get
    End Property

End Class
