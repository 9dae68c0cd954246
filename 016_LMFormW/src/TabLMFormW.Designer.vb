<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabLMFormW
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabLMFormW))
        Me.FormTypeList = New System.Windows.Forms.ComboBox
        Me.FormTypeLabel = New System.Windows.Forms.Label
        Me.ElementsListbox = New System.Windows.Forms.ListBox
        Me.UpButton = New System.Windows.Forms.Button
        Me.DownButton = New System.Windows.Forms.Button
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.ElementTypeComboBox = New System.Windows.Forms.ComboBox
        Me.AddButton = New System.Windows.Forms.Button
        Me.PanelTextEdit = New System.Windows.Forms.Panel
        Me.EditTextValidation = New System.Windows.Forms.ComboBox
        Me.EditTextValidationLabel = New System.Windows.Forms.Label
        Me.EditTextMultilineLabel = New System.Windows.Forms.Label
        Me.EditTextCaptionLabel = New System.Windows.Forms.Label
        Me.EditTextDefaultValueLabel = New System.Windows.Forms.Label
        Me.EditTextMultiline = New System.Windows.Forms.ComboBox
        Me.EditTextDefaultValue = New System.Windows.Forms.TextBox
        Me.EditTextCaption = New System.Windows.Forms.TextBox
        Me.PanelSelectBoxEdit = New System.Windows.Forms.Panel
        Me.EditSelectDefaultChoiceLabel = New System.Windows.Forms.Label
        Me.EditSelectNewChoiceLabel = New System.Windows.Forms.Label
        Me.EditSelectChoicesLabel = New System.Windows.Forms.Label
        Me.EditSelectCaptionLabel = New System.Windows.Forms.Label
        Me.EditSelectDeleteButton = New System.Windows.Forms.Button
        Me.EditSelectDownButton = New System.Windows.Forms.Button
        Me.EditSelectUpButton = New System.Windows.Forms.Button
        Me.EditSelectChoiceAdd = New System.Windows.Forms.Button
        Me.EditSelectNewChoice = New System.Windows.Forms.TextBox
        Me.EditSelectChoices = New System.Windows.Forms.ListBox
        Me.EditSelectDefaultChoice = New System.Windows.Forms.ComboBox
        Me.EditSelectCaption = New System.Windows.Forms.TextBox
        Me.PanelRadioEdit = New System.Windows.Forms.Panel
        Me.EditRadioDefaultChoiceLabel = New System.Windows.Forms.Label
        Me.EditRadioNewChoiceLabel = New System.Windows.Forms.Label
        Me.EditRadioChoicesLabel = New System.Windows.Forms.Label
        Me.EditRadioCaptionLabel = New System.Windows.Forms.Label
        Me.EditRadioDeleteButton = New System.Windows.Forms.Button
        Me.EditRadioDownButton = New System.Windows.Forms.Button
        Me.EditRadioUpButton = New System.Windows.Forms.Button
        Me.EditRadioChoiceAdd = New System.Windows.Forms.Button
        Me.EditRadioNewChoice = New System.Windows.Forms.TextBox
        Me.EditRadioChoices = New System.Windows.Forms.ListBox
        Me.EditRadioDefaultChoice = New System.Windows.Forms.ComboBox
        Me.EditRadioCaption = New System.Windows.Forms.TextBox
        Me.PanelCheckboxEdit = New System.Windows.Forms.Panel
        Me.EditCheckboxDefaultChoiceLabel = New System.Windows.Forms.Label
        Me.EditCheckboxNewChoiceLabel = New System.Windows.Forms.Label
        Me.EditCheckboxChoicesLabel = New System.Windows.Forms.Label
        Me.EditCheckboxCaptionLabel = New System.Windows.Forms.Label
        Me.EditCheckboxDeleteButton = New System.Windows.Forms.Button
        Me.EditCheckboxDownButton = New System.Windows.Forms.Button
        Me.EditCheckboxUpButton = New System.Windows.Forms.Button
        Me.EditCheckboxChoiceAdd = New System.Windows.Forms.Button
        Me.EditCheckboxNewChoice = New System.Windows.Forms.TextBox
        Me.EditCheckboxChoices = New System.Windows.Forms.ListBox
        Me.EditCheckboxDefaultChoice = New System.Windows.Forms.ComboBox
        Me.EditCheckboxCaption = New System.Windows.Forms.TextBox
        Me.PanelSwitchEdit = New System.Windows.Forms.Panel
        Me.EditSwitchDefaultChoice = New System.Windows.Forms.ComboBox
        Me.EditSwitchDefaultChoiceLabel = New System.Windows.Forms.Label
        Me.EditSwitchChoice2Label = New System.Windows.Forms.Label
        Me.EditSwitchChoice1Label = New System.Windows.Forms.Label
        Me.EditSwitchCaptionLabel = New System.Windows.Forms.Label
        Me.EditSwitchChoice2 = New System.Windows.Forms.TextBox
        Me.EditSwitchChoice1 = New System.Windows.Forms.TextBox
        Me.EditSwitchCaption = New System.Windows.Forms.TextBox
        Me.PanelSliderEdit = New System.Windows.Forms.Panel
        Me.EditSliderMaxLabel = New System.Windows.Forms.Label
        Me.EditSliderMinLabel = New System.Windows.Forms.Label
        Me.EditSliderDefaultValueLabel = New System.Windows.Forms.Label
        Me.EditSliderCaptionLabel = New System.Windows.Forms.Label
        Me.EditSliderMax = New System.Windows.Forms.NumericUpDown
        Me.EditSliderMin = New System.Windows.Forms.NumericUpDown
        Me.EditSliderDefaultValue = New System.Windows.Forms.NumericUpDown
        Me.EditSliderCaption = New System.Windows.Forms.TextBox
        Me.ConfigureFormButton = New System.Windows.Forms.Button
        Me.FormColorCombo = New RalreRel.UCLibColorCombo
        Me.PanelSubmitButtonEdit = New System.Windows.Forms.Panel
        Me.submitButtonText = New System.Windows.Forms.TextBox
        Me.submitButtonLabel = New System.Windows.Forms.Label
        Me.TextColorCombo = New RalreRel.UCLibColorCombo
        Me.BackgroundColorCombo = New RalreRel.UCLibColorCombo
        Me.ButtonTextColorCombo = New RalreRel.UCLibColorCombo
        Me.PanelTextEdit.SuspendLayout()
        Me.PanelSelectBoxEdit.SuspendLayout()
        Me.PanelRadioEdit.SuspendLayout()
        Me.PanelCheckboxEdit.SuspendLayout()
        Me.PanelSwitchEdit.SuspendLayout()
        Me.PanelSliderEdit.SuspendLayout()
        CType(Me.EditSliderMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditSliderMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EditSliderDefaultValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSubmitButtonEdit.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormTypeList
        '
        Me.FormTypeList.AccessibleDescription = Nothing
        Me.FormTypeList.AccessibleName = Nothing
        resources.ApplyResources(Me.FormTypeList, "FormTypeList")
        Me.FormTypeList.BackgroundImage = Nothing
        Me.FormTypeList.Font = Nothing
        Me.FormTypeList.FormattingEnabled = True
        Me.FormTypeList.Name = "FormTypeList"
        '
        'FormTypeLabel
        '
        Me.FormTypeLabel.AccessibleDescription = Nothing
        Me.FormTypeLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.FormTypeLabel, "FormTypeLabel")
        Me.FormTypeLabel.Font = Nothing
        Me.FormTypeLabel.Name = "FormTypeLabel"
        '
        'ElementsListbox
        '
        Me.ElementsListbox.AccessibleDescription = Nothing
        Me.ElementsListbox.AccessibleName = Nothing
        resources.ApplyResources(Me.ElementsListbox, "ElementsListbox")
        Me.ElementsListbox.BackgroundImage = Nothing
        Me.ElementsListbox.Font = Nothing
        Me.ElementsListbox.FormattingEnabled = True
        Me.ElementsListbox.Name = "ElementsListbox"
        '
        'UpButton
        '
        Me.UpButton.AccessibleDescription = Nothing
        Me.UpButton.AccessibleName = Nothing
        resources.ApplyResources(Me.UpButton, "UpButton")
        Me.UpButton.BackgroundImage = Nothing
        Me.UpButton.Font = Nothing
        Me.UpButton.Name = "UpButton"
        Me.UpButton.UseVisualStyleBackColor = True
        '
        'DownButton
        '
        Me.DownButton.AccessibleDescription = Nothing
        Me.DownButton.AccessibleName = Nothing
        resources.ApplyResources(Me.DownButton, "DownButton")
        Me.DownButton.BackgroundImage = Nothing
        Me.DownButton.Font = Nothing
        Me.DownButton.Name = "DownButton"
        Me.DownButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.AccessibleDescription = Nothing
        Me.DeleteButton.AccessibleName = Nothing
        resources.ApplyResources(Me.DeleteButton, "DeleteButton")
        Me.DeleteButton.BackgroundImage = Nothing
        Me.DeleteButton.Font = Nothing
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'ElementTypeComboBox
        '
        Me.ElementTypeComboBox.AccessibleDescription = Nothing
        Me.ElementTypeComboBox.AccessibleName = Nothing
        resources.ApplyResources(Me.ElementTypeComboBox, "ElementTypeComboBox")
        Me.ElementTypeComboBox.BackgroundImage = Nothing
        Me.ElementTypeComboBox.Font = Nothing
        Me.ElementTypeComboBox.FormattingEnabled = True
        Me.ElementTypeComboBox.Name = "ElementTypeComboBox"
        '
        'AddButton
        '
        Me.AddButton.AccessibleDescription = Nothing
        Me.AddButton.AccessibleName = Nothing
        resources.ApplyResources(Me.AddButton, "AddButton")
        Me.AddButton.BackgroundImage = Nothing
        Me.AddButton.Font = Nothing
        Me.AddButton.Name = "AddButton"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'PanelTextEdit
        '
        Me.PanelTextEdit.AccessibleDescription = Nothing
        Me.PanelTextEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelTextEdit, "PanelTextEdit")
        Me.PanelTextEdit.BackgroundImage = Nothing
        Me.PanelTextEdit.Controls.Add(Me.EditTextValidation)
        Me.PanelTextEdit.Controls.Add(Me.EditTextValidationLabel)
        Me.PanelTextEdit.Controls.Add(Me.EditTextMultilineLabel)
        Me.PanelTextEdit.Controls.Add(Me.EditTextCaptionLabel)
        Me.PanelTextEdit.Controls.Add(Me.EditTextDefaultValueLabel)
        Me.PanelTextEdit.Controls.Add(Me.EditTextMultiline)
        Me.PanelTextEdit.Controls.Add(Me.EditTextDefaultValue)
        Me.PanelTextEdit.Controls.Add(Me.EditTextCaption)
        Me.PanelTextEdit.Font = Nothing
        Me.PanelTextEdit.Name = "PanelTextEdit"
        '
        'EditTextValidation
        '
        Me.EditTextValidation.AccessibleDescription = Nothing
        Me.EditTextValidation.AccessibleName = Nothing
        resources.ApplyResources(Me.EditTextValidation, "EditTextValidation")
        Me.EditTextValidation.BackgroundImage = Nothing
        Me.EditTextValidation.Font = Nothing
        Me.EditTextValidation.FormattingEnabled = True
        Me.EditTextValidation.Name = "EditTextValidation"
        '
        'EditTextValidationLabel
        '
        Me.EditTextValidationLabel.AccessibleDescription = Nothing
        Me.EditTextValidationLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditTextValidationLabel, "EditTextValidationLabel")
        Me.EditTextValidationLabel.Font = Nothing
        Me.EditTextValidationLabel.Name = "EditTextValidationLabel"
        '
        'EditTextMultilineLabel
        '
        Me.EditTextMultilineLabel.AccessibleDescription = Nothing
        Me.EditTextMultilineLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditTextMultilineLabel, "EditTextMultilineLabel")
        Me.EditTextMultilineLabel.Font = Nothing
        Me.EditTextMultilineLabel.Name = "EditTextMultilineLabel"
        '
        'EditTextCaptionLabel
        '
        Me.EditTextCaptionLabel.AccessibleDescription = Nothing
        Me.EditTextCaptionLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditTextCaptionLabel, "EditTextCaptionLabel")
        Me.EditTextCaptionLabel.Font = Nothing
        Me.EditTextCaptionLabel.Name = "EditTextCaptionLabel"
        '
        'EditTextDefaultValueLabel
        '
        Me.EditTextDefaultValueLabel.AccessibleDescription = Nothing
        Me.EditTextDefaultValueLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditTextDefaultValueLabel, "EditTextDefaultValueLabel")
        Me.EditTextDefaultValueLabel.Font = Nothing
        Me.EditTextDefaultValueLabel.Name = "EditTextDefaultValueLabel"
        '
        'EditTextMultiline
        '
        Me.EditTextMultiline.AccessibleDescription = Nothing
        Me.EditTextMultiline.AccessibleName = Nothing
        resources.ApplyResources(Me.EditTextMultiline, "EditTextMultiline")
        Me.EditTextMultiline.BackgroundImage = Nothing
        Me.EditTextMultiline.Font = Nothing
        Me.EditTextMultiline.FormattingEnabled = True
        Me.EditTextMultiline.Items.AddRange(New Object() {resources.GetString("EditTextMultiline.Items"), resources.GetString("EditTextMultiline.Items1")})
        Me.EditTextMultiline.Name = "EditTextMultiline"
        '
        'EditTextDefaultValue
        '
        Me.EditTextDefaultValue.AccessibleDescription = Nothing
        Me.EditTextDefaultValue.AccessibleName = Nothing
        resources.ApplyResources(Me.EditTextDefaultValue, "EditTextDefaultValue")
        Me.EditTextDefaultValue.BackgroundImage = Nothing
        Me.EditTextDefaultValue.Font = Nothing
        Me.EditTextDefaultValue.Name = "EditTextDefaultValue"
        '
        'EditTextCaption
        '
        Me.EditTextCaption.AccessibleDescription = Nothing
        Me.EditTextCaption.AccessibleName = Nothing
        resources.ApplyResources(Me.EditTextCaption, "EditTextCaption")
        Me.EditTextCaption.BackgroundImage = Nothing
        Me.EditTextCaption.Font = Nothing
        Me.EditTextCaption.Name = "EditTextCaption"
        '
        'PanelSelectBoxEdit
        '
        Me.PanelSelectBoxEdit.AccessibleDescription = Nothing
        Me.PanelSelectBoxEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelSelectBoxEdit, "PanelSelectBoxEdit")
        Me.PanelSelectBoxEdit.BackgroundImage = Nothing
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectDefaultChoiceLabel)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectNewChoiceLabel)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectChoicesLabel)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectCaptionLabel)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectDeleteButton)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectDownButton)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectUpButton)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectChoiceAdd)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectNewChoice)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectChoices)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectDefaultChoice)
        Me.PanelSelectBoxEdit.Controls.Add(Me.EditSelectCaption)
        Me.PanelSelectBoxEdit.Font = Nothing
        Me.PanelSelectBoxEdit.Name = "PanelSelectBoxEdit"
        '
        'EditSelectDefaultChoiceLabel
        '
        Me.EditSelectDefaultChoiceLabel.AccessibleDescription = Nothing
        Me.EditSelectDefaultChoiceLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectDefaultChoiceLabel, "EditSelectDefaultChoiceLabel")
        Me.EditSelectDefaultChoiceLabel.Font = Nothing
        Me.EditSelectDefaultChoiceLabel.Name = "EditSelectDefaultChoiceLabel"
        '
        'EditSelectNewChoiceLabel
        '
        Me.EditSelectNewChoiceLabel.AccessibleDescription = Nothing
        Me.EditSelectNewChoiceLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectNewChoiceLabel, "EditSelectNewChoiceLabel")
        Me.EditSelectNewChoiceLabel.Font = Nothing
        Me.EditSelectNewChoiceLabel.Name = "EditSelectNewChoiceLabel"
        '
        'EditSelectChoicesLabel
        '
        Me.EditSelectChoicesLabel.AccessibleDescription = Nothing
        Me.EditSelectChoicesLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectChoicesLabel, "EditSelectChoicesLabel")
        Me.EditSelectChoicesLabel.Font = Nothing
        Me.EditSelectChoicesLabel.Name = "EditSelectChoicesLabel"
        '
        'EditSelectCaptionLabel
        '
        Me.EditSelectCaptionLabel.AccessibleDescription = Nothing
        Me.EditSelectCaptionLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectCaptionLabel, "EditSelectCaptionLabel")
        Me.EditSelectCaptionLabel.Font = Nothing
        Me.EditSelectCaptionLabel.Name = "EditSelectCaptionLabel"
        '
        'EditSelectDeleteButton
        '
        Me.EditSelectDeleteButton.AccessibleDescription = Nothing
        Me.EditSelectDeleteButton.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectDeleteButton, "EditSelectDeleteButton")
        Me.EditSelectDeleteButton.BackgroundImage = Nothing
        Me.EditSelectDeleteButton.Font = Nothing
        Me.EditSelectDeleteButton.Name = "EditSelectDeleteButton"
        Me.EditSelectDeleteButton.UseVisualStyleBackColor = True
        '
        'EditSelectDownButton
        '
        Me.EditSelectDownButton.AccessibleDescription = Nothing
        Me.EditSelectDownButton.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectDownButton, "EditSelectDownButton")
        Me.EditSelectDownButton.BackgroundImage = Nothing
        Me.EditSelectDownButton.Font = Nothing
        Me.EditSelectDownButton.Name = "EditSelectDownButton"
        Me.EditSelectDownButton.UseVisualStyleBackColor = True
        '
        'EditSelectUpButton
        '
        Me.EditSelectUpButton.AccessibleDescription = Nothing
        Me.EditSelectUpButton.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectUpButton, "EditSelectUpButton")
        Me.EditSelectUpButton.BackgroundImage = Nothing
        Me.EditSelectUpButton.Font = Nothing
        Me.EditSelectUpButton.Name = "EditSelectUpButton"
        Me.EditSelectUpButton.UseVisualStyleBackColor = True
        '
        'EditSelectChoiceAdd
        '
        Me.EditSelectChoiceAdd.AccessibleDescription = Nothing
        Me.EditSelectChoiceAdd.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectChoiceAdd, "EditSelectChoiceAdd")
        Me.EditSelectChoiceAdd.BackgroundImage = Nothing
        Me.EditSelectChoiceAdd.Font = Nothing
        Me.EditSelectChoiceAdd.Name = "EditSelectChoiceAdd"
        Me.EditSelectChoiceAdd.UseVisualStyleBackColor = True
        '
        'EditSelectNewChoice
        '
        Me.EditSelectNewChoice.AccessibleDescription = Nothing
        Me.EditSelectNewChoice.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectNewChoice, "EditSelectNewChoice")
        Me.EditSelectNewChoice.BackgroundImage = Nothing
        Me.EditSelectNewChoice.Font = Nothing
        Me.EditSelectNewChoice.Name = "EditSelectNewChoice"
        '
        'EditSelectChoices
        '
        Me.EditSelectChoices.AccessibleDescription = Nothing
        Me.EditSelectChoices.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectChoices, "EditSelectChoices")
        Me.EditSelectChoices.BackgroundImage = Nothing
        Me.EditSelectChoices.Font = Nothing
        Me.EditSelectChoices.FormattingEnabled = True
        Me.EditSelectChoices.Name = "EditSelectChoices"
        '
        'EditSelectDefaultChoice
        '
        Me.EditSelectDefaultChoice.AccessibleDescription = Nothing
        Me.EditSelectDefaultChoice.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectDefaultChoice, "EditSelectDefaultChoice")
        Me.EditSelectDefaultChoice.BackgroundImage = Nothing
        Me.EditSelectDefaultChoice.Font = Nothing
        Me.EditSelectDefaultChoice.FormattingEnabled = True
        Me.EditSelectDefaultChoice.Name = "EditSelectDefaultChoice"
        '
        'EditSelectCaption
        '
        Me.EditSelectCaption.AccessibleDescription = Nothing
        Me.EditSelectCaption.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSelectCaption, "EditSelectCaption")
        Me.EditSelectCaption.BackgroundImage = Nothing
        Me.EditSelectCaption.Font = Nothing
        Me.EditSelectCaption.Name = "EditSelectCaption"
        '
        'PanelRadioEdit
        '
        Me.PanelRadioEdit.AccessibleDescription = Nothing
        Me.PanelRadioEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelRadioEdit, "PanelRadioEdit")
        Me.PanelRadioEdit.BackgroundImage = Nothing
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioDefaultChoiceLabel)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioNewChoiceLabel)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioChoicesLabel)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioCaptionLabel)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioDeleteButton)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioDownButton)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioUpButton)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioChoiceAdd)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioNewChoice)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioChoices)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioDefaultChoice)
        Me.PanelRadioEdit.Controls.Add(Me.EditRadioCaption)
        Me.PanelRadioEdit.Font = Nothing
        Me.PanelRadioEdit.Name = "PanelRadioEdit"
        '
        'EditRadioDefaultChoiceLabel
        '
        Me.EditRadioDefaultChoiceLabel.AccessibleDescription = Nothing
        Me.EditRadioDefaultChoiceLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioDefaultChoiceLabel, "EditRadioDefaultChoiceLabel")
        Me.EditRadioDefaultChoiceLabel.Font = Nothing
        Me.EditRadioDefaultChoiceLabel.Name = "EditRadioDefaultChoiceLabel"
        '
        'EditRadioNewChoiceLabel
        '
        Me.EditRadioNewChoiceLabel.AccessibleDescription = Nothing
        Me.EditRadioNewChoiceLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioNewChoiceLabel, "EditRadioNewChoiceLabel")
        Me.EditRadioNewChoiceLabel.Font = Nothing
        Me.EditRadioNewChoiceLabel.Name = "EditRadioNewChoiceLabel"
        '
        'EditRadioChoicesLabel
        '
        Me.EditRadioChoicesLabel.AccessibleDescription = Nothing
        Me.EditRadioChoicesLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioChoicesLabel, "EditRadioChoicesLabel")
        Me.EditRadioChoicesLabel.Font = Nothing
        Me.EditRadioChoicesLabel.Name = "EditRadioChoicesLabel"
        '
        'EditRadioCaptionLabel
        '
        Me.EditRadioCaptionLabel.AccessibleDescription = Nothing
        Me.EditRadioCaptionLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioCaptionLabel, "EditRadioCaptionLabel")
        Me.EditRadioCaptionLabel.Font = Nothing
        Me.EditRadioCaptionLabel.Name = "EditRadioCaptionLabel"
        '
        'EditRadioDeleteButton
        '
        Me.EditRadioDeleteButton.AccessibleDescription = Nothing
        Me.EditRadioDeleteButton.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioDeleteButton, "EditRadioDeleteButton")
        Me.EditRadioDeleteButton.BackgroundImage = Nothing
        Me.EditRadioDeleteButton.Font = Nothing
        Me.EditRadioDeleteButton.Name = "EditRadioDeleteButton"
        Me.EditRadioDeleteButton.UseVisualStyleBackColor = True
        '
        'EditRadioDownButton
        '
        Me.EditRadioDownButton.AccessibleDescription = Nothing
        Me.EditRadioDownButton.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioDownButton, "EditRadioDownButton")
        Me.EditRadioDownButton.BackgroundImage = Nothing
        Me.EditRadioDownButton.Font = Nothing
        Me.EditRadioDownButton.Name = "EditRadioDownButton"
        Me.EditRadioDownButton.UseVisualStyleBackColor = True
        '
        'EditRadioUpButton
        '
        Me.EditRadioUpButton.AccessibleDescription = Nothing
        Me.EditRadioUpButton.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioUpButton, "EditRadioUpButton")
        Me.EditRadioUpButton.BackgroundImage = Nothing
        Me.EditRadioUpButton.Font = Nothing
        Me.EditRadioUpButton.Name = "EditRadioUpButton"
        Me.EditRadioUpButton.UseVisualStyleBackColor = True
        '
        'EditRadioChoiceAdd
        '
        Me.EditRadioChoiceAdd.AccessibleDescription = Nothing
        Me.EditRadioChoiceAdd.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioChoiceAdd, "EditRadioChoiceAdd")
        Me.EditRadioChoiceAdd.BackgroundImage = Nothing
        Me.EditRadioChoiceAdd.Font = Nothing
        Me.EditRadioChoiceAdd.Name = "EditRadioChoiceAdd"
        Me.EditRadioChoiceAdd.UseVisualStyleBackColor = True
        '
        'EditRadioNewChoice
        '
        Me.EditRadioNewChoice.AccessibleDescription = Nothing
        Me.EditRadioNewChoice.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioNewChoice, "EditRadioNewChoice")
        Me.EditRadioNewChoice.BackgroundImage = Nothing
        Me.EditRadioNewChoice.Font = Nothing
        Me.EditRadioNewChoice.Name = "EditRadioNewChoice"
        '
        'EditRadioChoices
        '
        Me.EditRadioChoices.AccessibleDescription = Nothing
        Me.EditRadioChoices.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioChoices, "EditRadioChoices")
        Me.EditRadioChoices.BackgroundImage = Nothing
        Me.EditRadioChoices.Font = Nothing
        Me.EditRadioChoices.FormattingEnabled = True
        Me.EditRadioChoices.Name = "EditRadioChoices"
        '
        'EditRadioDefaultChoice
        '
        Me.EditRadioDefaultChoice.AccessibleDescription = Nothing
        Me.EditRadioDefaultChoice.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioDefaultChoice, "EditRadioDefaultChoice")
        Me.EditRadioDefaultChoice.BackgroundImage = Nothing
        Me.EditRadioDefaultChoice.Font = Nothing
        Me.EditRadioDefaultChoice.FormattingEnabled = True
        Me.EditRadioDefaultChoice.Name = "EditRadioDefaultChoice"
        '
        'EditRadioCaption
        '
        Me.EditRadioCaption.AccessibleDescription = Nothing
        Me.EditRadioCaption.AccessibleName = Nothing
        resources.ApplyResources(Me.EditRadioCaption, "EditRadioCaption")
        Me.EditRadioCaption.BackgroundImage = Nothing
        Me.EditRadioCaption.Font = Nothing
        Me.EditRadioCaption.Name = "EditRadioCaption"
        '
        'PanelCheckboxEdit
        '
        Me.PanelCheckboxEdit.AccessibleDescription = Nothing
        Me.PanelCheckboxEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelCheckboxEdit, "PanelCheckboxEdit")
        Me.PanelCheckboxEdit.BackgroundImage = Nothing
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxDefaultChoiceLabel)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxNewChoiceLabel)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxChoicesLabel)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxCaptionLabel)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxDeleteButton)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxDownButton)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxUpButton)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxChoiceAdd)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxNewChoice)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxChoices)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxDefaultChoice)
        Me.PanelCheckboxEdit.Controls.Add(Me.EditCheckboxCaption)
        Me.PanelCheckboxEdit.Font = Nothing
        Me.PanelCheckboxEdit.Name = "PanelCheckboxEdit"
        '
        'EditCheckboxDefaultChoiceLabel
        '
        Me.EditCheckboxDefaultChoiceLabel.AccessibleDescription = Nothing
        Me.EditCheckboxDefaultChoiceLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxDefaultChoiceLabel, "EditCheckboxDefaultChoiceLabel")
        Me.EditCheckboxDefaultChoiceLabel.Font = Nothing
        Me.EditCheckboxDefaultChoiceLabel.Name = "EditCheckboxDefaultChoiceLabel"
        '
        'EditCheckboxNewChoiceLabel
        '
        Me.EditCheckboxNewChoiceLabel.AccessibleDescription = Nothing
        Me.EditCheckboxNewChoiceLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxNewChoiceLabel, "EditCheckboxNewChoiceLabel")
        Me.EditCheckboxNewChoiceLabel.Font = Nothing
        Me.EditCheckboxNewChoiceLabel.Name = "EditCheckboxNewChoiceLabel"
        '
        'EditCheckboxChoicesLabel
        '
        Me.EditCheckboxChoicesLabel.AccessibleDescription = Nothing
        Me.EditCheckboxChoicesLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxChoicesLabel, "EditCheckboxChoicesLabel")
        Me.EditCheckboxChoicesLabel.Font = Nothing
        Me.EditCheckboxChoicesLabel.Name = "EditCheckboxChoicesLabel"
        '
        'EditCheckboxCaptionLabel
        '
        Me.EditCheckboxCaptionLabel.AccessibleDescription = Nothing
        Me.EditCheckboxCaptionLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxCaptionLabel, "EditCheckboxCaptionLabel")
        Me.EditCheckboxCaptionLabel.Font = Nothing
        Me.EditCheckboxCaptionLabel.Name = "EditCheckboxCaptionLabel"
        '
        'EditCheckboxDeleteButton
        '
        Me.EditCheckboxDeleteButton.AccessibleDescription = Nothing
        Me.EditCheckboxDeleteButton.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxDeleteButton, "EditCheckboxDeleteButton")
        Me.EditCheckboxDeleteButton.BackgroundImage = Nothing
        Me.EditCheckboxDeleteButton.Font = Nothing
        Me.EditCheckboxDeleteButton.Name = "EditCheckboxDeleteButton"
        Me.EditCheckboxDeleteButton.UseVisualStyleBackColor = True
        '
        'EditCheckboxDownButton
        '
        Me.EditCheckboxDownButton.AccessibleDescription = Nothing
        Me.EditCheckboxDownButton.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxDownButton, "EditCheckboxDownButton")
        Me.EditCheckboxDownButton.BackgroundImage = Nothing
        Me.EditCheckboxDownButton.Font = Nothing
        Me.EditCheckboxDownButton.Name = "EditCheckboxDownButton"
        Me.EditCheckboxDownButton.UseVisualStyleBackColor = True
        '
        'EditCheckboxUpButton
        '
        Me.EditCheckboxUpButton.AccessibleDescription = Nothing
        Me.EditCheckboxUpButton.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxUpButton, "EditCheckboxUpButton")
        Me.EditCheckboxUpButton.BackgroundImage = Nothing
        Me.EditCheckboxUpButton.Font = Nothing
        Me.EditCheckboxUpButton.Name = "EditCheckboxUpButton"
        Me.EditCheckboxUpButton.UseVisualStyleBackColor = True
        '
        'EditCheckboxChoiceAdd
        '
        Me.EditCheckboxChoiceAdd.AccessibleDescription = Nothing
        Me.EditCheckboxChoiceAdd.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxChoiceAdd, "EditCheckboxChoiceAdd")
        Me.EditCheckboxChoiceAdd.BackgroundImage = Nothing
        Me.EditCheckboxChoiceAdd.Font = Nothing
        Me.EditCheckboxChoiceAdd.Name = "EditCheckboxChoiceAdd"
        Me.EditCheckboxChoiceAdd.UseVisualStyleBackColor = True
        '
        'EditCheckboxNewChoice
        '
        Me.EditCheckboxNewChoice.AccessibleDescription = Nothing
        Me.EditCheckboxNewChoice.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxNewChoice, "EditCheckboxNewChoice")
        Me.EditCheckboxNewChoice.BackgroundImage = Nothing
        Me.EditCheckboxNewChoice.Font = Nothing
        Me.EditCheckboxNewChoice.Name = "EditCheckboxNewChoice"
        '
        'EditCheckboxChoices
        '
        Me.EditCheckboxChoices.AccessibleDescription = Nothing
        Me.EditCheckboxChoices.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxChoices, "EditCheckboxChoices")
        Me.EditCheckboxChoices.BackgroundImage = Nothing
        Me.EditCheckboxChoices.Font = Nothing
        Me.EditCheckboxChoices.FormattingEnabled = True
        Me.EditCheckboxChoices.Name = "EditCheckboxChoices"
        '
        'EditCheckboxDefaultChoice
        '
        Me.EditCheckboxDefaultChoice.AccessibleDescription = Nothing
        Me.EditCheckboxDefaultChoice.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxDefaultChoice, "EditCheckboxDefaultChoice")
        Me.EditCheckboxDefaultChoice.BackgroundImage = Nothing
        Me.EditCheckboxDefaultChoice.Font = Nothing
        Me.EditCheckboxDefaultChoice.FormattingEnabled = True
        Me.EditCheckboxDefaultChoice.Name = "EditCheckboxDefaultChoice"
        '
        'EditCheckboxCaption
        '
        Me.EditCheckboxCaption.AccessibleDescription = Nothing
        Me.EditCheckboxCaption.AccessibleName = Nothing
        resources.ApplyResources(Me.EditCheckboxCaption, "EditCheckboxCaption")
        Me.EditCheckboxCaption.BackgroundImage = Nothing
        Me.EditCheckboxCaption.Font = Nothing
        Me.EditCheckboxCaption.Name = "EditCheckboxCaption"
        '
        'PanelSwitchEdit
        '
        Me.PanelSwitchEdit.AccessibleDescription = Nothing
        Me.PanelSwitchEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelSwitchEdit, "PanelSwitchEdit")
        Me.PanelSwitchEdit.BackgroundImage = Nothing
        Me.PanelSwitchEdit.Controls.Add(Me.EditSwitchDefaultChoice)
        Me.PanelSwitchEdit.Controls.Add(Me.EditSwitchDefaultChoiceLabel)
        Me.PanelSwitchEdit.Controls.Add(Me.EditSwitchChoice2Label)
        Me.PanelSwitchEdit.Controls.Add(Me.EditSwitchChoice1Label)
        Me.PanelSwitchEdit.Controls.Add(Me.EditSwitchCaptionLabel)
        Me.PanelSwitchEdit.Controls.Add(Me.EditSwitchChoice2)
        Me.PanelSwitchEdit.Controls.Add(Me.EditSwitchChoice1)
        Me.PanelSwitchEdit.Controls.Add(Me.EditSwitchCaption)
        Me.PanelSwitchEdit.Font = Nothing
        Me.PanelSwitchEdit.Name = "PanelSwitchEdit"
        '
        'EditSwitchDefaultChoice
        '
        Me.EditSwitchDefaultChoice.AccessibleDescription = Nothing
        Me.EditSwitchDefaultChoice.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSwitchDefaultChoice, "EditSwitchDefaultChoice")
        Me.EditSwitchDefaultChoice.BackgroundImage = Nothing
        Me.EditSwitchDefaultChoice.Font = Nothing
        Me.EditSwitchDefaultChoice.FormattingEnabled = True
        Me.EditSwitchDefaultChoice.Name = "EditSwitchDefaultChoice"
        '
        'EditSwitchDefaultChoiceLabel
        '
        Me.EditSwitchDefaultChoiceLabel.AccessibleDescription = Nothing
        Me.EditSwitchDefaultChoiceLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSwitchDefaultChoiceLabel, "EditSwitchDefaultChoiceLabel")
        Me.EditSwitchDefaultChoiceLabel.Font = Nothing
        Me.EditSwitchDefaultChoiceLabel.Name = "EditSwitchDefaultChoiceLabel"
        '
        'EditSwitchChoice2Label
        '
        Me.EditSwitchChoice2Label.AccessibleDescription = Nothing
        Me.EditSwitchChoice2Label.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSwitchChoice2Label, "EditSwitchChoice2Label")
        Me.EditSwitchChoice2Label.Font = Nothing
        Me.EditSwitchChoice2Label.Name = "EditSwitchChoice2Label"
        '
        'EditSwitchChoice1Label
        '
        Me.EditSwitchChoice1Label.AccessibleDescription = Nothing
        Me.EditSwitchChoice1Label.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSwitchChoice1Label, "EditSwitchChoice1Label")
        Me.EditSwitchChoice1Label.Font = Nothing
        Me.EditSwitchChoice1Label.Name = "EditSwitchChoice1Label"
        '
        'EditSwitchCaptionLabel
        '
        Me.EditSwitchCaptionLabel.AccessibleDescription = Nothing
        Me.EditSwitchCaptionLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSwitchCaptionLabel, "EditSwitchCaptionLabel")
        Me.EditSwitchCaptionLabel.Font = Nothing
        Me.EditSwitchCaptionLabel.Name = "EditSwitchCaptionLabel"
        '
        'EditSwitchChoice2
        '
        Me.EditSwitchChoice2.AccessibleDescription = Nothing
        Me.EditSwitchChoice2.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSwitchChoice2, "EditSwitchChoice2")
        Me.EditSwitchChoice2.BackgroundImage = Nothing
        Me.EditSwitchChoice2.Font = Nothing
        Me.EditSwitchChoice2.Name = "EditSwitchChoice2"
        '
        'EditSwitchChoice1
        '
        Me.EditSwitchChoice1.AccessibleDescription = Nothing
        Me.EditSwitchChoice1.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSwitchChoice1, "EditSwitchChoice1")
        Me.EditSwitchChoice1.BackgroundImage = Nothing
        Me.EditSwitchChoice1.Font = Nothing
        Me.EditSwitchChoice1.Name = "EditSwitchChoice1"
        '
        'EditSwitchCaption
        '
        Me.EditSwitchCaption.AccessibleDescription = Nothing
        Me.EditSwitchCaption.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSwitchCaption, "EditSwitchCaption")
        Me.EditSwitchCaption.BackgroundImage = Nothing
        Me.EditSwitchCaption.Font = Nothing
        Me.EditSwitchCaption.Name = "EditSwitchCaption"
        '
        'PanelSliderEdit
        '
        Me.PanelSliderEdit.AccessibleDescription = Nothing
        Me.PanelSliderEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelSliderEdit, "PanelSliderEdit")
        Me.PanelSliderEdit.BackgroundImage = Nothing
        Me.PanelSliderEdit.Controls.Add(Me.EditSliderMaxLabel)
        Me.PanelSliderEdit.Controls.Add(Me.EditSliderMinLabel)
        Me.PanelSliderEdit.Controls.Add(Me.EditSliderDefaultValueLabel)
        Me.PanelSliderEdit.Controls.Add(Me.EditSliderCaptionLabel)
        Me.PanelSliderEdit.Controls.Add(Me.EditSliderMax)
        Me.PanelSliderEdit.Controls.Add(Me.EditSliderMin)
        Me.PanelSliderEdit.Controls.Add(Me.EditSliderDefaultValue)
        Me.PanelSliderEdit.Controls.Add(Me.EditSliderCaption)
        Me.PanelSliderEdit.Font = Nothing
        Me.PanelSliderEdit.Name = "PanelSliderEdit"
        '
        'EditSliderMaxLabel
        '
        Me.EditSliderMaxLabel.AccessibleDescription = Nothing
        Me.EditSliderMaxLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSliderMaxLabel, "EditSliderMaxLabel")
        Me.EditSliderMaxLabel.Font = Nothing
        Me.EditSliderMaxLabel.Name = "EditSliderMaxLabel"
        '
        'EditSliderMinLabel
        '
        Me.EditSliderMinLabel.AccessibleDescription = Nothing
        Me.EditSliderMinLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSliderMinLabel, "EditSliderMinLabel")
        Me.EditSliderMinLabel.Font = Nothing
        Me.EditSliderMinLabel.Name = "EditSliderMinLabel"
        '
        'EditSliderDefaultValueLabel
        '
        Me.EditSliderDefaultValueLabel.AccessibleDescription = Nothing
        Me.EditSliderDefaultValueLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSliderDefaultValueLabel, "EditSliderDefaultValueLabel")
        Me.EditSliderDefaultValueLabel.Font = Nothing
        Me.EditSliderDefaultValueLabel.Name = "EditSliderDefaultValueLabel"
        '
        'EditSliderCaptionLabel
        '
        Me.EditSliderCaptionLabel.AccessibleDescription = Nothing
        Me.EditSliderCaptionLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSliderCaptionLabel, "EditSliderCaptionLabel")
        Me.EditSliderCaptionLabel.Font = Nothing
        Me.EditSliderCaptionLabel.Name = "EditSliderCaptionLabel"
        '
        'EditSliderMax
        '
        Me.EditSliderMax.AccessibleDescription = Nothing
        Me.EditSliderMax.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSliderMax, "EditSliderMax")
        Me.EditSliderMax.Font = Nothing
        Me.EditSliderMax.Maximum = New Decimal(New Integer() {1661992959, 1808227885, 5, 0})
        Me.EditSliderMax.Minimum = New Decimal(New Integer() {-559939585, 902409669, 54, -2147483648})
        Me.EditSliderMax.Name = "EditSliderMax"
        '
        'EditSliderMin
        '
        Me.EditSliderMin.AccessibleDescription = Nothing
        Me.EditSliderMin.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSliderMin, "EditSliderMin")
        Me.EditSliderMin.Font = Nothing
        Me.EditSliderMin.Maximum = New Decimal(New Integer() {-1981284353, -1966660860, 0, 0})
        Me.EditSliderMin.Minimum = New Decimal(New Integer() {-559939585, 902409669, 54, -2147483648})
        Me.EditSliderMin.Name = "EditSliderMin"
        '
        'EditSliderDefaultValue
        '
        Me.EditSliderDefaultValue.AccessibleDescription = Nothing
        Me.EditSliderDefaultValue.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSliderDefaultValue, "EditSliderDefaultValue")
        Me.EditSliderDefaultValue.Font = Nothing
        Me.EditSliderDefaultValue.Maximum = New Decimal(New Integer() {-1981284353, -1966660860, 0, 0})
        Me.EditSliderDefaultValue.Minimum = New Decimal(New Integer() {-159383553, 46653770, 5421, -2147483648})
        Me.EditSliderDefaultValue.Name = "EditSliderDefaultValue"
        '
        'EditSliderCaption
        '
        Me.EditSliderCaption.AccessibleDescription = Nothing
        Me.EditSliderCaption.AccessibleName = Nothing
        resources.ApplyResources(Me.EditSliderCaption, "EditSliderCaption")
        Me.EditSliderCaption.BackgroundImage = Nothing
        Me.EditSliderCaption.Font = Nothing
        Me.EditSliderCaption.Name = "EditSliderCaption"
        '
        'ConfigureFormButton
        '
        Me.ConfigureFormButton.AccessibleDescription = Nothing
        Me.ConfigureFormButton.AccessibleName = Nothing
        resources.ApplyResources(Me.ConfigureFormButton, "ConfigureFormButton")
        Me.ConfigureFormButton.BackgroundImage = Nothing
        Me.ConfigureFormButton.Font = Nothing
        Me.ConfigureFormButton.Name = "ConfigureFormButton"
        Me.ConfigureFormButton.UseVisualStyleBackColor = True
        '
        'FormColorCombo
        '
        Me.FormColorCombo.AccessibleDescription = Nothing
        Me.FormColorCombo.AccessibleName = Nothing
        resources.ApplyResources(Me.FormColorCombo, "FormColorCombo")
        Me.FormColorCombo.BackgroundImage = Nothing
        Me.FormColorCombo.CheckBoxTrans = False
        Me.FormColorCombo.ComboOffsetX = 70
        Me.FormColorCombo.Couleur = "GlobalColor1"
        Me.FormColorCombo.HideTrans = False
        Me.FormColorCombo.LabelOffsetX = 0
        Me.FormColorCombo.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.FormColorCombo.MinimumSize = New System.Drawing.Size(20, 22)
        Me.FormColorCombo.Name = "FormColorCombo"
        Me.FormColorCombo.NoPalette = False
        Me.FormColorCombo.TransText = Nothing
        '
        'PanelSubmitButtonEdit
        '
        Me.PanelSubmitButtonEdit.AccessibleDescription = Nothing
        Me.PanelSubmitButtonEdit.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelSubmitButtonEdit, "PanelSubmitButtonEdit")
        Me.PanelSubmitButtonEdit.BackgroundImage = Nothing
        Me.PanelSubmitButtonEdit.Controls.Add(Me.submitButtonText)
        Me.PanelSubmitButtonEdit.Controls.Add(Me.submitButtonLabel)
        Me.PanelSubmitButtonEdit.Font = Nothing
        Me.PanelSubmitButtonEdit.Name = "PanelSubmitButtonEdit"
        '
        'submitButtonText
        '
        Me.submitButtonText.AccessibleDescription = Nothing
        Me.submitButtonText.AccessibleName = Nothing
        resources.ApplyResources(Me.submitButtonText, "submitButtonText")
        Me.submitButtonText.BackgroundImage = Nothing
        Me.submitButtonText.Font = Nothing
        Me.submitButtonText.Name = "submitButtonText"
        '
        'submitButtonLabel
        '
        Me.submitButtonLabel.AccessibleDescription = Nothing
        Me.submitButtonLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.submitButtonLabel, "submitButtonLabel")
        Me.submitButtonLabel.Font = Nothing
        Me.submitButtonLabel.Name = "submitButtonLabel"
        '
        'TextColorCombo
        '
        Me.TextColorCombo.AccessibleDescription = Nothing
        Me.TextColorCombo.AccessibleName = Nothing
        resources.ApplyResources(Me.TextColorCombo, "TextColorCombo")
        Me.TextColorCombo.BackgroundImage = Nothing
        Me.TextColorCombo.CheckBoxTrans = False
        Me.TextColorCombo.ComboOffsetX = 70
        Me.TextColorCombo.Couleur = "GlobalColor1"
        Me.TextColorCombo.HideTrans = False
        Me.TextColorCombo.LabelOffsetX = 0
        Me.TextColorCombo.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.TextColorCombo.MinimumSize = New System.Drawing.Size(20, 22)
        Me.TextColorCombo.Name = "TextColorCombo"
        Me.TextColorCombo.NoPalette = False
        Me.TextColorCombo.TransText = Nothing
        '
        'BackgroundColorCombo
        '
        Me.BackgroundColorCombo.AccessibleDescription = Nothing
        Me.BackgroundColorCombo.AccessibleName = Nothing
        resources.ApplyResources(Me.BackgroundColorCombo, "BackgroundColorCombo")
        Me.BackgroundColorCombo.BackgroundImage = Nothing
        Me.BackgroundColorCombo.CheckBoxTrans = False
        Me.BackgroundColorCombo.ComboOffsetX = 70
        Me.BackgroundColorCombo.Couleur = "GlobalColor1"
        Me.BackgroundColorCombo.HideTrans = False
        Me.BackgroundColorCombo.LabelOffsetX = 0
        Me.BackgroundColorCombo.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.BackgroundColorCombo.MinimumSize = New System.Drawing.Size(20, 22)
        Me.BackgroundColorCombo.Name = "BackgroundColorCombo"
        Me.BackgroundColorCombo.NoPalette = False
        Me.BackgroundColorCombo.TransText = Nothing
        '
        'ButtonTextColorCombo
        '
        Me.ButtonTextColorCombo.AccessibleDescription = Nothing
        Me.ButtonTextColorCombo.AccessibleName = Nothing
        resources.ApplyResources(Me.ButtonTextColorCombo, "ButtonTextColorCombo")
        Me.ButtonTextColorCombo.BackgroundImage = Nothing
        Me.ButtonTextColorCombo.CheckBoxTrans = False
        Me.ButtonTextColorCombo.ComboOffsetX = 70
        Me.ButtonTextColorCombo.Couleur = "GlobalColor1"
        Me.ButtonTextColorCombo.HideTrans = False
        Me.ButtonTextColorCombo.LabelOffsetX = 0
        Me.ButtonTextColorCombo.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.ButtonTextColorCombo.MinimumSize = New System.Drawing.Size(20, 22)
        Me.ButtonTextColorCombo.Name = "ButtonTextColorCombo"
        Me.ButtonTextColorCombo.NoPalette = False
        Me.ButtonTextColorCombo.TransText = Nothing
        '
        'TabLMFormW
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.ButtonTextColorCombo)
        Me.Controls.Add(Me.BackgroundColorCombo)
        Me.Controls.Add(Me.TextColorCombo)
        Me.Controls.Add(Me.PanelSubmitButtonEdit)
        Me.Controls.Add(Me.ConfigureFormButton)
        Me.Controls.Add(Me.FormColorCombo)
        Me.Controls.Add(Me.PanelSliderEdit)
        Me.Controls.Add(Me.PanelSwitchEdit)
        Me.Controls.Add(Me.PanelCheckboxEdit)
        Me.Controls.Add(Me.PanelRadioEdit)
        Me.Controls.Add(Me.PanelSelectBoxEdit)
        Me.Controls.Add(Me.PanelTextEdit)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.ElementTypeComboBox)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.DownButton)
        Me.Controls.Add(Me.UpButton)
        Me.Controls.Add(Me.ElementsListbox)
        Me.Controls.Add(Me.FormTypeLabel)
        Me.Controls.Add(Me.FormTypeList)
        Me.Font = Nothing
        Me.Name = "TabLMFormW"
        Me.PanelTextEdit.ResumeLayout(False)
        Me.PanelTextEdit.PerformLayout()
        Me.PanelSelectBoxEdit.ResumeLayout(False)
        Me.PanelSelectBoxEdit.PerformLayout()
        Me.PanelRadioEdit.ResumeLayout(False)
        Me.PanelRadioEdit.PerformLayout()
        Me.PanelCheckboxEdit.ResumeLayout(False)
        Me.PanelCheckboxEdit.PerformLayout()
        Me.PanelSwitchEdit.ResumeLayout(False)
        Me.PanelSwitchEdit.PerformLayout()
        Me.PanelSliderEdit.ResumeLayout(False)
        Me.PanelSliderEdit.PerformLayout()
        CType(Me.EditSliderMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditSliderMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EditSliderDefaultValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSubmitButtonEdit.ResumeLayout(False)
        Me.PanelSubmitButtonEdit.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FormTypeList As System.Windows.Forms.ComboBox
    Friend WithEvents FormTypeLabel As System.Windows.Forms.Label
    Friend WithEvents ElementsListbox As System.Windows.Forms.ListBox
    Friend WithEvents UpButton As System.Windows.Forms.Button
    Friend WithEvents DownButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents ElementTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents PanelTextEdit As System.Windows.Forms.Panel
    Friend WithEvents PanelSelectBoxEdit As System.Windows.Forms.Panel
    Friend WithEvents PanelRadioEdit As System.Windows.Forms.Panel
    Friend WithEvents PanelCheckboxEdit As System.Windows.Forms.Panel
    Friend WithEvents PanelSwitchEdit As System.Windows.Forms.Panel
    Friend WithEvents PanelSliderEdit As System.Windows.Forms.Panel
    Friend WithEvents EditTextDefaultValue As System.Windows.Forms.TextBox
    Friend WithEvents EditTextCaption As System.Windows.Forms.TextBox
    Friend WithEvents EditTextMultilineLabel As System.Windows.Forms.Label
    Friend WithEvents EditTextCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents EditTextDefaultValueLabel As System.Windows.Forms.Label
    Friend WithEvents EditTextMultiline As System.Windows.Forms.ComboBox
    Friend WithEvents EditSwitchDefaultChoice As System.Windows.Forms.ComboBox
    Friend WithEvents EditSwitchDefaultChoiceLabel As System.Windows.Forms.Label
    Friend WithEvents EditSwitchChoice2Label As System.Windows.Forms.Label
    Friend WithEvents EditSwitchChoice1Label As System.Windows.Forms.Label
    Friend WithEvents EditSwitchCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents EditSwitchChoice2 As System.Windows.Forms.TextBox
    Friend WithEvents EditSwitchChoice1 As System.Windows.Forms.TextBox
    Friend WithEvents EditSwitchCaption As System.Windows.Forms.TextBox
    Friend WithEvents EditSliderMaxLabel As System.Windows.Forms.Label
    Friend WithEvents EditSliderMinLabel As System.Windows.Forms.Label
    Friend WithEvents EditSliderDefaultValueLabel As System.Windows.Forms.Label
    Friend WithEvents EditSliderCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents EditSliderMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents EditSliderMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents EditSliderDefaultValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents EditSliderCaption As System.Windows.Forms.TextBox
    Friend WithEvents EditSelectCaption As System.Windows.Forms.TextBox
    Friend WithEvents EditSelectNewChoice As System.Windows.Forms.TextBox
    Friend WithEvents EditSelectChoices As System.Windows.Forms.ListBox
    Friend WithEvents EditSelectDefaultChoice As System.Windows.Forms.ComboBox
    Friend WithEvents EditSelectDeleteButton As System.Windows.Forms.Button
    Friend WithEvents EditSelectDownButton As System.Windows.Forms.Button
    Friend WithEvents EditSelectUpButton As System.Windows.Forms.Button
    Friend WithEvents EditSelectChoiceAdd As System.Windows.Forms.Button
    Friend WithEvents EditSelectDefaultChoiceLabel As System.Windows.Forms.Label
    Friend WithEvents EditSelectNewChoiceLabel As System.Windows.Forms.Label
    Friend WithEvents EditSelectChoicesLabel As System.Windows.Forms.Label
    Friend WithEvents EditSelectCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents EditRadioDefaultChoiceLabel As System.Windows.Forms.Label
    Friend WithEvents EditRadioNewChoiceLabel As System.Windows.Forms.Label
    Friend WithEvents EditRadioChoicesLabel As System.Windows.Forms.Label
    Friend WithEvents EditRadioCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents EditRadioDeleteButton As System.Windows.Forms.Button
    Friend WithEvents EditRadioDownButton As System.Windows.Forms.Button
    Friend WithEvents EditRadioUpButton As System.Windows.Forms.Button
    Friend WithEvents EditRadioChoiceAdd As System.Windows.Forms.Button
    Friend WithEvents EditRadioNewChoice As System.Windows.Forms.TextBox
    Friend WithEvents EditRadioChoices As System.Windows.Forms.ListBox
    Friend WithEvents EditRadioDefaultChoice As System.Windows.Forms.ComboBox
    Friend WithEvents EditRadioCaption As System.Windows.Forms.TextBox
    Friend WithEvents EditCheckboxDefaultChoiceLabel As System.Windows.Forms.Label
    Friend WithEvents EditCheckboxNewChoiceLabel As System.Windows.Forms.Label
    Friend WithEvents EditCheckboxChoicesLabel As System.Windows.Forms.Label
    Friend WithEvents EditCheckboxCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents EditCheckboxDeleteButton As System.Windows.Forms.Button
    Friend WithEvents EditCheckboxDownButton As System.Windows.Forms.Button
    Friend WithEvents EditCheckboxUpButton As System.Windows.Forms.Button
    Friend WithEvents EditCheckboxChoiceAdd As System.Windows.Forms.Button
    Friend WithEvents EditCheckboxNewChoice As System.Windows.Forms.TextBox
    Friend WithEvents EditCheckboxChoices As System.Windows.Forms.ListBox
    Friend WithEvents EditCheckboxDefaultChoice As System.Windows.Forms.ComboBox
    Friend WithEvents EditCheckboxCaption As System.Windows.Forms.TextBox
    Friend WithEvents FormColorCombo As RalreRel.UCLibColorCombo
    Friend WithEvents EditTextValidation As System.Windows.Forms.ComboBox
    Friend WithEvents EditTextValidationLabel As System.Windows.Forms.Label
    Friend WithEvents ConfigureFormButton As System.Windows.Forms.Button
    Friend WithEvents PanelSubmitButtonEdit As System.Windows.Forms.Panel
    Friend WithEvents submitButtonText As System.Windows.Forms.TextBox
    Friend WithEvents submitButtonLabel As System.Windows.Forms.Label
    Friend WithEvents TextColorCombo As RalreRel.UCLibColorCombo
    Friend WithEvents BackgroundColorCombo As RalreRel.UCLibColorCombo
    Friend WithEvents ButtonTextColorCombo As RalreRel.UCLibColorCombo

End Class
