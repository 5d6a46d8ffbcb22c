''' <summary>
''' Holds every setting for one custom dialog as plain properties over private fields. A Show
''' overload in MyMessage fills a fresh instance and passes it to _ShowCustomDialog, and that method
''' and _AddButtons only read it. The field initialisers are the defaults for anything an overload
''' does not set. Setters store values unchanged with no checks. An enum value outside the handled
''' cases therefore fails only later, as an ArgumentOutOfRangeException from _GetCustomDialogIcon or
''' _AddButtons, before the window is shown.
''' </summary>
Public Class MyDialogInfo
  ''' <summary>
  ''' With OK, _AddButtons hides Cancel, No and Yes, so an overload without a Buttons argument gets
  ''' a single OK button.
  ''' </summary>
  Private _Buttons As CustomDialogButtons = CustomDialogButtons.OK
  ''' <summary>
  ''' None makes _AddButtons set a CancelButton and no AcceptButton.
  ''' </summary>
  Private _DefaultButton As CustomDialogResults = CustomDialogResults.None
  Private _DialogResult As CustomDialogResults = CustomDialogResults.None
  ''' <summary>
  ''' None hides the footer image instead of loading one; it matters only when FooterText is
  ''' non-empty.
  ''' </summary>
  Private _FooterIcon As CustomDialogIcons = CustomDialogIcons.None
  Private _InstructionIcon As CustomDialogIcons = CustomDialogIcons.None
  ''' <summary>
  ''' Passed unchanged to the CustomDialogWindow constructor; only overloads with a
  ''' ButtonsDisabledDelay argument move it off 0.
  ''' </summary>
  Private _ButtonsDisabledDelay As Integer = 0
  ''' <summary>
  ''' Starts empty because _ShowCustomDialog reads its Length; empty hides the details expander.
  ''' </summary>
  Private _AdditionalDetailsText As String = String.Empty
  Private _CallingMethodName As String = String.Empty
  Private _CallingModuleName As String = String.Empty
  Private _CallingReflectedTypeName As String = String.Empty
  Private _Caption As String = String.Empty
  ''' <summary>
  ''' Empty hides both the footer label and its image, whatever FooterIcon holds.
  ''' </summary>
  Private _FooterText As String = String.Empty
  Private _InstructionHeading As String = String.Empty
  Private _InstructionText As String = String.Empty


  Public Property AdditionalDetailsText() As String
    Get

      Return Me._AdditionalDetailsText
    End Get

    Set(ByVal value As String)

      Me._AdditionalDetailsText = value
    End Set
  End Property

  Public Property Buttons() As CustomDialogButtons
    Get

      Return Me._Buttons
    End Get

    Set(ByVal value As CustomDialogButtons)

      Me._Buttons = value
    End Set
  End Property

  Public Property ButtonsDisabledDelay() As Integer
    Get

      Return Me._ButtonsDisabledDelay
    End Get

    Set(ByVal value As Integer)

      Me._ButtonsDisabledDelay = value
    End Set
  End Property

  Public Property CallingMethodName() As String
    Get

      Return Me._CallingMethodName
    End Get

    Set(ByVal value As String)

      Me._CallingMethodName = value
    End Set
  End Property

  Public Property CallingModuleName() As String
    Get

      Return Me._CallingModuleName
    End Get

    Set(ByVal value As String)

      Me._CallingModuleName = value
    End Set
  End Property

  Public Property CallingReflectedTypeName() As String
    Get

      Return Me._CallingReflectedTypeName
    End Get

    Set(ByVal value As String)

      Me._CallingReflectedTypeName = value
    End Set
  End Property

  Public Property Caption() As String
    Get

      Return Me._Caption
    End Get

    Set(ByVal value As String)

      Me._Caption = value
    End Set
  End Property

  Public Property DefaultButton() As CustomDialogResults
    Get

      Return Me._DefaultButton
    End Get

    Set(ByVal value As CustomDialogResults)

      Me._DefaultButton = value
    End Set
  End Property

  Public Property FooterIcon() As CustomDialogIcons
    Get

      Return Me._FooterIcon
    End Get

    Set(ByVal value As CustomDialogIcons)

      Me._FooterIcon = value
    End Set
  End Property

  Public Property FooterText() As String
    Get

      Return Me._FooterText
    End Get

    Set(ByVal value As String)

      Me._FooterText = value
    End Set
  End Property

  Public Property InstructionHeading() As String
    Get

      Return Me._InstructionHeading
    End Get

    Set(ByVal value As String)

      Me._InstructionHeading = value
    End Set
  End Property

  Public Property InstructionIcon() As CustomDialogIcons
    Get

      Return Me._InstructionIcon
    End Get

    Set(ByVal value As CustomDialogIcons)

      Me._InstructionIcon = value
    End Set
  End Property

  Public Property InstructionText() As String
    Get

      Return Me._InstructionText
    End Get

    Set(ByVal value As String)

      Me._InstructionText = value
    End Set
  End Property
End Class
