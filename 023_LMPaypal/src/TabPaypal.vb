''' <summary>
''' PayPal button tab of the element panel: the kind of button (buy now, add to cart, view cart), the
''' PayPal account e-mail that receives the payment, the item's name and price, its currency, and
''' whether the buyer may change the quantity (buy now only).
''' </summary>
Public Class TabPaypal
    Public m_objwrp As LMHypKernelWrp9.CLMObject
    Public m_Paypal As OBJPaypal
    Public m_kernel As LMHypKernelWrp9.CLMKernel
    Dim m_blnInitDone As Boolean = False

    Public Sub New(ByVal objmanage As OBJPaypal, ByVal obj As LMHypKernelWrp9.CLMObject)
        m_Paypal = objmanage
        m_objwrp = obj
        m_objwrp.GetKernel(m_kernel)

        InitializeComponent()
        ' The name box is offered on the mobile layout only, as in the other tabs.
        If Not m_kernel.isjQueryMobileVersion() Then PanelName.Visible = False
        RalreRel.VBHelpers.LMInitControls(Me.Controls, m_kernel)
    End Sub

    ''' <summary>
    ''' Runs once; the flag is set after the controls are filled, so filling them pushes no undo step.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone Then Exit Sub
        UcManageNameAndAlt1.Init(m_kernel, m_objwrp, m_Paypal.GetPresetName)
        ComboButType.SelectedIndex = m_Paypal.m_buttype
        TextEmail.Text = m_Paypal.m_email
        TextProductName.Text = m_Paypal.m_productname
        TextPrice.Text = m_Paypal.m_productprice
        ' A code outside the list leaves it without selection.
        ComboCurrency.SelectedItem = m_Paypal.m_currencystr
        chkMoreThanOne.Checked = m_Paypal.m_morethanone
        SetFieldsEnabled()
        m_blnInitDone = True
    End Sub

    ''' <summary>The view-cart button sends no item; only buy now lets the buyer set the quantity.</summary>
    Private Sub SetFieldsEnabled()
        Dim item As Boolean = m_Paypal.m_buttype <> OBJPaypal.ButType.ViewCart
        TextProductName.Enabled = item : TextPrice.Enabled = item : ComboCurrency.Enabled = item
        chkMoreThanOne.Enabled = m_Paypal.m_buttype = OBJPaypal.ButType.BuyNow
    End Sub

    ''' <summary>Each kind has its own image, so the object takes the new image's size.</summary>
    Private Sub ComboButType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboButType.SelectedIndexChanged
        If Not m_blnInitDone OrElse m_Paypal.m_buttype = ComboButType.SelectedIndex Then Exit Sub
        'Undo/Redo
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Paypal.m_buttype = ComboButType.SelectedIndex
        m_Paypal.LoadBitmap()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        SetFieldsEnabled()
    End Sub

    Private Sub ComboCurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboCurrency.SelectedIndexChanged
        If Not m_blnInitDone OrElse ComboCurrency.SelectedIndex < 0 Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Paypal.m_currencystr = CStr(ComboCurrency.SelectedItem)
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    Private Sub chkMoreThanOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMoreThanOne.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Paypal.m_morethanone = chkMoreThanOne.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub

    ''' <summary>Enter commits the boxes as leaving one does.</summary>
    Private Sub TextFields_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextEmail.KeyUp, TextProductName.KeyUp, TextPrice.KeyUp
        If e.KeyCode = Keys.Enter Then TextFields_LostFocus(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Unchanged boxes add no undo step; the step is pushed before the values change, so undo gives
    ''' back the old ones.
    ''' </summary>
    Private Sub TextFields_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextEmail.LostFocus, TextProductName.LostFocus, TextPrice.LostFocus
        If Not m_blnInitDone Then Exit Sub
        If m_Paypal.m_email = TextEmail.Text And m_Paypal.m_productname = TextProductName.Text And m_Paypal.m_productprice = TextPrice.Text Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_Paypal.m_email = TextEmail.Text
        m_Paypal.m_productname = TextProductName.Text
        m_Paypal.m_productprice = TextPrice.Text
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
End Class
