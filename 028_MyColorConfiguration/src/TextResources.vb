''' <summary>
''' The names and texts of ColorSettingInfo's controls. Their resource is missing: each control
''' name is its member's name, each text the words of that name, and the font the system's default.
''' </summary>
Friend NotInheritable Class TextResources
    ''' <summary>
    ''' Read from SystemFonts.DefaultFont on every call, so it follows the system settings of the
    ''' machine it runs on. Only the family name comes back, so a caller building a Font from it
    ''' must supply the size and style itself.
    ''' </summary>
    Friend Shared Function FontName() As String
        Return SystemFonts.DefaultFont.FontFamily.Name
    End Function
    ''' <summary>
    ''' Each *Name member returns exactly its own member name, so a control given this Name can be
    ''' looked up again with the same string, for example through a Controls collection's key
    ''' indexer. Renaming the function does not change the string it returns.
    ''' </summary>
    Friend Shared Function BackColorLabelName() As String
        Return "BackColorLabelName"
    End Function
    Friend Shared Function BackColorPanelName() As String
        Return "BackColorPanelName"
    End Function
    ''' <summary>
    ''' A different control from BackColorLabelName, since the two strings differ. Only this one has
    ''' a matching text member, BackgroundColorLabelText.
    ''' </summary>
    Friend Shared Function BackgroundColorLabelName() As String
        Return "BackgroundColorLabelName"
    End Function
    ''' <summary>
    ''' Texts carry no suffix such as Label or CheckBox, so two controls of one field could share a
    ''' text but never a name.
    ''' </summary>
    Friend Shared Function BackgroundColorLabelText() As String
        Return "Background Color"
    End Function
    Friend Shared Function ColumnIdCheckBoxName() As String
        Return "ColumnIdCheckBoxName"
    End Function
    ''' <summary>
    ''' "Column Id" belongs to the check box, while the label's text, ColumnIdentifierLabelText,
    ''' reads "Column Identifier"; the two captions are not interchangeable.
    ''' </summary>
    Friend Shared Function ColumnIdCheckBoxText() As String
        Return "Column Id"
    End Function
    Friend Shared Function ColumnIdentifierLabelName() As String
        Return "ColumnIdentifierLabelName"
    End Function
    Friend Shared Function ColumnIdentifierLabelText() As String
        Return "Column Identifier"
    End Function
    ''' <summary>
    ''' No text member goes with this text box, nor with the combos or panels. Not every label has
    ''' one either: BackColorLabelName and ForeColorLabelName have none, while every check box does.
    ''' </summary>
    Friend Shared Function ColumnIdentifierTextBoxName() As String
        Return "ColumnIdentifierTextBoxName"
    End Function
    Friend Shared Function CompareConditionComboName() As String
        Return "CompareConditionComboName"
    End Function
    ''' <summary>
    ''' CompareValue and CompareValues are separate names and texts that differ by one letter, so
    ''' swapping them picks the other control without any error.
    ''' </summary>
    Friend Shared Function CompareValueLabelName() As String
        Return "CompareValueLabelName"
    End Function
    Friend Shared Function CompareValueLabelText() As String
        Return "Compare Value"
    End Function
    Friend Shared Function CompareValuesLabelName() As String
        Return "CompareValuesLabelName"
    End Function
    Friend Shared Function CompareValuesLabelText() As String
        Return "Compare Values"
    End Function
    ''' <summary>
    ''' Its name starts with Comparison, while the label's name starts with CompareValue, so a name
    ''' made by swapping only the suffix does not find this box.
    ''' </summary>
    Friend Shared Function ComparisonValueTextBoxName() As String
        Return "ComparisonValueTextBoxName"
    End Function
    ''' <summary>
    ''' Its string equals ColorInfoConstants.CONTROL_NAME, the settings column. The two are separate
    ''' members, so changing one leaves the other as it is.
    ''' </summary>
    Friend Shared Function ControlName() As String
        Return "ControlName"
    End Function
    Friend Shared Function DescriptionLabelName() As String
        Return "DescriptionLabelName"
    End Function
    Friend Shared Function DescriptionLabelText() As String
        ' "Description" also equals ColorInfoConstants.DESCRIPTION and FORMMASTER.DESCRIPTION, and
        ' FontLabelText and PriorityLabelText equal ColorInfoConstants.FONT and PRIORITY. They
        ' match by value only, with no member tying them together.
        Return "Description"
    End Function
    Friend Shared Function DescriptionPanelName() As String
        Return "DescriptionPanelName"
    End Function
    Friend Shared Function DescriptionTextBoxName() As String
        Return "DescriptionTextBoxName"
    End Function
    Friend Shared Function FontLabelName() As String
        Return "FontLabelName"
    End Function
    Friend Shared Function FontLabelText() As String
        Return "Font"
    End Function
    Friend Shared Function FontPanelName() As String
        Return "FontPanelName"
    End Function
    Friend Shared Function ForeColorLabelName() As String
        Return "ForeColorLabelName"
    End Function
    Friend Shared Function ForeColorPanelName() As String
        Return "ForeColorPanelName"
    End Function
    Friend Shared Function ForegroundColorLabelName() As String
        Return "ForegroundColorLabelName"
    End Function
    Friend Shared Function ForegroundColorLabelText() As String
        Return "Foreground Color"
    End Function
    Friend Shared Function IsListViewCheckBoxName() As String
        Return "IsListViewCheckBoxName"
    End Function
    Friend Shared Function IsListViewCheckBoxText() As String
        Return "Is List View"
    End Function
    Friend Shared Function ListViewPanelName() As String
        Return "ListViewPanelName"
    End Function
    Friend Shared Function ParameterFontLabelName() As String
        Return "ParameterFontLabelName"
    End Function
    Friend Shared Function ParameterFontLabelText() As String
        Return "Parameter Font"
    End Function
    Friend Shared Function PriorityComboName() As String
        Return "PriorityComboName"
    End Function
    Friend Shared Function PriorityLabelName() As String
        Return "PriorityLabelName"
    End Function
    Friend Shared Function PriorityLabelText() As String
        Return "Priority"
    End Function
    ''' <summary>
    ''' Like every *Name member here, its string has no spaces, so it can serve as a control's Name
    ''' and as a lookup key.
    ''' </summary>
    Friend Shared Function SettingPanelName() As String
        Return "SettingPanelName"
    End Function
End Class

''' <summary>
''' Stand-in for the string table UiText of ColorSettingInfoTemp, whose data is missing: each
''' member returns a fixed placeholder made from its own name, the same on every call.
''' </summary>
Friend NotInheritable Class UiText
    ''' <summary>
    ''' Each UiText member returns the literal "UiText." followed by its own one-character name.
    ''' Every result is therefore 8 characters long, 7 for the prefix and 1 for the name, and no two
    ''' members return the same string.
    ''' </summary>
    Friend Shared Function 렋() As String
        Return "UiText.렋"
    End Function
    Friend Shared Function 렍() As String
        Return "UiText.렍"
    End Function
    Friend Shared Function 렎() As String
        Return "UiText.렎"
    End Function
    Friend Shared Function 렐() As String
        Return "UiText.렐"
    End Function
    Friend Shared Function 렑() As String
        Return "UiText.렑"
    End Function
    Friend Shared Function 렒() As String
        Return "UiText.렒"
    End Function
    Friend Shared Function 렗() As String
        Return "UiText.렗"
    End Function
    Friend Shared Function 렙() As String
        Return "UiText.렙"
    End Function
    Friend Shared Function 렚() As String
        Return "UiText.렚"
    End Function
    Friend Shared Function 렣() As String
        Return "UiText.렣"
    End Function
    Friend Shared Function 렩() As String
        Return "UiText.렩"
    End Function
    Friend Shared Function 렪() As String
        Return "UiText.렪"
    End Function
    Friend Shared Function 렫() As String
        Return "UiText.렫"
    End Function
    Friend Shared Function 렭() As String
        Return "UiText.렭"
    End Function
    Friend Shared Function 렲() As String
        Return "UiText.렲"
    End Function
    Friend Shared Function 렴() As String
        Return "UiText.렴"
    End Function
    Friend Shared Function 렸() As String
        Return "UiText.렸"
    End Function
    Friend Shared Function 렺() As String
        Return "UiText.렺"
    End Function
    Friend Shared Function 렻() As String
        Return "UiText.렻"
    End Function
    ''' <summary>
    ''' The results differ only in their last character, so testing for the "UiText." prefix
    ''' separates a UiText string from others but cannot tell one member from another.
    ''' </summary>
    Friend Shared Function 롄() As String
        Return "UiText.롄"
    End Function
    Friend Shared Function 롈() As String
        Return "UiText.롈"
    End Function
    Friend Shared Function 롉() As String
        Return "UiText.롉"
    End Function
    Friend Shared Function 롊() As String
        Return "UiText.롊"
    End Function
    Friend Shared Function 롌() As String
        Return "UiText.롌"
    End Function
    Friend Shared Function 롎() As String
        Return "UiText.롎"
    End Function
    Friend Shared Function 롑() As String
        Return "UiText.롑"
    End Function
    Friend Shared Function 롒() As String
        Return "UiText.롒"
    End Function
    Friend Shared Function 롓() As String
        Return "UiText.롓"
    End Function
    Friend Shared Function 롔() As String
        Return "UiText.롔"
    End Function
    Friend Shared Function 롕() As String
        Return "UiText.롕"
    End Function
    Friend Shared Function 롖() As String
        Return "UiText.롖"
    End Function
    Friend Shared Function 롗() As String
        Return "UiText.롗"
    End Function
    Friend Shared Function 롛() As String
        Return "UiText.롛"
    End Function
    Friend Shared Function 로() As String
        Return "UiText.로"
    End Function
    Friend Shared Function 론() As String
        Return "UiText.론"
    End Function
    Friend Shared Function 롡() As String
        Return "UiText.롡"
    End Function
    Friend Shared Function 롢() As String
        Return "UiText.롢"
    End Function
    Friend Shared Function 롥() As String
        Return "UiText.롥"
    End Function
    Friend Shared Function 롧() As String
        Return "UiText.롧"
    End Function
    Friend Shared Function 롨() As String
        Return "UiText.롨"
    End Function
    Friend Shared Function 롩() As String
        Return "UiText.롩"
    End Function
    Friend Shared Function 롪() As String
        Return "UiText.롪"
    End Function
    Friend Shared Function 롮() As String
        Return "UiText.롮"
    End Function
    Friend Shared Function 롯() As String
        Return "UiText.롯"
    End Function
    Friend Shared Function 롱() As String
        Return "UiText.롱"
    End Function
    Friend Shared Function 롵() As String
        Return "UiText.롵"
    End Function
    Friend Shared Function 롼() As String
        Return "UiText.롼"
    End Function
    Friend Shared Function 뢀() As String
        Return "UiText.뢀"
    End Function
    Friend Shared Function 뢃() As String
        ' The last member follows the same rule: its own name after the prefix, 8 characters in
        ' all.
        Return "UiText.뢃"
    End Function
End Class
